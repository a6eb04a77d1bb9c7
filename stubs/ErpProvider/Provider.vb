' Stand-in for the ERP program's provider assembly, Ralrevio.Erp.Connector.Provider.dll, which
' the program ships and OnixConnector loads into its own AppDomain. The program itself is not
' rebuilt: this small provider reports version 9.6 and keeps the firm's data in a SQLite database
' of its own (ErpDatabase). The exports answer SQL with the database's connection string; the
' values a Get* call takes stand in that SQL as named parameters (@documentTypeId, @idRecord,
' @stockItemId, @stockId, @pricingCatalogCode, @variant), which whoever runs the SQL binds.
Public Class Provider
    Inherits MarshalByRefObject
    Implements IOnixConnector

    Private paDatabase As ErpDatabase

    ''' <summary>Unlimited lease: the proxy lives as long as the connector holds it.</summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Public ReadOnly Property VersionMajor As Integer Implements IOnixConnector.VersionMajor
        Get
            Return 9
        End Get
    End Property

    Public ReadOnly Property VersionMinor As Integer Implements IOnixConnector.VersionMinor
        Get
            Return 6
        End Get
    End Property

    Public ReadOnly Property DBConnectionState As eConnectState Implements IOnixConnector.DBConnectionState
        Get
            Return If(paDatabase Is Nothing, eConnectState.Disconnected, eConnectState.Connected)
        End Get
    End Property

    ''' <summary>
    ''' The database path is taken relative to the program directory. Without one the program
    ''' cannot initialise; one firm is open at a time.
    ''' </summary>
    Public Function ConnectDB(params As ConnectDBParams) As ConnectionDBResult Implements IOnixConnector.ConnectDB
        Dim result As New ConnectionDBResult
        If String.IsNullOrWhiteSpace(params?.DatabasePath) Then
            result.Result = eConnectResult.Init_OtherError
            result.ResultErrorInfo = "No database path given."
        ElseIf paDatabase IsNot Nothing Then
            result.Result = eConnectResult.OpenFirm_OtherError
            result.ResultErrorInfo = "Another firm is open."
        Else
            Dim path = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, params.DatabasePath)
            paDatabase = ErpDatabase.Open(path, params.UserName, params.Password, result.Result)
            If paDatabase Is Nothing Then result.ResultErrorInfo = $"{result.Result}: {params.DatabasePath}"
        End If
        Return result
    End Function

    Public Function ConnectDB(params As ConnectDBParamsWebApi) As ConnectionDBResult Implements IOnixConnector.ConnectDB
        Return ConnectDB(CType(params, ConnectDBParams))
    End Function

    Public Sub DisconnectDB() Implements IOnixConnector.DisconnectDB
        paDatabase?.Dispose()
        paDatabase = Nothing
    End Sub

    Friend ReadOnly Property Database As ErpDatabase
        Get
            If paDatabase Is Nothing Then Throw New InvalidOperationException("No firm database is connected.")
            Return paDatabase
        End Get
    End Property

    Public ReadOnly Property Documents As IDocumentsConnector Implements IOnixConnector.Documents
        Get
            Return New DocumentsConnector(Me)
        End Get
    End Property

    Public ReadOnly Property Stocks As IStocksConnector Implements IOnixConnector.Stocks
        Get
            Return New StocksConnector(Me)
        End Get
    End Property

    Public ReadOnly Property Partners As IPartnersConnector Implements IOnixConnector.Partners
        Get
            Return New PartnersConnector(Me)
        End Get
    End Property

    Public ReadOnly Property StockItems As IStockItemsConnector Implements IOnixConnector.StockItems
        Get
            Return New StockItemsConnector(Me)
        End Get
    End Property

    Public ReadOnly Property Enclosures As IEnclosuresConnector Implements IOnixConnector.Enclosures
        Get
            Return New EnclosuresConnector(Me)
        End Get
    End Property

    Public ReadOnly Property PricingLists As IPricingListsConnector Implements IOnixConnector.PricingLists
        Get
            Return New PricingListsConnector(Me)
        End Get
    End Property

    Public ReadOnly Property InternalAccounting As IInternalAccountingConnector Implements IOnixConnector.InternalAccounting
        Get
            Return New InternalAccountingConnector(Me)
        End Get
    End Property

    Public ReadOnly Property StockItemGroups As IStockItemGroupsConnector Implements IOnixConnector.StockItemGroups
        Get
            Return New StockItemGroupsConnector(Me)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        DisconnectDB()
    End Sub
End Class
