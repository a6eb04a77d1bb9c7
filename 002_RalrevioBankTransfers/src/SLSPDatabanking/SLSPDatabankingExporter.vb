' Sends a payment order through a single SLSPDatabankingStandardCommunicator. Export first gives
' the communicator the authentication provider and logger, then logs in, selects the order's
' account and reads the signing type. ExecutePayment then sends the order either as one bulk
' payment or as item-by-item payments, each followed by signing. Every step checks its
' SLSPInternetResult and throws SLSPDataBankingException on failure. Export logs that exception
' and logs out unless the internet was unavailable.
Imports Ralrevio.BankTransfers.XchangeObjects
Imports Ralrevio.BankTransfers.Exporters

Namespace SLSPDatabanking
Friend Class SLSPDatabankingExporter
    Implements IExporter
    Implements ILoggableExporter


#Region "Constant"
    ''' <summary>
    ''' ExecutePayment compares this by exact string match with PaymentOrder.CurrencyCode. Only
    ''' non-foreign orders in this currency take the bulk path.
    ''' </summary>
    Const ACCOUNTING_CURRENCY As String = "EUR"
#End Region

#Region "Properties"
    ''' <summary>
    ''' One communicator serves the exporter's whole lifetime and is created in the constructor. It
    ''' holds the login session, the selected account, the authentication provider and the logger
    ''' that every payment step uses.
    ''' </summary>
    Private Property paSLSPInternet() As SLSPDatabankingStandardCommunicator

    Public Property AppType() As eApplication Implements IExporter.AppType

    Public Property ExportVariant() As eEbankingExportVariant Implements IExporter.ExportVariant

    ''' <summary>
    ''' Export copies this logger to the communicator, which uses it to log SLSPDataBankingException
    ''' failures.
    ''' </summary>
    Public Property Logger() As XchangeObjects.ILogger Implements ILoggableExporter.Logger
#End Region

    Public Sub New()
        MyBase.New()
        paSLSPInternet = New SLSPDatabankingStandardCommunicator

    End Sub

#Region "Payment"

    ''' <summary>
    ''' The bulk flow runs in a fixed order: initialize, add every item, get the item list, send it,
    ''' then sign. Each failing step throws an exception tagged with that step. The progress bar is
    ''' closed before each throw, so no phase leaves it open.
    ''' </summary>
    Private Sub DomesticCurrencyBulkPayment(ByVal paymentOrder As PaymentOrder, ByVal SigningType As ePaymentSigningType, ByVal AuthentificationProvider As ISLSPDatabankingAuthentification, ByVal progressBar As IProgressBar)

        Dim slspResult As SLSPInternetResult
        Dim paItemCount As Integer
        Dim paItem As PaymentOrderItem

        progressBar.Initialize(1, "Inicializujem hromadnú platbu")
        progressBar.Tick()

        slspResult = paSLSPInternet.InitializeBulkPayment()

        progressBar.Close()

        If slspResult.OK() = False Then
            Throw New SLSPDataBankingException(XchangeObjects.eException.SLSPInitializeBulkPayment, slspResult)
        End If

        progressBar.Initialize(paymentOrder.Items.Count, "Odosielam položky príkazu")
        For Each paItem In paymentOrder.Items
            progressBar.Tick()

            ' The counter is one-based for the error text, so a failure on the third item reports
            ' item 3. Items before the failing one were already added to the bulk payment.
            paItemCount = paItemCount + 1
            slspResult = paSLSPInternet.BulkPaymentAddItem(paItem, paymentOrder)
            If (slspResult.OK() = False) Then
                progressBar.Close()
                Throw New SLSPDataBankingException(XchangeObjects.eException.SLSPBulkPaymentAddItem, "Nastala chyba pri položke príkazu č. " + paItemCount.ToString() + ":" + Environment.NewLine + slspResult.Text(), slspResult)
            End If
        Next
        progressBar.Close()

        progressBar.Initialize(1, "Získavam zoznam hromadnej platby")
        progressBar.Tick()

        slspResult = paSLSPInternet.BulkPaymentGetItemList()

        progressBar.Close()

        If slspResult.OK() = False Then
            Throw New SLSPDataBankingException(XchangeObjects.eException.SLSPBulkPaymentGetItemList, slspResult)
        End If

        progressBar.Initialize(1, "Posielam zoznam hromadnej platby")
        progressBar.Tick()

        slspResult = paSLSPInternet.BulkPaymentSendItemList(SigningType)

        progressBar.Close()

        If slspResult.OK() = False Then
            Throw New SLSPDataBankingException(XchangeObjects.eException.SLSPBulkPaymentSendItemList, slspResult)
        End If

        ' Signing works on the result of the send step, so slspResult must still hold that result here.
        paSLSPInternet.SLSPCertificatePaymentBulk(slspResult, SigningType, AuthentificationProvider, progressBar)

    End Sub

    ''' <summary>
    ''' Sends and signs a single item. It is called once per item, so each item is fully submitted
    ''' and signed before the next one starts. A failure stops the loop, and earlier items stay
    ''' sent.
    ''' </summary>
    Private Sub ForeignCurrencySimplePayment(ByVal Item As PaymentOrderItem, ByVal PaymentOrder As PaymentOrder, ByVal SigningType As ePaymentSigningType, ByVal AuthentificationProvider As ISLSPDatabankingAuthentification, ByVal progressBar As IProgressBar)

        Dim slspResult As SLSPInternetResult

        progressBar.Initialize(PaymentOrder.Items.Count, "Odosielam položku príkazu")
        progressBar.Tick()

        slspResult = paSLSPInternet.SimplePayment(Item, PaymentOrder, SigningType)

        progressBar.Close()

        If (slspResult.OK() = False) Then
            Throw New SLSPDataBankingException(XchangeObjects.eException.SLSPSimplePayment, slspResult)
        End If

        paSLSPInternet.SLSPCertificatePaymentSimple(slspResult, SigningType, AuthentificationProvider, progressBar)

    End Sub

    ''' <summary>
    ''' Uses the same send-then-sign pattern as ForeignCurrencySimplePayment, but goes through the
    ''' communicator's ForeignPayment call and raises its own exception type.
    ''' </summary>
    Private Sub ForeignPayment(ByVal Item As PaymentOrderItem, ByVal PaymentOrder As PaymentOrder, ByVal SigningType As ePaymentSigningType, ByVal AuthentificationProvider As ISLSPDatabankingAuthentification, ByVal progressBar As IProgressBar)

        Dim slspResult As SLSPInternetResult

        progressBar.Initialize(PaymentOrder.Items.Count, "Odosielam položku príkazu")
        progressBar.Tick()

        slspResult = paSLSPInternet.ForeignPayment(Item, PaymentOrder, SigningType)

        progressBar.Close()

        If (slspResult.OK() = False) Then
            Throw New SLSPDataBankingException(XchangeObjects.eException.SLSPForeignPayment, slspResult)
        End If

        paSLSPInternet.SLSPCertificatePaymentSimple(slspResult, SigningType, AuthentificationProvider, progressBar)

    End Sub

    ''' <summary>
    ''' A foreign order sends every item through ForeignPayment, whatever its currency. A domestic
    ''' order in EUR goes as one bulk payment. A domestic order in any other currency, for example
    ''' USD, sends each item as a separate simple payment.
    ''' </summary>
    Private Sub ExecutePayment(ByVal paymentOrder As PaymentOrder, ByVal SigningType As ePaymentSigningType, ByVal progressBar As IProgressBar)

        If paymentOrder.IsForeign Then

            For Each paItem In paymentOrder.Items
                ForeignPayment(paItem, paymentOrder, SigningType, paSLSPInternet.AuthentificationProvider, progressBar)
            Next

        Else

            If paymentOrder.CurrencyCode = ACCOUNTING_CURRENCY Then
                DomesticCurrencyBulkPayment(paymentOrder, SigningType, paSLSPInternet.AuthentificationProvider, progressBar)
            Else

                For Each paItem In paymentOrder.Items
                    ForeignCurrencySimplePayment(paItem, paymentOrder, SigningType, paSLSPInternet.AuthentificationProvider, progressBar)
                Next

            End If

        End If

    End Sub

