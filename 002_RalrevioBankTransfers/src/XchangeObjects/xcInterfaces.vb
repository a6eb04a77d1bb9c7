Option Explicit On

Imports Ralrevio.BankTransfers.SLSPDatabanking

Namespace XchangeObjects
    Public Interface ILogger
        ''' <summary>
        ''' Description is optional and defaults to an empty string.
        ''' </summary>
        Sub LogException(ExceptionType As eException, exception As Exception, Optional Description As String = "")
        Sub LogEvents(EventDescription As String)
        Sub LogEvents(EventType As eEventType)
    End Interface

    Public Interface IProgressBar
        ''' <summary>
        ''' ticksCount sets how many steps the bar spans. Tick advances one step and Close ends the
        ''' display.
        ''' </summary>
        Sub Initialize(ticksCount As Integer, Text As String)
        Sub Tick()
        Sub Close()
    End Interface

    ''' <summary>
    ''' Interface SLSPDatabankingAuthentification slouží k tomu, aby si mohla klientská aplikácia vyberať medzi viacerými prístupmi pre prihlasovanie. Tento prístup bude doplnený podľa potreby.
    ''' </summary>
    Public Interface ISLSPDatabankingAuthentification
        Function GetLoginInfo(ShowIndividualExchangeRate As Boolean) As SLSPLoginInfo
        Function GetSigningType() As ePaymentSigningType
        ''' <summary>
        ''' CertificationType tells the client whether to ask for an EOK code or an SMS-key
        ''' password.
        ''' </summary>
        Function GetCertificationCode(CertificationData As ICertificationData, CertificationType As ePaymentSigningType) As String
    End Interface

    Public Interface ISLSPDatabankingImportOptionsProvider
        ''' <summary>
        ''' accounts holds the accounts offered for import, so the client can choose options from
        ''' them.
        ''' </summary>
        Function RequestImportOptions(accounts As IEnumerable(Of AccountInfo)) As SLSPDataBankingImportOptions
    End Interface

End Namespace
