Imports Ralrevio.BankTransfers
Imports Ralrevio.BankTransfers.SLSPDatabanking
Imports Ralrevio.BankTransfers.XchangeObjects

''' <summary>
''' SLSP databanking part of the example: sends the order's domestic items from the stand-in
''' client's account and imports that account's statement back. The server address is the
''' SLSPServerAddress setting, pointed at the stand-in (stubs/SlspBank on 127.0.0.1:5205) in
''' App.config; the login and codes are those of the stand-in's client in its appsettings.json.
''' </summary>
Module SlspDatabanking

    Private Const ClientAccount As String = "SK3109000000000123456789"

    Sub Run(manager As EBankingManager, order As PaymentOrder)
        Dim slspOrder As New PaymentOrder With {.AccountNr = ClientAccount, .CurrencyCode = "EUR", .MaturityDate = Date.Today,
                                                .Items = order.Items.Where(Function(i) i.AccountNr.StartsWith("SK")).ToList()}
        Dim authentication As New ExampleAuthentication("1000001", "836914")
        Try
            manager.ExportToSLSPDatabanking(slspOrder, authentication)
            Console.WriteLine($"SLSP databanking: sent {slspOrder.Items.Count} items from {ClientAccount}")
            Dim statement = manager.ImportFromSLSPDatabanking(authentication, New ExampleImportOptions())
            Console.WriteLine($"SLSP databanking statement {statement.StatementID} {statement.IBAN} {statement.BIC}: {statement.Items.Count} entries")
            For Each entry In statement.Items
                Console.WriteLine($"    {entry.BookingDate:dd.MM.yyyy} {entry.MovementType,-6} {entry.TotalSum,10:0.00} {entry.Currency} " &
                                  $"VS={entry.VariableSymbol} {entry.PartnerName} {entry.PartnerIBAN} {entry.BeneficiaryData} [{entry.TransactionID}]")
            Next
        Catch ex As SLSPDataBankingException
            Console.Error.WriteLine($"SLSP databanking failed ({ex.ExType} {ex.DatabankingErrorID}): {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Logs in with the client's EOK code and signs with it too.
    ''' </summary>
    Private Class ExampleAuthentication
        Implements ISLSPDatabankingAuthentification

        Private ReadOnly clientId As String
        Private ReadOnly eokCode As String

        Public Sub New(clientId As String, eokCode As String)
            Me.clientId = clientId
            Me.eokCode = eokCode
        End Sub

        Public Function GetLoginInfo(ShowIndividualExchangeRate As Boolean) As SLSPLoginInfo Implements ISLSPDatabankingAuthentification.GetLoginInfo
            Return New SLSPLoginInfo With {.ClientID = clientId, .VerificationType = eVerificationType.EOKCode, .VerificationValue = eokCode}
        End Function

        Public Function GetSigningType() As ePaymentSigningType Implements ISLSPDatabankingAuthentification.GetSigningType
            Return ePaymentSigningType.SignEOK
        End Function

        Public Function GetCertificationCode(CertificationData As ICertificationData, CertificationType As ePaymentSigningType) As String Implements ISLSPDatabankingAuthentification.GetCertificationCode
            Console.WriteLine($"Signing {CertificationData.ID}: {CertificationData.EokInfo.amount} EUR from {CertificationData.EokInfo.fromaccount}, operation {CertificationData.EokInfo.operationcode}")
            Return eokCode
        End Function
    End Class

    ''' <summary>
    ''' Imports the client's account for the last seven days.
    ''' </summary>
    Private Class ExampleImportOptions
        Implements ISLSPDatabankingImportOptionsProvider

        Public Function RequestImportOptions(accounts As IEnumerable(Of AccountInfo)) As SLSPDataBankingImportOptions Implements ISLSPDatabankingImportOptionsProvider.RequestImportOptions
            Console.WriteLine("SLSP accounts: " & String.Join(", ", accounts.Select(Function(a) $"{a.IBAN} {a.DisponibleBalance:0.00} {a.Currency}")))
            Return New SLSPDataBankingImportOptions With {.IBAN = ClientAccount, .PeriodFrom = Date.Today.AddDays(-7), .PeriodTo = Date.Today}
        End Function
    End Class

End Module
