''' <summary>
''' Loads a provider in a separate AppDomain rooted at the given program directory and exposes it
''' through IOnixConnector, forwarding each sub-connector and database call to the provider's proxy.
''' The constructor creates the domain, unwraps the provider and rejects it unless the major
''' versions match and its minor version is at least this assembly's. Any failure unloads the domain
''' and marks the instance Faulted. Both ConnectDB overloads first disconnect any open database, and
''' results in the initialisation range tear the domain down. Dispose and every failure path share
''' one unload routine that releases the proxy, unloads the domain if it is still alive and detaches
''' the unhandled-exception handler.
''' </summary>
Public NotInheritable Class OnixConnector
    Implements IOnixConnector

    Public Const VERSION_STRING As String = "9.6.0.0"

    ''' <summary>
    ''' Parsed once from VERSION_STRING; only its major and minor parts take part in the
    ''' compatibility check.
    ''' </summary>
    Public Shared ReadOnly Version As New Version(VERSION_STRING)

    Private paConnector As IOnixConnector
    Private paDomain As AppDomain

    Public Shared ReadOnly Property VERSION_MAJOR As Integer
        Get
            Return Version.Major
        End Get
    End Property

    Public Shared ReadOnly Property VERSION_MINOR As Integer
        Get
            Return Version.Minor
        End Get
    End Property

    ''' <summary>
    ''' Once Faulted, this value overrides whatever the provider reports as the connection state.
    ''' </summary>
    Private paConnectState As eConnectState = eConnectState.Disconnected

    ''' <summary>
    ''' Konštruktor
    ''' </summary>
    ''' <param name="onixAppDirectory">Path to directory where is the main program</param>
    Public Sub New(ByVal onixAppDirectory As String)
        paConnector = CreateConnector(onixAppDirectory)
    End Sub

    Private Function CreateConnector(ByVal onixAppDirectory As String) As IOnixConnector
        Dim rez As IOnixConnector

        Try
            ' The domain name is derived from the directory string's hash, so the same directory
            ' gives the same name within one process.
            Dim domainName = $"OnixConnector_{onixAppDirectory.GetHashCode()}"
            Dim domainSetup As New AppDomainSetup
            domainSetup.ApplicationName = domainName
            ' ApplicationBase makes the new domain resolve the provider assembly from the program
            ' directory instead of the caller's directory.
            domainSetup.ApplicationBase = onixAppDirectory
            paDomain = AppDomain.CreateDomain(domainName, Nothing, domainSetup)

            ' CreateInstanceAndUnwrap returns a proxy across the domain boundary, so every later
            ' call on paConnector is marshalled into the other domain.
            rez = CType(paDomain.CreateInstanceAndUnwrap("Ralrevio.Erp.Connector.Provider", "Ralrevio.Erp.Connector.Provider.Provider"), IOnixConnector)
        Catch ex As Exception
            paConnectState = eConnectState.Faulted
            UnloadONIXAppDomain()
            Throw
        End Try


        Dim connectorVersion As New Version(rez.VersionMajor, rez.VersionMinor)
        ' Compatibility rule traced for this 9.6 build: provider 9.6 or 9.7 passes, 9.5 fails the
        ' minor test, and 10.0 or 8.9 fails the major test. The exception carries both versions.
        If connectorVersion.Major <> Version.Major Then
            paConnectState = eConnectState.Faulted
            UnloadONIXAppDomain()
            Throw New IncompatibleException(Version, connectorVersion)

        ElseIf Version.Minor > connectorVersion.Minor Then
            paConnectState = eConnectState.Faulted
            UnloadONIXAppDomain()
            Throw New IncompatibleException(Version, connectorVersion)
        End If

        ' Subscribed only after the version checks pass, so a rejected provider leaves no handler
        ' attached.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionHandler

        Return rez
    End Function

    Private Sub UnhandledExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        ' Only flips the state. Nothing is unloaded here, but DBConnectionState reports Faulted
        ' from then on.
        paConnectState = eConnectState.Faulted
    End Sub

    ''' <summary>
    ''' Konektor na prácu s dokladmi
    ''' </summary>
    Private ReadOnly Property IOnixConnector_Documents As IDocumentsConnector Implements IOnixConnector.Documents
        Get
            ' This property and the connector properties below forward to the proxy without any
            ' checks of their own.
            Return paConnector.Documents
        End Get
    End Property

    ''' <summary>
    ''' Konektor na prácu so skladovými pohybmi a výdajkami
    ''' </summary>
    Public ReadOnly Property Stocks As IStocksConnector Implements IOnixConnector.Stocks
        Get
            Return paConnector.Stocks
        End Get
    End Property

    ''' <summary>
    ''' Konektor na prácu s partnerami
    ''' </summary>
    Public ReadOnly Property Partners As IPartnersConnector Implements IOnixConnector.Partners
        Get
            Return paConnector.Partners
        End Get
    End Property

    ''' <summary>
    ''' Konektor na prácu so skladovými položkami
    ''' </summary>
    Public ReadOnly Property StockItems As IStockItemsConnector Implements IOnixConnector.StockItems
        Get
            Return paConnector.StockItems
        End Get
    End Property

    ''' <summary>
    ''' Konektor na prácu s Enclosures
    ''' </summary>
    Public ReadOnly Property Enclosures As IEnclosuresConnector Implements IOnixConnector.Enclosures
        Get
            Return paConnector.Enclosures
        End Get
    End Property

    ''' <summary>
    ''' Konektor na prácu s cenovými ponukami a cenníkmi
    ''' </summary>
    Public ReadOnly Property PricingLists As IPricingListsConnector Implements IOnixConnector.PricingLists
        Get
            Return paConnector.PricingLists
        End Get
    End Property

    ''' <summary>
    ''' Interne účtovníctvo
    ''' </summary>
    Public ReadOnly Property InternalAccounting As IInternalAccountingConnector Implements IOnixConnector.InternalAccounting
        Get
            Return paConnector.InternalAccounting
        End Get
    End Property

    ''' <summary>
    ''' Skupiny skladových položiek
    ''' </summary>
    Public ReadOnly Property StockItemGroups As IStockItemGroupsConnector Implements IOnixConnector.StockItemGroups
        Get
            Return paConnector.StockItemGroups
        End Get
    End Property

    ''' <summary>
    ''' Odpojí sa od databázy
    ''' </summary>
    Private Sub IOnixConnector_DisconnectDB() Implements IOnixConnector.DisconnectDB
        paConnector.DisconnectDB()
    End Sub

    Private ReadOnly Property IOnixConnector_VersionMajor As Integer Implements IOnixConnector.VersionMajor
        Get
            ' Reports this assembly's own constants, the values a provider's VersionMajor and
            ' VersionMinor are compared against.
            Return VERSION_MAJOR
        End Get
    End Property

    Private ReadOnly Property IOnixConnector_VersionMinor As Integer Implements IOnixConnector.VersionMinor
        Get
            Return VERSION_MINOR
        End Get
    End Property

    ''' <summary>
    ''' (read-only)
    ''' </summary>
    Private ReadOnly Property IOnixConnector_DBConnectionState As eConnectState Implements IOnixConnector.DBConnectionState
        Get
            ' Returned without touching the proxy, which may already have been set to Nothing by
            ' an unload.
            If paConnectState = eConnectState.Faulted Then Return paConnectState

            Return paConnector.DBConnectionState
        End Get
    End Property

    ''' <summary>
    ''' Pripojí sa do DB
    ''' </summary>
    ''' <param name="params">Parametre</param>
    Private Function IOnixConnector_ConnectDB(ByVal params As ConnectDBParams) As ConnectionDBResult Implements IOnixConnector.ConnectDB

        ' Closes any open connection first. If closing throws, the domain is unloaded and the
        ' error is thrown on.
        CheckCloseFirm()
        Dim result = paConnector.ConnectDB(params)

        ' Runs after the result comes back, so the caller still receives the failing result even
        ' when the domain is torn down.
        ConnectDB_UnloadONIXAppDomain(result)

        Return result
    End Function

    Private Function IOnixConnector_ConnectDB(params As ConnectDBParamsWebApi) As ConnectionDBResult Implements IOnixConnector.ConnectDB
        CheckCloseFirm()
        Dim result = paConnector.ConnectDB(params)

        ConnectDB_UnloadONIXAppDomain(result)
        Return result
    End Function

    ''' <summary>
    ''' Error codes below OpenFirm_CantConnect (the Init_ codes and OnixResolveError) unload the
    ''' domain. OK and the OpenFirm_ codes keep it loaded.
    ''' </summary>
    Private Sub ConnectDB_UnloadONIXAppDomain(result As ConnectionDBResult)
        If result.Result <> eConnectResult.OK AndAlso result.Result < eConnectResult.OpenFirm_CantConnect _
                            Then
            UnloadONIXAppDomain()
        End If
    End Sub

    ''' <summary>
    ''' When paConnector is Nothing after an earlier unload, the disconnect is skipped.
    ''' </summary>
    Private Sub CheckCloseFirm()
        If paConnector IsNot Nothing Then
            Try
                paConnector.DisconnectDB()
            Catch ex As Exception
                UnloadONIXAppDomain()
                Throw
            End Try
        End If
    End Sub

    Private Sub UnloadONIXAppDomain()
        If paConnector IsNot Nothing Then
            Try
                ' Dispose errors are swallowed so the domain is still unloaded when the proxy is
                ' already broken.
                paConnector.Dispose()
            Catch ex As Exception
            End Try
            paConnector = Nothing
        End If

        If paDomain IsNot Nothing Then
            Dim alreadyUnloaded As Boolean = False
            Try
                ' Reading FriendlyName on an unloaded domain throws, which is the only way this
                ' code tells that the domain is already gone.
                Dim s As String = paDomain.FriendlyName
            Catch ex As Exception
                alreadyUnloaded = True
            End Try

            If alreadyUnloaded = False Then

                Try
                    ' Errors from Unload are ignored; the reference is cleared either way.
                    AppDomain.Unload(paDomain)
                Catch ex As Exception
                End Try
            End If

            paDomain = Nothing

            ' Removing a handler that was never added, as on the constructor's failure path, does
            ' nothing.
            RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionHandler

            ' Forces a collection so the released proxy objects go away promptly.
            GC.Collect()
        End If
    End Sub


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' The flag is set even when disposing is False, so a later call with True no longer unloads
    ''' the domain.
    ''' </summary>
    Private Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                UnloadONIXAppDomain()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Private interface implementation: callers reach it only through IDisposable, such as a Using
    ''' block or a cast.
    ''' </summary>
    Private Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class