#End Region


    ''' <summary>
    ''' Login, account selection and the signing-type lookup must come before the payment, because
    ''' each payment call signs with SigningType on the selected account.
    ''' </summary>
    Public Sub [Export](ByVal paymentOrder As PaymentOrder, ByVal AuthentificationProvider As ISLSPDatabankingAuthentification, Optional ByVal progressBar As IProgressBar = Nothing)

        Dim SigningType As ePaymentSigningType
        Dim closing As Boolean = True

        Try
            paSLSPInternet.AuthentificationProvider = AuthentificationProvider
            paSLSPInternet.Logger = Logger

            ' A Nothing argument is replaced with a FakeProgressBar, so every later progress call
            ' has a target.
            progressBar = If(progressBar, New FakeProgressBar)

            paSLSPInternet.SLSPLogin(progressBar)

            paSLSPInternet.SLSPSetCurrentAccount(paymentOrder.AccountNr, progressBar)

            SigningType = paSLSPInternet.SLSPGetSigningType()

            ExecutePayment(paymentOrder, SigningType, progressBar)

        Catch ex As SLSPDataBankingException
            ' Logout in Finally is skipped only for InternetNotAvailable. Success and every other
            ' exception both lead to logout.
            closing = ex.ExType <> eException.InternetNotAvailable
            ' Only SLSPDataBankingException is logged here, through the communicator, which was
            ' handed this class's Logger. Other exceptions propagate unlogged but still trigger
            ' logout.
            paSLSPInternet.Logger.LogException(ex.ExType, ex, ex.Message)
            Throw
        Finally
            If closing Then
                paSLSPInternet.SLSPLogOut()
            End If
        End Try

    End Sub

End Class
End Namespace
