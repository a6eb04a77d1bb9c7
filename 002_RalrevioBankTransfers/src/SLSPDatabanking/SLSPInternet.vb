' Drives an internet-banking server through plain HTTP GET requests whose query strings carry
' login data, account selections, payment orders and statement filters, and turns each XML reply
' into an SLSPInternetResult. Each request method builds a URL from a constant base plus
' parameters, sends it through ExecuteWebRequest and hands the response stream to
' GetResultFromXML, which tells a result reply from an error reply. State lives in three fields:
' CreateSession fills the session cookie that later requests send, and LogIn stores the client ID
' and exchange-rate flag later read by CertificatePayment and ForeignPayment. Exceptions inside
' the request methods are caught and returned as a failed result that carries the exception
' message.
#Region "Imports"

Imports System.Net
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects

Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf

#End Region


Namespace SLSPDatabanking

    Friend Class SLSPInternet

#Region "URL constants"

        ''' <summary>
        ''' Bases that end in "?" are followed by a query string built in their caller, and the
        ''' others are requested exactly as written. Every base starts with URL_TEST_PAGE, so
        ''' ExecuteWebRequest can replace that leading part.
        ''' </summary>
        Private Const URL_TEST_PAGE = "https://ib.slsp.sk"
        Private Const URL_CREATE_SESSION = "https://ib.slsp.sk/ebanking/ibxindex.xml"
        Private Const URL_LOGIN = "https://ib.slsp.sk/ebanking/login/ibxlogin.xml?"
        Private Const URL_LOGOUT = "https://ib.slsp.sk/ebanking/logout/ibxlogoutyes.xml"
        Private Const URL_ACCOUNTS_LIST = "https://ib.slsp.sk/ebanking/accounts/ibxaccounts.xml"
        Private Const URL_SET_ACTIVE_ACCOUNT = "https://ib.slsp.sk/ebanking/accinfo/ibxaccinfo.xml?"
        Private Const URL_INITIALIZE_BULK_PAYMENT = "https://ib.slsp.sk/ebanking/payment/ibxpay.xml"
        Private Const URL_BULK_PAYMENT_ADD_ITEM = "https://ib.slsp.sk/ebanking/payment/ibxmasspayadd_V2.xml?"
        Private Const URL_BULK_PAYMENT_GET_ITEM_LIST = "https://ib.slsp.sk/ebanking/payment/ibxmasspaylist.xml"
        Private Const URL_BULK_PAYMENT_SEND_ITEM_LIST = "https://ib.slsp.sk/ebanking/payment/ibxmasspayconf.xml?"
        Private Const URL_CERTIFICATE_PAYMENT = "https://ib.slsp.sk/ebanking/payment/ibxmasspayconf2.xml?"
        Private Const URL_SIMPLE_PAYMENT = "https://ib.slsp.sk/ebanking/payment/ibxpayconf_V2.xml?"
        Private Const URL_FOREIGN_PAYMENT = "https://ib.slsp.sk/ebanking/paymentforeign/ibxpayconf.xml?"
        Private Const URL_IMPORT = "https://ib.slsp.sk/ebanking/accto/ibxtofilter_V2.xml?"

#End Region

        ''' <summary>
        ''' Holds the session cookie as a name=value pair. CreateSession fills it, and
        ''' ExecuteWebRequest attaches it to every request sent with AddCookie True. Until
        ''' CreateSession has read a cookie, it is Nothing.
        ''' </summary>
        Private paSessionCookie As String
        ''' <summary>
        ''' Set by LogIn and sent as eok_1 by CertificatePayment, so LogIn has to run before that
        ''' confirmation step.
        ''' </summary>
        Private paClientID As String
        ''' <summary>
        ''' Set by LogIn and sent by ForeignPayment as zps_individualpodm: 1 when True, 0 when
        ''' False.
        ''' </summary>
        Private paIndividualExchangeRate As Boolean


        ''' <summary>
        ''' Deserializes the reply as an ibxml document and looks at its single Item. A result item
        ''' gives OK True with XMLResult set. An error item gives OK False, and its first entry
        ''' decides the message: a process entry copies its id and text unchanged, while a checker
        ''' entry copies its id and puts a note about payment-order validation before the text. Any
        ''' other item type, an error with no entries, or an exception while reading the stream
        ''' gives OK False with neither ErrorID nor Text filled here.
        ''' </summary>
        Private Function GetResultFromXML(ByVal XMLStream As Stream) As SLSPInternetResult

            Dim xReturnValue As New SLSPInternetResult

            Try
                Dim serializer As New XmlSerializer(GetType(ibxml))
                Dim xmlResult As ibxml = serializer.Deserialize(XMLStream)
                If TypeOf xmlResult.Item Is result Then
                    xReturnValue.OK = True
                    xReturnValue.XMLResult = CType(xmlResult.Item, result)
                Else
                    xReturnValue.OK = False
                    'analyzuje prijatú chybu a zistí jej druh
                    If TypeOf xmlResult.Item Is [error] Then
                        Dim e As [error] = CType(xmlResult.Item, [error])
                        ' Only the first entry of the error is examined, and any later entries are
                        ' ignored.
                        If (e.Items.Any) Then
                            If (e.Items.First IsNot Nothing AndAlso TypeOf e.Items.First Is process) Then
                                ' nastala chyba pri spracovaní požiadavky
                                xReturnValue.ErrorID = DirectCast(e.Items.First, process).id
                                xReturnValue.Text = DirectCast(e.Items.First, process).text
                            ElseIf (e.Items.First IsNot Nothing AndAlso TypeOf e.Items.First Is checker) Then
                                ' nastala chyba pri kontrole príkazu
                                xReturnValue.ErrorID = DirectCast(e.Items.First, checker).id
                                xReturnValue.Text = "Chyba pri kontrole údajov v príkaze na úhradu: " & DirectCast(e.Items.First, checker).text
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                xReturnValue.OK = False
            End Try

            Return xReturnValue

        End Function

        ''' <summary>
        ''' Sends a GET with a 20000 ms (20-second) timeout and returns the open response, which the
        ''' caller must dispose; every caller wraps it in Using. Exceptions from GetResponse, such
        ''' as a timeout or an HTTP error status, are not caught here and reach the caller's Try
        ''' block.
        ''' </summary>
        Private Function ExecuteWebRequest(ByVal URL As String, Optional ByVal AddCookie As Boolean = True) As WebResponse

            ' The server's address comes from the SLSPServerAddress setting (by default URL_TEST_PAGE).
            Dim request As WebRequest = WebRequest.Create(URL.Replace(URL_TEST_PAGE, My.Settings.SLSPServerAddress))
            ' The header is added in name:value form. CreateSession passes False because at that
            ' point there is no cookie to send yet.
            If AddCookie Then request.Headers.Add("Cookie:" & paSessionCookie)
            request.Method = "GET"
            request.Timeout = 20000
            Return request.GetResponse()

        End Function

        ''' <summary>
        ''' Nothing and empty input both become an empty string, so optional fields never make the
        ''' URL builder throw. Non-empty text is percent-escaped; for example, a space becomes %20.
        ''' </summary>
        Private Function EncodeParameter(ByVal value As String) As String

            Return If(String.IsNullOrEmpty(value), String.Empty, Uri.EscapeDataString(value))

        End Function

        ''' <summary>
        ''' Maps the signing method to the pa query pair: SignEOK gives pa=1, SignSMSKey gives pa=7,
        ''' and any other value falls through to pa=9. The returned text already includes the name
        ''' and equals sign, so callers only add the &amp; separator around it.
        ''' </summary>
        Private Function SigningTypeToURLParameter(ByVal SigningType As ePaymentSigningType) As String

            Select Case SigningType
                Case ePaymentSigningType.SignEOK
                    Return "pa=1"
                Case ePaymentSigningType.SignSMSKey
                    Return "pa=7"
                Case Else
                    Return "pa=9"
            End Select

        End Function

        ''' <summary>
        ''' Picks the typu value from the maturity date: a date later than the current moment gives
        ''' 2, and anything else gives 0. Now includes the time of day, so a maturity date of today
        ''' at midnight already counts as past and gives 0.
        ''' </summary>
        Private Function PaymentType(ByVal PaymentMaturityDate As Date) As String

            'typ úhrad podla dátumu splatnosti:
            If PaymentMaturityDate > Now Then
                Return "2"
            Else
                Return "0"
            End If

        End Function

        ''' <summary>
        ''' Opens a read stream to the configured server address and closes it at once. Reaching the
        ''' Return means the server answered. Any exception, whatever its cause, is reported as
        ''' False. No session cookie is sent.
        ''' </summary>
        Public Function CheckForInternetConnection() As Boolean

            Try
                Using client = New WebClient()
                    Using client.OpenRead(My.Settings.SLSPServerAddress)
                        Return True
                    End Using
                End Using
            Catch
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Starts a session without sending a cookie, keeps the Set-Cookie header for later calls
        ''' and parses the reply. It has to come first, because every later request sends
        ''' paSessionCookie.
        ''' </summary>
        Public Function CreateSession() As SLSPInternetResult

            Try
                Using response As WebResponse = ExecuteWebRequest(URL_CREATE_SESSION, False)
                    ' Only the text before the first semicolon is kept, so the attributes after
                    ' the name=value pair are dropped: ID=abc; path=/ becomes ID=abc. A value with
                    ' no semicolon is kept whole. If the header is missing, the value is Nothing,
                    ' IndexOf throws, and the catch turns that into a failed result.
                    paSessionCookie = response.Headers("Set-Cookie")
                    Dim nPos As Integer = paSessionCookie.IndexOf(";")
                    If (nPos > 0) Then paSessionCookie = paSessionCookie.Left(nPos)
                    Return Me.GetResultFromXML(response.GetResponseStream)
                End Using
            Catch ex As Exception
                Return New SLSPInternetResult With {.OK = False, .Text = ex.Message}
            End Try

        End Function

        ''' <summary>
        ''' The client ID and exchange-rate flag are stored before the request is sent, so they stay
        ''' set even if the login then fails. The verification type decides tap and which of autc or
        ''' pwd carries the secret. EOKCode gives tap=1 with the value in autc. Password gives tap=2
        ''' with the value in pwd. Any other type gives tap=2 with both fields empty.
        ''' </summary>
        Public Function LogIn(ByVal LogInInfo As SLSPLoginInfo) As SLSPInternetResult

            Try
                paClientID = LogInInfo.ClientID
                paIndividualExchangeRate = LogInInfo.IndividualExchangeRate

                Dim url As String
                url = URL_LOGIN _
                    & "user_id=" & EncodeParameter(LogInInfo.ClientID) _
                    & "&tap=" & If(LogInInfo.VerificationType = eVerificationType.EOKCode, "1", "2") _
                    & "&autc=" & EncodeParameter(If(LogInInfo.VerificationType = eVerificationType.EOKCode, LogInInfo.VerificationValue, "")) _
                    & "&ac=" _
                    & "&pwd=" & EncodeParameter(If(LogInInfo.VerificationType = eVerificationType.Password, LogInInfo.VerificationValue, "")) _
                    & "&lng2=sk"

                Using response As WebResponse = ExecuteWebRequest(url, True)
                    Return Me.GetResultFromXML(response.GetResponseStream)
                End Using

            Catch ex As Exception
                Return New SLSPInternetResult With {.OK = False, .Text = ex.Message}
            End Try

        End Function

        ''' <summary>
        ''' Ends the server session using the current cookie. paSessionCookie is not cleared here.
        ''' </summary>
        Public Function LogOut() As SLSPInternetResult

            Try
                Using response As WebResponse = ExecuteWebRequest(URL_LOGOUT, True)

                    Return Me.GetResultFromXML(response.GetResponseStream)
                End Using

            Catch ex As Exception
                Return New SLSPInternetResult With {.OK = False, .Text = ex.Message}
            End Try

        End Function

        ''' <summary>
        ''' Requests the account list under the current session. The parsed reply comes back in
        ''' XMLResult without further processing here.
        ''' </summary>
        Public Function GetListOfAccounts() As SLSPInternetResult

            Try
                Using response As WebResponse = ExecuteWebRequest(URL_ACCOUNTS_LIST, True)
                    Return Me.GetResultFromXML(response.GetResponseStream)
                End Using
            Catch ex As Exception
                Return New SLSPInternetResult With {.OK = False, .Text = ex.Message}
            End Try

        End Function

        ''' <summary>
        ''' Finds the account whose IBAN equals the order's AccountNr and passes it to the other
        ''' overload; if several match, the first one is used. This lookup runs outside any Try, so
        ''' when nothing matches, First throws InvalidOperationException to the caller instead of
        ''' returning a failed result.
        ''' </summary>
        Public Function SetActiveAccount(ByVal paymentOrder As PaymentOrder, ByVal MyBankAccounts As replyaccountlist) As SLSPInternetResult

            Dim xBankAccount = MyBankAccounts.accountdata.First(Function(x) x.accountiban = paymentOrder.AccountNr)

            'výber informácií o účte
            Return Me.SetActiveAccount(xBankAccount)

        End Function

        ''' <summary>
        ''' Selects the account on the server by its id, type, number and prefix. These four values
        ''' are appended without escaping, unlike most other parameters in this class.
        ''' </summary>
        Public Function SetActiveAccount(ByVal BankAccount As accountdata) As SLSPInternetResult

            Try
                'výber informácií o účte
                Dim url As String = URL_SET_ACTIVE_ACCOUNT _
                    & "uid=" & BankAccount.accountid _
                    & "&utyp=" & BankAccount.accounttype _
                    & "&ucis=" & BankAccount.accountnumber _
                    & "&uprcis=" & BankAccount.accountprefix

                Using response As WebResponse = ExecuteWebRequest(url, True)
                    Return Me.GetResultFromXML(response.GetResponseStream)
                End Using
            Catch ex As Exception
                Return New SLSPInternetResult With {.OK = False, .Text = ex.Message}
            End Try

        End Function

        ''' <summary>
        ''' Plain GET on the bulk-payment entry page under the current session; no parameters are
        ''' sent.
        ''' </summary>
        Public Function InitializeBulkPayment() As SLSPInternetResult

            Try
                'vstup do menu hromadných prevodov
                Using response As WebResponse = ExecuteWebRequest(URL_INITIALIZE_BULK_PAYMENT, True)
                    Return Me.GetResultFromXML(response.GetResponseStream)
                End Using
            Catch ex As Exception
                Return New SLSPInternetResult With {.OK = False, .Text = ex.Message}
            End Try

        End Function

        ''' <summary>
        ''' Adds one item to the bulk payment held on the server and is called once per item. The
        ''' domestic number fields are sent empty, and the account is identified by IBAN and BIC
        ''' instead. The amount uses invariant culture with two decimals, so 1234.5 becomes 1234.50,
        ''' with a dot and no grouping. A Nothing BeneficiaryName makes Uri.EscapeDataString throw,
        ''' and the catch turns this into a failed result. The pa pair is the literal pa=1.
        ''' </summary>
        Public Function BulkPaymentAddItem(ByVal Item As PaymentOrderItem, paymentOrder As PaymentOrder) As SLSPInternetResult

            Try
                'pridanie položky
                Dim url As String = URL_BULK_PAYMENT_ADD_ITEM _
                                    & "pu_predcislo=" _
                                    & "&pu_cislo=" _
                                    & "&pu_kbanky=" _
                                    & "&pu_iban=" & EncodeParameter(Item.AccountNr) _
                                    & "&pu_bic=" & EncodeParameter(Item.BIC.RemoveWhiteSpaces) _
                                    & "&pu_name=" & Uri.EscapeDataString(Item.BeneficiaryName) _
                                    & "&pu_reference_payer=" & Uri.EscapeDataString(Item.PayersReference.RemoveDiacritics) _
                                    & "&ks=" & Item.ConstantSymbol _
                                    & "&vs=" & Item.VariableSymbol _
                                    & "&ss=" & Item.SpecificSymbol _
                                    & "&suma=" & Item.Amount.ToString("0.00", Globalization.NumberFormatInfo.InvariantInfo) _
                                    & "&mena=" & EncodeParameter(paymentOrder.CurrencyCode) _
                                    & "&poznamka=" & Uri.EscapeDataString(Item.RemittanceInformation.Left(35)) _
                                    & "&typu=" & PaymentType(paymentOrder.MaturityDate) _
                                    & "&datum_valuty=" & paymentOrder.MaturityDate.ToString("dd.MM.yyyy") _
                                    & "&pa=1"
                Using response As WebResponse = ExecuteWebRequest(url, True)
                    Return Me.GetResultFromXML(response.GetResponseStream)
                End Using
            Catch ex As Exception
                Return New SLSPInternetResult With {.OK = False, .Text = ex.Message}
            End Try

        End Function

        ''' <summary>
        ''' No parameters are sent, so the list returned is whatever the server holds for the
        ''' current session cookie.
        ''' </summary>
        Public Function BulkPaymentGetItemList() As SLSPInternetResult

            Try
                'zostava súhrnu príkazov
                Using response As WebResponse = ExecuteWebRequest(URL_BULK_PAYMENT_GET_ITEM_LIST, True)
                    Return Me.GetResultFromXML(response.GetResponseStream)
                End Using
            Catch ex As Exception
                Return New SLSPInternetResult With {.OK = False, .Text = ex.Message}
            End Try

        End Function

        ''' <summary>
        ''' Submits the assembled list. The signing pair is the only parameter and is appended
        ''' straight after the "?" of the base URL.
        ''' </summary>
        Public Function BulkPaymentSendItemList(ByVal SigningType As ePaymentSigningType) As SLSPInternetResult

            Try
                'odoslanie zoznamu prevodov
                Using response As WebResponse = ExecuteWebRequest(URL_BULK_PAYMENT_SEND_ITEM_LIST & SigningTypeToURLParameter(SigningType), True)
                    Return Me.GetResultFromXML(response.GetResponseStream)
                End Using
            Catch ex As Exception
                Return New SLSPInternetResult With {.OK = False, .Text = ex.Message}
            End Try

        End Function

        ''' <summary>
        ''' Confirms the bulk payment with the code the user supplies. trans_id, followed by &amp;,
        ''' is included only when TransactionID is non-empty; otherwise the query starts directly
        ''' with sign_1. eok_1 takes the client ID stored by LogIn, and EncodeParameter sends it as
        ''' empty if LogIn was never called.
        ''' </summary>
        Public Function CertificatePayment(ByVal SigningType As ePaymentSigningType, ByVal CertificationCode As String, ByVal TransactionID As String) As SLSPInternetResult

            Try
                'potvrdenie hromadného príkazu certifikátom
                Using response As WebResponse = ExecuteWebRequest(URL_CERTIFICATE_PAYMENT _
                                                              & If(String.IsNullOrEmpty(TransactionID), "", "trans_id=" & EncodeParameter(TransactionID) & "&") _
                                                              & "sign_1=" & EncodeParameter(CertificationCode) _
                                                              & "&eok_1=" & EncodeParameter(paClientID) _
                                                              & "&" & SigningTypeToURLParameter(SigningType), True)
                    Return Me.GetResultFromXML(response.GetResponseStream)
                End Using
            Catch ex As Exception
                Return New SLSPInternetResult With {.OK = False, .Text = ex.Message}
            End Try

        End Function

        ''' <summary>
        ''' Sends a single order with the same fields and formats as BulkPaymentAddItem, except that
        ''' no poznamka note is included and zrpr=0 is added. As in the bulk method, the pa pair is
        ''' the literal pa=1, and a Nothing BeneficiaryName ends in a failed result.
        ''' </summary>
        Public Function SimplePayment(ByVal Item As PaymentOrderItem, ByVal paymentOrder As PaymentOrder, ByVal SigningType As ePaymentSigningType) As SLSPInternetResult

            Try
                Dim url As String

                url = URL_SIMPLE_PAYMENT _
                    & "pu_predcislo=" _
                    & "&pu_cislo=" _
                    & "&pu_kbanky=" _
                    & "&pu_iban=" & EncodeParameter(Item.AccountNr) _
                    & "&pu_bic=" & EncodeParameter(Item.BIC.RemoveWhiteSpaces) _
                    & "&pu_name=" & Uri.EscapeDataString(Item.BeneficiaryName) _
                    & "&pu_reference_payer=" & Uri.EscapeDataString(Item.PayersReference.RemoveDiacritics) _
                    & "&ks=" & Item.ConstantSymbol _
                    & "&vs=" & Item.VariableSymbol _
                    & "&ss=" & Item.SpecificSymbol _
                    & "&suma=" & Item.Amount.ToString("0.00", Globalization.NumberFormatInfo.InvariantInfo) _
                    & "&mena=" & EncodeParameter(paymentOrder.CurrencyCode) _
                    & "&typu=" & PaymentType(paymentOrder.MaturityDate) _
                    & "&datum_valuty=" & paymentOrder.MaturityDate.ToString("dd.MM.yyyy") _
                    & "&zrpr=0" _
                    & "&pa=1"

                Using response As WebResponse = ExecuteWebRequest(url, True)
                    Return Me.GetResultFromXML(response.GetResponseStream)
                End Using
            Catch ex As Exception
                Return New SLSPInternetResult With {.OK = False, .Text = ex.Message}
            End Try

        End Function

        ''' <summary>
        ''' Sends a single foreign payment. A missing PaymentSpecifics list is replaced with an
        ''' empty list on the caller's own item, so the four specifikplatby fields can be filled by
        ''' index. Entries 0 to 3 go to fields 1 to 4, missing entries become empty, and entries
        ''' after the fourth are not sent. BeneficiaryAddress and BankAddress are read member by
        ''' member, so either being Nothing ends in a failed result.
        ''' </summary>
        Public Function ForeignPayment(ByVal Item As PaymentOrderItem, ByVal paymentOrder As PaymentOrder, ByVal SigningType As ePaymentSigningType) As SLSPInternetResult

            Try
                If Item.PaymentSpecifics Is Nothing Then
                    Item.PaymentSpecifics = New List(Of String)
                End If

                Dim url As String
                ' Currency, amount and date use the same formats as the domestic methods. Only the
                ' first oznamybanke line carries text, and the second and third are sent empty.
                ' zps_individualpodm repeats the flag stored at login. The signing pair comes from
                ' SigningTypeToURLParameter.
                url = URL_FOREIGN_PAYMENT _
                    & "zps_menoprijemcu=" & Uri.EscapeDataString(Item.BeneficiaryName) _
                    & "&zps_ucetprijemcu=" & EncodeParameter(Item.AccountNr) _
                    & "&zps_adrprijulica=" & Uri.EscapeDataString(Item.BeneficiaryAddress.StreetAndNr) _
                    & "&zps_adrprijmesto=" & Uri.EscapeDataString(Item.BeneficiaryAddress.City) _
                    & "&zps_adrprijstat=" & Uri.EscapeDataString(Item.BeneficiaryStateCode) _
                    & "&zps_bankprijmeno=" & Uri.EscapeDataString(Item.BankName) _
                    & "&zps_bankprijadrulica=" & Uri.EscapeDataString(Item.BankAddress.StreetAndNr) _
                    & "&zps_bankprijadrmesto=" & Uri.EscapeDataString(Item.BankAddress.City) _
                    & "&zps_bankprijadrstat=" & Uri.EscapeDataString(Item.BankStateCode) _
                    & "&zps_specifikplatby1=" & Uri.EscapeDataString(If(Item.PaymentSpecifics.Count > 0, Item.PaymentSpecifics.Item(0), "")) _
                    & "&zps_specifikplatby2=" & Uri.EscapeDataString(If(Item.PaymentSpecifics.Count > 1, Item.PaymentSpecifics.Item(1), "")) _
                    & "&zps_specifikplatby3=" & Uri.EscapeDataString(If(Item.PaymentSpecifics.Count > 2, Item.PaymentSpecifics.Item(2), "")) _
                    & "&zps_specifikplatby4=" & Uri.EscapeDataString(If(Item.PaymentSpecifics.Count > 3, Item.PaymentSpecifics.Item(3), "")) _
                    & "&zps_konfirmacia=0" _
                    & "&zps_konfirmaciafax=" _
                    & "&zps_oznamybanke1=" & Uri.EscapeDataString(Item.RemittanceInformation.Left(35)) _
                    & "&zps_oznamybanke2=" & String.Empty _
                    & "&zps_oznamybanke3=" & String.Empty _
                    & "&zps_mena=" & EncodeParameter(paymentOrder.CurrencyCode) _
                    & "&zps_suma=" & Item.Amount.ToString("0.00", Globalization.NumberFormatInfo.InvariantInfo) _
                    & "&zps_datumsplatnosti=" & paymentOrder.MaturityDate.ToString("dd.MM.yyyy") _
                    & "&zps_individualpodm=" & If(paIndividualExchangeRate, "1", "0") _
                    & "&zps_bic=" & Uri.EscapeDataString(Item.BIC.RemoveWhiteSpaces) _
                    & "&zps_cc=CCCODE" _
                    & "&zps_platobnytitul=" & Item.PaymentPurposeCode _
                    & "&zps_sposobrealizacie=1" _
                    & "&zps_poplatkyznasa=" & CStr(Item.BankCharges) _
                    & "&zps_kontaktnaosoba=x" _
                    & "&zps_kontaktnaosobatelcislo=" & Uri.EscapeDataString(paymentOrder.SubmitterPhoneNr) _
                    & "&zps_zrychlenaplatba=0" _
                    & "&" & SigningTypeToURLParameter(SigningType)

                Using response As WebResponse = ExecuteWebRequest(url, True)
                    Return Me.GetResultFromXML(response.GetResponseStream)
                End Using
            Catch ex As Exception
                Return New SLSPInternetResult With {.OK = False, .Text = ex.Message}
            End Try

        End Function

        ''' <summary>
        ''' Requests account movements for the period in options, with both dates written as
        ''' dd.MM.yyyy. Fees are always requested, and show10 and amntnone are fixed values. When
        ''' giveNext is True, dir=next is sent; otherwise dir is left empty.
        ''' </summary>
        Public Function ImportBankStatement(options As SLSPDataBankingImportOptions, giveNext As Boolean) As SLSPInternetResult

            Try

                Dim url As New System.Text.StringBuilder
                url.Append(URL_IMPORT)
                url.AppendFormat("no_f_no_od={0:dd.MM.yyyy}", options.PeriodFrom)
                url.AppendFormat("&no_f_no_do={0:dd.MM.yyyy}", options.PeriodTo)
                url.Append("&no_s_how_much=show10")
                ' Each movement flag becomes 0 or 1 by masking and integer division. If Movements
                ' includes Credit, Movements And Credit equals Credit, and Credit \ Credit gives
                ' 1. Without it, the mask is 0 and the result is 0. Debet works the same way on
                ' the next line.
                url.AppendFormat("&no_c_kreditne={0}", (options.Movements And eMovementsType.Credit) \ eMovementsType.Credit)
                url.AppendFormat("&no_c_debetne={0}", (options.Movements And eMovementsType.Debet) \ eMovementsType.Debet)
                url.Append("&no_c_poplatky=1")
                url.Append("&no_s_amounts=amntnone")
                url.Append("&dir=")
                If giveNext Then
                    url.Append("next")
                End If

                Using response As WebResponse = ExecuteWebRequest(url.ToString, True)
                    Return Me.GetResultFromXML(response.GetResponseStream)
                End Using
            Catch ex As Exception
                Return New SLSPInternetResult With {.OK = False, .Text = ex.Message}
            End Try

        End Function

    End Class

End Namespace
