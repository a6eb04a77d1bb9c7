Imports System.Net.Http
Imports Microsoft.AspNetCore.Builder
Imports Ralrevio.BankTransfers.SLSPDatabanking
Imports Ralrevio.BankTransfers.XchangeObjects
Imports Xunit

''' <summary>
''' Sending a payment order and importing a statement through EBankingManager against
''' the bank stand-in (stubs/SlspBank), started for each test on 127.0.0.1 with a free port; the
''' SLSPServerAddress setting points at it. The tests share that setting, so they run one by one.
''' </summary>
Public Class SlspDatabankingTests
    Implements IDisposable

    ''' <summary>
    ''' Client credentials the server is configured with in the constructor. NewAuth uses UserId and
    ''' EokCode by default; Password is used only when logging in with a password.
    ''' </summary>
    Private Const UserId As String = "2000002", EokCode As String = "111222", Password As String = "tajne"
    ''' <summary>
    ''' Both accounts belong to the one client. A payment from CurrentIban to SavingsIban therefore
    ''' appears as a debit on one statement and a credit on the other.
    ''' </summary>
    Private Const CurrentIban As String = "SK5209000000000011112222", SavingsIban As String = "SK2409000000000033334444"

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test. Each test therefore gets its own
    ''' server, starting with balances of 1000 and 0.
    ''' </summary>
    Private ReadOnly server As WebApplication
    Private ReadOnly serverAddress As String
    Private ReadOnly logger As New RecordingLogger()
    ''' <summary>
    ''' The manager logs into this instance's logger, so logger.Logged holds only the current test's
    ''' exceptions.
    ''' </summary>
    Private ReadOnly manager As New EBankingManager(eApplication.Omega, logger)

    Public Sub New()
        ' Port 0 lets the system choose a free port. The remaining arguments are ASP.NET Core
        ' command-line configuration keys, where indexes such as Clients:0 and Accounts:1 build
        ' arrays.
        server = SlspBank.SlspBankServer.Create({"--urls", "http://127.0.0.1:0", "--Logging:LogLevel:Default=Warning",
            "--Bank:Clients:0:UserId=" & UserId, "--Bank:Clients:0:Name=Eva", "--Bank:Clients:0:Surname=Skúšková",
            "--Bank:Clients:0:EokCode=" & EokCode, "--Bank:Clients:0:Password=" & Password,
            "--Bank:Clients:0:Accounts:0:Iban=" & CurrentIban, "--Bank:Clients:0:Accounts:0:Name=Bežný", "--Bank:Clients:0:Accounts:0:Currency=EUR", "--Bank:Clients:0:Accounts:0:Balance=1000",
            "--Bank:Clients:0:Accounts:1:Iban=" & SavingsIban, "--Bank:Clients:0:Accounts:1:Name=Sporiaci", "--Bank:Clients:0:Accounts:1:Currency=EUR", "--Bank:Clients:0:Accounts:1:Balance=0"})
        ' The server is started synchronously, so its bound address is known before Urls is read.
        server.StartAsync().GetAwaiter().GetResult()
        ' After start, Urls holds the address actually bound, including the chosen port.
        serverAddress = server.Urls.First()
        ' The setting is global, so every manager reads this address. Each test overwrites it with
        ' its own server's address.
        Global.Ralrevio.BankTransfers.My.MySettings.Default.SLSPServerAddress = serverAddress
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Shutting the server down frees its port. The setting still holds this address until the
        ' next test's constructor replaces it.
        server.DisposeAsync().AsTask().GetAwaiter().GetResult()
    End Sub

    <Fact>
    Public Sub SendsBulkEurOrderSignedWithEok()
        Dim auth = NewAuth()
        ' Two EUR items totalling 150.00 are sent as one bulk order, one to the savings account
        ' and one to another IBAN.
        manager.ExportToSLSPDatabanking(NewOrder(Item(SavingsIban, 120.5D, "2026001"), Item("SK6807200002891987426353", 29.5D, "2026002")), auth)

        ' Single shows the bulk order needed exactly one certification request.
        Dim signed = auth.Signed.Single()
        ' The amount is formatted with two decimals and a dot. fromaccount carries the account
        ' number from the end of CurrentIban rather than the IBAN.
        Assert.Equal(("150.00", "11112222"), (signed.EokInfo.amount, signed.EokInfo.fromaccount))
        Dim options As New ImportOptions(SavingsIban)
        ' Only the 120.50 item went to the savings account, so its statement holds one credit
        ' whose partner is the current account.
        Dim credit = manager.ImportFromSLSPDatabanking(auth, options).Items.Single()
        Assert.Equal((eBSMovementType.Credit, 120.5D, "2026001", CurrentIban), (credit.MovementType, credit.TotalSum, credit.VariableSymbol, credit.PartnerIBAN))
        ' Offered holds the accounts the manager passed to the provider, in the server's order.
        ' The current account shows 1000 − 150 = 850, so the item to the outside IBAN was debited
        ' too, and savings shows 0 + 120.50. The invariant culture keeps the dot.
        Assert.Equal("850.00 120.50", String.Join(" ", options.Offered.Select(Function(a) a.DisponibleBalance.ToString("0.00", Globalization.CultureInfo.InvariantCulture))))
    End Sub

    <Fact>
    Public Sub ImportsTheAccountStatement()
        manager.ExportToSLSPDatabanking(NewOrder(Item(SavingsIban, 42.1D, "777", "Nájom december")), NewAuth())

        ' The current account's statement holds just the one outgoing payment.
        Dim statement = manager.ImportFromSLSPDatabanking(NewAuth(), New ImportOptions(CurrentIban))
        ' StatementID carries the same account number as EokInfo.fromaccount in the bulk test.
        Assert.Equal((CurrentIban, "GIBASKBX", "11112222"), (statement.IBAN, statement.BIC, statement.StatementID))
        Dim debit = statement.Items.Single()
        Assert.Equal((eBSMovementType.Debit, 42.1D, 42.1D, "EUR", Decimal.One), (debit.MovementType, debit.TotalSum, debit.TotalSumFC, debit.Currency, debit.ExchangeRate))
        ' BeneficiaryData joins the partner name and the remittance note with no separator between
        ' them.
        Assert.Equal(("777", "0308", SavingsIban, "Príjemca 777", "Príjemca 777Nájom december"), (debit.VariableSymbol, debit.ConstSymbol, debit.PartnerIBAN, debit.PartnerName, debit.BeneficiaryData))
        ' Both dates are today because NewOrder sets MaturityDate to Date.Today.
        Assert.Equal((Date.Today, Date.Today, eBSPaymentTypes.None), (debit.BookingDate, debit.ValueDate, debit.PaymentType))
        Assert.False(String.IsNullOrEmpty(debit.TransactionID))
    End Sub

    <Fact>
    Public Sub Import_PagesUntilE2000()
        ' On a fresh server the import returns an empty item list rather than failing.
        Assert.Empty(manager.ImportFromSLSPDatabanking(NewAuth(), New ImportOptions(CurrentIban)).Items)

        ' Twelve items with amounts 1 to 12 and matching variable symbols are sent. The import
        ' must return all of them, in the order sent, whatever paging the server uses.
        manager.ExportToSLSPDatabanking(NewOrder(Enumerable.Range(1, 12).Select(Function(n) Item(SavingsIban, n, n.ToString())).ToArray()), NewAuth())
        Dim statement = manager.ImportFromSLSPDatabanking(NewAuth(), New ImportOptions(CurrentIban))
        Assert.Equal(Enumerable.Range(1, 12).Select(Function(n) n.ToString()), statement.Items.Select(Function(i) i.VariableSymbol))
    End Sub

    <Fact>
    Public Sub Login_WrongPasswordIsRefused()
        Dim auth = NewAuth(eVerificationType.Password, "zle-heslo")
        ' The wrong password fails at login, before any payment is sent. The exception carries
        ' SLSPLoginFailed, and that is the only logged entry.
        Dim ex = Assert.Throws(Of SLSPDataBankingException)(Sub() manager.ExportToSLSPDatabanking(NewOrder(Item(SavingsIban, 1D, "1")), auth))
        Assert.Equal(eException.SLSPLoginFailed, ex.ExType)
        Assert.Equal(eException.SLSPLoginFailed, logger.Logged.Single())

        ' The same manager still works afterwards with the right password, so a refused login
        ' leaves nothing that blocks the next export.
        manager.ExportToSLSPDatabanking(NewOrder(Item(SavingsIban, 1D, "1")), NewAuth(eVerificationType.Password, Password))
        ' Only the 1.00 payment from the successful attempt reached the savings account.
        Assert.Single(manager.ImportFromSLSPDatabanking(NewAuth(), New ImportOptions(SavingsIban)).Items)
    End Sub

    <Fact>
    Public Sub Signing_SmsKeyCodeFromThePhoneAndWrongEokCode()
        ' This HttpClient plays the phone: it reads the SMS key code that the server exposes for
        ' the user.
        Dim phone As New HttpClient()
        Dim sms = NewAuth(signing:=ePaymentSigningType.SignSMSKey)
        ' Code runs during signing, after the server has issued the code for this payment, so the
        ' fetch returns the current code.
        sms.Code = Function(data) phone.GetStringAsync($"{serverAddress}/stub/sms/{UserId}").GetAwaiter().GetResult()
        manager.ExportToSLSPDatabanking(NewOrder(Item(SavingsIban, 10D, "5")), sms)
        Assert.Equal("5", manager.ImportFromSLSPDatabanking(NewAuth(), New ImportOptions(SavingsIban)).Items.Single().VariableSymbol)

        Dim wrong = NewAuth()
        wrong.Code = Function(data) "000000"
        ' A wrong code is refused at signing with e5001. The 20.00 payment is not executed, so
        ' savings still holds only the earlier 10.00.
        Dim ex = Assert.Throws(Of SLSPDataBankingException)(Sub() manager.ExportToSLSPDatabanking(NewOrder(Item(SavingsIban, 20D, "6")), wrong))
        Assert.Equal((eException.SLSPCertificatePayment, "e5001"), (ex.ExType, ex.DatabankingErrorID))
        Assert.Single(manager.ImportFromSLSPDatabanking(NewAuth(), New ImportOptions(SavingsIban)).Items)
    End Sub

    <Fact>
    Public Sub Payment_ForeignAndNonEurItemsAreSentAndSignedOneByOne()
        Dim order = NewOrder(Item(SavingsIban, 5D, "1"), Item(SavingsIban, 6D, "2"))
        ' A foreign order needs the submitter's phone, and each item needs addresses, state codes
        ' and a bank name, all filled below.
        order.IsForeign = True
        order.SubmitterPhoneNr = "+421 2 1234 5678"
        For Each i In order.Items
            i.BeneficiaryAddress = New Address With {.City = "Wien"}
            i.BankAddress = New Address With {.City = "Wien"}
            i.BeneficiaryStateCode = "AT" : i.BankStateCode = "AT" : i.BankName = "Bank"
        Next
        Dim auth = NewAuth()
        manager.ExportToSLSPDatabanking(order, auth)
        ' Two distinct certification IDs show that each foreign item was signed on its own, unlike
        ' the single request for a bulk EUR order.
        Assert.Equal(2, auth.Signed.Select(Function(d) d.ID).Distinct().Count())
        Dim nonEur = NewOrder(Item(SavingsIban, 7D, "3"))
        ' A non-EUR currency also sends items one by one. The same auth object keeps counting, so
        ' a third ID is expected.
        nonEur.CurrencyCode = "CZK"
        manager.ExportToSLSPDatabanking(nonEur, auth)
        Assert.Equal(3, auth.Signed.Select(Function(d) d.ID).Distinct().Count())
        ' All three payments reach the savings account, in the order they were sent.
        Assert.Equal({5D, 6D, 7D}, manager.ImportFromSLSPDatabanking(NewAuth(), New ImportOptions(SavingsIban)).Items.Select(Function(i) i.TotalSum))
    End Sub

    <Fact>
    Public Sub ErrorReplies_BecomeSLSPDataBankingExceptions()
        ' The second item's zero amount is refused while items are added to the bulk order. The
        ' message names the item by its 1-based position.
        Dim checker = Assert.Throws(Of SLSPDataBankingException)(Sub() manager.ExportToSLSPDatabanking(NewOrder(Item(SavingsIban, 1D, "1"), Item(SavingsIban, 0D, "2")), NewAuth()))
        Assert.Equal((eException.SLSPBulkPaymentAddItem, "e3001"), (checker.ExType, checker.DatabankingErrorID))
        Assert.Equal("Chyba pri kontrole údajov v príkaze na úhradu: Chybný IBAN alebo suma.", checker.DatabankingErrorText)
        Assert.StartsWith("Nastala chyba pri položke príkazu č. 2:", checker.Message)

        ' 5000 exceeds the 1000 balance, so the payment is refused after signing with e4001. The
        ' message is the bank's text unchanged.
        Dim process = Assert.Throws(Of SLSPDataBankingException)(Sub() manager.ExportToSLSPDatabanking(NewOrder(Item(SavingsIban, 5000D, "3")), NewAuth()))
        Assert.Equal((eException.SLSPCertificatePayment, "e4001", "Nedostatok prostriedkov na účte."), (process.ExType, process.DatabankingErrorID, process.Message))
        ' Each failure is logged once, in the order it happened.
        Assert.Equal({eException.SLSPBulkPaymentAddItem, eException.SLSPCertificatePayment}, logger.Logged)
    End Sub

    ''' <summary>
    ''' By default the client logs in with the EOK code and signs with EOK, and Code returns EokCode
    ''' whatever data it is given. Tests override Code for SMS signing or a wrong code.
    ''' </summary>
    Private Function NewAuth(Optional verification As eVerificationType = eVerificationType.EOKCode, Optional value As String = EokCode,
                             Optional signing As ePaymentSigningType = ePaymentSigningType.SignEOK) As TestAuthentication
        Return New TestAuthentication With {.Login = New SLSPLoginInfo With {.ClientID = UserId, .VerificationType = verification, .VerificationValue = value},
                                            .Signing = signing, .Code = Function(data) EokCode}
    End Function

    Private Shared Function NewOrder(ParamArray items As PaymentOrderItem()) As PaymentOrder
        ' Every order is paid from CurrentIban in EUR and falls due today; the items are copied
        ' into a new list.
        Return New PaymentOrder With {.AccountNr = CurrentIban, .CurrencyCode = "EUR", .MaturityDate = Date.Today, .Items = items.ToList()}
    End Function

    Private Shared Function Item(iban As String, amount As Decimal, variableSymbol As String, Optional note As String = "") As PaymentOrderItem
        ' The beneficiary name is built from the variable symbol, so a statement can be matched to
        ' its item, as in "Príjemca 777".
        Return New PaymentOrderItem With {.AccountNr = iban, .BIC = "GIBASKBX", .BeneficiaryName = "Príjemca " & variableSymbol, .Amount = amount,
                                          .VariableSymbol = variableSymbol, .ConstantSymbol = "0308", .RemittanceInformation = note}
    End Function

    ''' <summary>
    ''' Answers the manager's authentication questions from public fields. It records every
    ''' certification request in Signed in call order, so tests can count signing steps.
    ''' </summary>
    Private Class TestAuthentication
        Implements ISLSPDatabankingAuthentification

        Public Login As SLSPLoginInfo
        Public Signing As ePaymentSigningType
        Public Code As Func(Of ICertificationData, String)
        Public ReadOnly Signed As New List(Of ICertificationData)

        ''' <summary>
        ''' ShowIndividualExchangeRate is ignored; the same login info is always returned.
        ''' </summary>
        Public Function GetLoginInfo(ShowIndividualExchangeRate As Boolean) As SLSPLoginInfo Implements ISLSPDatabankingAuthentification.GetLoginInfo
            Return Login
        End Function

        Public Function GetSigningType() As ePaymentSigningType Implements ISLSPDatabankingAuthentification.GetSigningType
            Return Signing
        End Function

        Public Function GetCertificationCode(CertificationData As ICertificationData, CertificationType As ePaymentSigningType) As String Implements ISLSPDatabankingAuthentification.GetCertificationCode
            ' The data is recorded before Code runs, so a request still counts when Code throws or
            ' returns a wrong code.
            Signed.Add(CertificationData)
            Return Code(CertificationData)
        End Function
    End Class

    ''' <summary>
    ''' Always picks the IBAN given to the constructor and keeps the accounts it was offered.
    ''' </summary>
    Private Class ImportOptions
        Implements ISLSPDatabankingImportOptionsProvider

        Private ReadOnly iban As String
        Public Offered As List(Of AccountInfo)

        Public Sub New(iban As String)
            Me.iban = iban
        End Sub

        Public Function RequestImportOptions(accounts As IEnumerable(Of AccountInfo)) As SLSPDataBankingImportOptions Implements ISLSPDatabankingImportOptionsProvider.RequestImportOptions
            ' The accounts are copied to a list so a test can read them after the import finishes.
            Offered = accounts.ToList()
            Return New SLSPDataBankingImportOptions With {.IBAN = iban}
        End Function
    End Class

End Class
