' Builds an ISO 20022 pain.001 credit transfer initiation XML document from a PaymentOrder and
' saves it to a file path or a stream. Each Export call first sets two per-customer adjustment
' flags from AppType, ExportVariant and the order's customer number. GetExportXml then creates the
' document and ExportCore fills it: a group header, then PmtInf batches, each holding one
' CdtTrfTxInf per payment item. Private helpers append sub-structures such as agent BICs, postal
' addresses, identifiers, batch booking and purpose codes, and most of them branch on
' ExportVariant to produce each bank's format. One identification string built per export is
' reused in the message, batch and item identifiers, and the flags are instance state that the
' helpers read while the same document is built.
Option Strict On
Option Explicit On

Imports System.Globalization
Imports Ralrevio.BankTransfers.XchangeObjects
Imports Ralrevio.BankTransfers.Extensions

Namespace Exporters

    ''' <summary>
    ''' SEPA exporter.
    ''' </summary>
    Friend Class SepaExporter
        Implements IExporterToFile
        Implements ILoggableExporter
        Implements IExporterToStream

#Region " Constants "

        ''' <summary>
        ''' Each constant is compared for exact equality with PaymentOrder.CustomerNumber in
        ''' SetIndividualAdjustments, and a match turns on the adjustment flag of the same name.
        ''' </summary>
        Const ZENRENEX_CUSTOMER_NUMBER As String = "526154"
        Const EVROREN_CONSULTING_CUSTOMER_NUMBER As String = "781988"

#End Region

#Region " Fields "

        ''' <summary>
        ''' Written by SetIndividualAdjustments at the start of Export and read by AddBtchBookg,
        ''' AddInstrForDbtrAgt and AddSalaryPurpose. Both flags can only become True with the
        ''' CitibankEurope_SEPA variant, so their output never mixes with the branches of other
        ''' variants.
        ''' </summary>
        Dim _indAdjustment_ZenreNex As Boolean = False
        Dim _indAdjustment_EVROREN_CONSULTING As Boolean = False

        ''' <summary>
        ''' The XML special characters &lt;, &gt;, &amp;, apostrophe and the double quote (Chr(34))
        ''' are stripped from every party name before it is written.
        ''' </summary>
        Const FORBIDEN_SEPA_NAME_ELEMENT_CHARS As String = "<>&'" & Chr(34)

#End Region

#Region " Properties "

        ''' <summary>
        ''' Logger.
        ''' </summary>
        Public Property Logger As ILogger Implements ILoggableExporter.Logger

        ''' <summary>
        ''' Aplikácia.
        ''' </summary>
        Public Property AppType() As eApplication Implements IExporter.AppType

        ''' <summary>
        ''' Variant jedného exportera
        ''' </summary>
        Public Property ExportVariant() As eEbankingExportVariant Implements IExporter.ExportVariant

#End Region

#Region " Public methods "

        ''' <summary>
        ''' SetIndividualAdjustments must run before GetExportXml, because the helpers that write
        ''' the batch booking, debtor-agent instruction and salary purpose read the flags it sets.
        ''' </summary>
        Public Sub Export(paymentOrder As PaymentOrder, outputPath As String) Implements IExporterToFile.Export

            SetIndividualAdjustments(AppType, ExportVariant, paymentOrder.CustomerNumber)
            GetExportXml(paymentOrder).Save(outputPath)

        End Sub

        ''' <summary>
        ''' Same sequence as the file overload, with the document written to the caller's stream
        ''' instead of a path.
        ''' </summary>
        Public Sub Export(paymentOrder As PaymentOrder, outputStream As IO.Stream) Implements IExporterToStream.Export

            SetIndividualAdjustments(AppType, ExportVariant, paymentOrder.CustomerNumber)
            GetExportXml(paymentOrder).Save(outputStream)

        End Sub

#End Region

#Region " Private methods "

        ''' <summary>
        ''' Creates the Document root and lets ExportCore fill it. The third constructor argument is
        ''' empty for SLSP_SEPA and otherwise a text saying which application created the document.
        ''' </summary>
        Private Function GetExportXml(paymentOrder As PaymentOrder) As XMLHelper

            Dim xml As XMLHelper = New XMLHelper("", "Document", If(ExportVariant = eEbankingExportVariant.SLSP_SEPA,
                                                                            "",
                                                                            (If(AppType = eApplication.iRALREVIO,
                                                                               "Dokument bol vytvorený aplikáciou iRALREVIO (www.ikros.sk)",
                                                                               "Dokument bol vytvorený v programe " & AppType.GetDescription() & ", www.ralrevio.sk"))))
            ExportCore(xml, paymentOrder)
            Return xml

        End Function

        ''' <summary>
        ''' Writes the whole message under the root in one pass over the items. Several node
        ''' variables, InitgPty and Purp above all, are reused as generic cursors for whichever
        ''' element is being filled at that moment.
        ''' </summary>
        Private Sub ExportCore(xml As XMLHelper, paymentOrder As PaymentOrder)

            Dim element As Xml.XmlElement = xml.Document.DocumentElement

            'Pomocné premenné na ukladanie časti z výstupného súboru.
            Dim CstmrCdtTrfInitn As Xml.XmlNode
            Dim GrpHdr As Xml.XmlNode
            Dim InitgPty As Xml.XmlNode
            ' Stays Nothing until the first batch opens. The check before each transaction relies
            ' on this.
            Dim PmtInf As Xml.XmlNode = Nothing
            Dim CdtTrfTxInf As Xml.XmlNode
            Dim Purp As Xml.XmlNode
            Dim Id As Xml.XmlNode

            Dim Identification As String
            ' -1 means that no batch is open yet, so the first item whose offset differs from -1
            ' opens the first PmtInf.
            Dim maturityDateOffset As Integer = -1
            ' A running item number for the whole message, not for each batch. It starts at 1 and
            ' feeds InstrId and, for the ING and state treasury variants, PmtInfId.
            Dim orderNumber As Integer
            Dim attributes As Dictionary(Of String, Object)
            Dim OverallControlSum As Decimal

            If ExportVariant = eEbankingExportVariant.PrimaBanka_SEPA Then
                ' PrimaBanka_SEPA uses schema version 04, and its schemaLocation below matches.
                ' AddPayerBIC and AddRecipientBIC switch to the BICFI tag for the same variant.
                xml.AppendAttribute(element, "xmlns", "urn:iso:std:iso:20022:tech:xsd:pain.001.001.04", "")
            Else
                xml.AppendAttribute(element, "xmlns", "urn:iso:std:iso:20022:tech:xsd:pain.001.001.03", "")
            End If
            xml.AppendAttribute(element, "xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance", "")

            Dim [nameSpace] As Xml.XmlAttribute
            ' The attribute is created in the XML Schema instance namespace, so it belongs to the
            ' xsi namespace declared on the root just above.
            [nameSpace] = xml.Document.CreateAttribute("schemaLocation", "http://www.w3.org/2001/XMLSchema-instance")

            If ExportVariant = eEbankingExportVariant.PrimaBanka_SEPA Then
                [nameSpace].Value = "urn:iso:std:iso:20022:tech:xsd:pain.001.001.04 pain.001.001.04.xsd"
            Else
                [nameSpace].Value = "urn:iso:std:iso:20022:tech:xsd:pain.001.001.03 pain.001.001.03.xsd"
            End If

            xml.Document.DocumentElement.Attributes.Append([nameSpace])

            CstmrCdtTrfInitn = xml.Document.CreateElement("CstmrCdtTrfInitn")
            element.AppendChild(CstmrCdtTrfInitn)

            '------------------------------------------------------------------------------------------------
            '                               Group Header
            '------------------------------------------------------------------------------------------------
            '   Message Identification - jednoznačný identifikátor zhlavia - služi pre identifikačné údaje v podriadených položkách 
            GrpHdr = xml.Document.CreateElement("GrpHdr")
            CstmrCdtTrfInitn.AppendChild(GrpHdr)

            ' This single string becomes the MsgId and is the prefix of the batch and item
            ' identifiers, which keeps them all tied to one message.
            Identification = CreateIdentification(paymentOrder.SubmitterName, paymentOrder.ClientNumber)

            ' MsgId allows at most 35 characters. The identification from CreateIdentification is
            ' normally 30 characters long, or up to 35 for the state treasury format.
            xml.AppendChild("MsgId", Identification.Left(35), GrpHdr, Nothing)
            xml.AppendChild("CreDtTm", String.Format("{0}T{1}", DateTime.Now.ToString("yyyy-MM-dd"), DateTime.Now.ToString("HH:mm:ss")), GrpHdr, Nothing)

            xml.AppendChild("NbOfTxs", paymentOrder.Items.Count, GrpHdr, Nothing)

            ' The sum of the item amounts as InstdAmt writes them, each rounded down.
            OverallControlSum = paymentOrder.Items.Sum(Function(x) x.Amount.RoundEx(2, DecimalExtensions.eRoundType.RoundDown))
            ' Formatted with the invariant culture, so the decimal separator is always a dot. For
            ' example, items of 10.129 and 5.005 give 10.12 + 5.00 = "15.12", not 15.13, which
            ' matches the InstdAmt values.
            xml.AppendChild("CtrlSum", OverallControlSum.ToString("0.00", CultureInfo.InvariantCulture).Left(21), GrpHdr, Nothing)

            '   Názov
            InitgPty = xml.Document.CreateElement("InitgPty")
            GrpHdr.AppendChild(InitgPty)

            ' Names are normalised in the same way wherever they appear: diacritics are removed,
            ' the XML special characters are stripped and the result is cut to 70 characters.
            xml.AppendChild("Nm", paymentOrder.SubmitterName.RemoveDiacritics.RemoveTheseChars(FORBIDEN_SEPA_NAME_ELEMENT_CHARS).Left(70), InitgPty, Nothing)

            '   Id klienta SPSR (použitie v PPO SPSR)
            If ExportVariant = eEbankingExportVariant.StatnaPokladnica_SEPA Then
                ' For the state treasury, the initiating party carries the client number as an
                ' organisation Othr id with the SPSR issuer, and no address.
                AddOtherIdentification(xml, InitgPty, paymentOrder.ClientNumber)

            Else
                If ExportVariant <> eEbankingExportVariant.CommerzBank_SEPA Then
                    'Ak nejede o banku commerz, pridá adresu inicializátora transakcie.
                    'Commerz banke sa adresy v sepa transakciách nepridávajú.
                    AddAddress(xml, InitgPty, paymentOrder.SubmitterAddress, paymentOrder.SubmitterStateCode, "")
                End If

                ' In this case Othr is written without an issuer. It comes after the address, or
                ' first when no address is written.
                If AppType = eApplication.Olymp AndAlso Not String.IsNullOrEmpty(paymentOrder.IndividualClientNumber) Then
                    '4.9.2015 Zmena. Commerz požaduje individuálne číslo klienta ako prvé (Poradie v xml)
                    AddOtherIdentification(xml, InitgPty, paymentOrder.IndividualClientNumber, False)

                End If

            End If

            '------------------------------------------------------------------------------------------------
            '                               Payment Info
            '------------------------------------------------------------------------------------------------

            Dim maxBeneficiaryName As Int16
            ' Maximum length of the creditor Nm element: 70 characters for TatraBanka_SEPA and 140
            ' for all other variants.
            If Me.ExportVariant = eEbankingExportVariant.TatraBanka_SEPA Then
                maxBeneficiaryName = 70
            Else
                maxBeneficiaryName = 140
            End If
            orderNumber = 1

            ' Enumerable.OrderBy is a stable sort, so items with the same offset keep their input
            ' order inside their batch.
            For Each item As PaymentOrderItem In paymentOrder.Items.OrderBy(Function(x) x.MaturityDateOffset)

                ' ING and state treasury variants open one PmtInf per item. The others open a new
                ' one when the offset differs from the previous item's; the items are taken in
                ' offset order, so each offset gets one PmtInf.
                If maturityDateOffset <> item.MaturityDateOffset OrElse
                                                ExportVariant = eEbankingExportVariant.INGBank_SEPA OrElse
                                                ExportVariant = eEbankingExportVariant.StatnaPokladnica_SEPA Then
                    '   Nová dávka pri zmene dátumu splatnosti, alebo pre každú platbu zvlášť
                    maturityDateOffset = item.MaturityDateOffset
                    PmtInf = xml.Document.CreateElement("PmtInf")
                    CstmrCdtTrfInitn.AppendChild(PmtInf)

                    'PaymentInfoIdentification, tu sa využíva odsadenie od dátumu splatnosti
                    AddTransferIdentification(xml, PmtInf, Identification, maturityDateOffset, orderNumber)

                    'PaymentMethod
                    ' TRF - Credit Transfer
                    xml.AppendChild("PmtMtd", "TRF", PmtInf, Nothing)
                    AddBtchBookg(xml, PmtInf)

                    ' From here InitgPty points to PmtTpInf, not to the initiating party.
                    InitgPty = xml.Document.CreateElement("PmtTpInf")
                    PmtInf.AppendChild(InitgPty)

                    '   Priorita - v prípade štát. pokladnice nepovolené
                    If ExportVariant <> eEbankingExportVariant.StatnaPokladnica_SEPA Then _
                        xml.AppendChild("InstrPrty", "NORM", InitgPty, Nothing)

                    Purp = xml.Document.CreateElement("SvcLvl")
                    InitgPty.AppendChild(Purp)
                    xml.AppendChild("Cd", "SEPA", Purp, Nothing)

                    ' Adds CtgyPurp with SALA only when the second customer flag is set. That flag
                    ' needs CitibankEurope_SEPA, so it never meets the TREA category purpose
                    ' written for the state treasury below.
                    AddSalaryPurpose(xml, InitgPty, "CtgyPurp")

                    '   pridanie lokálneho inštrumentu pre Prima banku a Štátnu pokladnicu
                    If ExportVariant = eEbankingExportVariant.PrimaBanka_SEPA OrElse ExportVariant = eEbankingExportVariant.StatnaPokladnica_SEPA Then
                        ' The local instrument code is TRF for PrimaBanka_SEPA and CTR for
                        ' StatnaPokladnica_SEPA.
                        Purp = xml.Document.CreateElement("LclInstrm")
                        InitgPty.AppendChild(Purp)
                        xml.AppendChild("Cd", If(ExportVariant = eEbankingExportVariant.PrimaBanka_SEPA, "TRF", "CTR"), Purp, Nothing)
                    End If

                    If ExportVariant = eEbankingExportVariant.StatnaPokladnica_SEPA Then
                        Purp = xml.Document.CreateElement("CtgyPurp")
                        InitgPty.AppendChild(Purp)
                        xml.AppendChild("Cd", "TREA", Purp, Nothing)
                    End If

                    'Execution Date
                    xml.AppendChild("ReqdExctnDt", paymentOrder.MaturityDate.AddDays(maturityDateOffset).ToString("yyyy-MM-dd"), PmtInf, Nothing)

                    '   Dbtr - payer name
                    InitgPty = xml.Document.CreateElement("Dbtr")
                    PmtInf.AppendChild(InitgPty)

                    xml.AppendChild("Nm", paymentOrder.SubmitterName.RemoveDiacritics.RemoveTheseChars(FORBIDEN_SEPA_NAME_ELEMENT_CHARS).Left(70), InitgPty, Nothing)

                    AddAddress(xml, InitgPty, paymentOrder.SubmitterAddress, paymentOrder.SubmitterStateCode, "")

                    InitgPty = xml.Document.CreateElement("DbtrAcct")
                    PmtInf.AppendChild(InitgPty)
                    Purp = xml.Document.CreateElement("Id")
                    InitgPty.AppendChild(Purp)
                    ' An IBAN has at most 34 characters. The value is cut first and then trimmed
                    ' and uppercased, so a value with leading spaces can come out shorter than 34.
                    xml.AppendChild("IBAN", paymentOrder.AccountNr.Left(34).Trim.ToUpper, Purp, Nothing)

                    AddPayerBIC(xml, PmtInf, paymentOrder.BIC)

                    If ExportVariant = eEbankingExportVariant.StatnaPokladnica_SEPA Then
                        'ChargeBearer
                        xml.AppendChild("ChrgBr", "SLEV", PmtInf, Nothing)
                    End If

                End If

                ' Items are skipped until a batch exists, which keeps a CdtTrfTxInf from being
                ' appended to Nothing.
                If PmtInf IsNot Nothing Then
                    CdtTrfTxInf = xml.Document.CreateElement("CdtTrfTxInf")
                    PmtInf.AppendChild(CdtTrfTxInf)

                    InitgPty = xml.Document.CreateElement("PmtId")
                    CdtTrfTxInf.AppendChild(InitgPty)

                    AddPaymentItemIdentification(xml, InitgPty, Identification, orderNumber)

                    ' The increment comes after InstrId has been written, so the first item gets
                    ' 0001 and the next gets 0002.
                    orderNumber += 1

                    'per bank transfer
                    AddSymbols(xml, InitgPty, item.VariableSymbol, item.SpecificSymbol, item.ConstantSymbol, item.PayersReference)

                    InitgPty = xml.Document.CreateElement("Amt")
                    CdtTrfTxInf.AppendChild(InitgPty)

                    'per bank transfer
                    attributes = New Dictionary(Of String, Object)
                    attributes("Ccy") = paymentOrder.CurrencyCode
                    ' The amount is rounded down to two places and given the order's currency code
                    ' in the Ccy attribute. For example, 12.349 is written as "12.34".
                    xml.AppendChild("InstdAmt", item.Amount.RoundEx(2, DecimalExtensions.eRoundType.RoundDown).ToString("0.00", CultureInfo.InvariantCulture).Left(21), InitgPty, attributes)

                    AddRecipientBIC(xml, CdtTrfTxInf, item.BIC)

                    'per bank transfer
                    InitgPty = xml.Document.CreateElement("Cdtr")
                    CdtTrfTxInf.AppendChild(InitgPty)

                    ' Same normalisation as the debtor name, but cut to the limit chosen by
                    ' variant above.
                    xml.AppendChild("Nm", item.BeneficiaryName.RemoveDiacritics.RemoveTheseChars(FORBIDEN_SEPA_NAME_ELEMENT_CHARS).Left(maxBeneficiaryName), InitgPty, Nothing)

                    ' prepracovane pre pridanie adresy pre tuzemske transakcie pri banke Komercni banka
                    If Not (String.IsNullOrEmpty(item.BeneficiaryAddress.StreetAndNr.Trim()) AndAlso String.IsNullOrEmpty(item.BeneficiaryAddress.PostCodeAndCity.Trim())) OrElse
                       (Not String.IsNullOrEmpty(item.AccountNr.Trim()) AndAlso ExportVariant = eEbankingExportVariant.KomercniBanka_SEPA) Then
                        ' A creditor address is written when the street line or the post code and
                        ' city line is non-blank. For KomercniBanka_SEPA it is also written when
                        ' only the account number is present, so AddAddress can take the country
                        ' from that IBAN.
                        AddAddress(xml, InitgPty, item.BeneficiaryAddress, item.BeneficiaryStateCode, item.AccountNr)
                    End If

                    Purp = xml.Document.CreateElement("CdtrAcct")
                    CdtTrfTxInf.AppendChild(Purp)
                    Id = xml.Document.CreateElement("Id")
                    Purp.AppendChild(Id)
                    xml.AppendChild("IBAN", item.AccountNr.Left(34).Trim.ToUpper, Id, Nothing)

                    AddInstrForDbtrAgt(xml, CdtTrfTxInf)

                    ' Line breaks become spaces so the unstructured remittance stays on one line. It is
                    ' cut to the 140 characters that Ustrd allows.
                    Dim s As String = item.RemittanceInformation.Trim.RemoveNewLine(" "c)

                    ' TatraBanka_SEPA always gets an RmtInf element. When the text is empty, Ustrd
                    ' holds a single space. Other variants leave RmtInf out when the text is
                    ' empty.
                    If Not String.IsNullOrEmpty(s) OrElse ExportVariant = eEbankingExportVariant.TatraBanka_SEPA Then
                        Purp = xml.Document.CreateElement("RmtInf")
                        CdtTrfTxInf.AppendChild(Purp)
                        xml.AppendChild("Ustrd", If(Not String.IsNullOrEmpty(s), s, " ").RemoveDiacritics.Left(140), Purp, Nothing)
                    End If

                End If

            Next

        End Sub

        ''' <summary>
        ''' Returns the message identification. For the state treasury it is "DN-AP-V1-", up to 15
        ''' characters of the client id, "-yyMMdd-001", at most 35 characters in all. Otherwise it
        ''' is up to 16 uppercased characters of the firm name followed by "/yyMMdd/HHmmss", at most
        ''' 30 characters. The time comes from the local clock.
        ''' </summary>
        Private Function CreateIdentification(firmName As String, idKlienta As String) As String

            Dim createDate As DateTime = DateTime.Now
            If ExportVariant = eEbankingExportVariant.StatnaPokladnica_SEPA Then
                'DN-AP-V1-<ID klienta>-YYMMDD-001
                '      Identifikačné číslo spoločnosti z adresára SPSR. 

                Return String.Format("DN-AP-V1-{0}-{1}-001", idKlienta.Left(15), createDate.ToString("yyMMdd"))
            Else
                firmName = firmName.RemoveForbidenChars(Nothing)

                If firmName.Length() > 16 Then
                    firmName = firmName.Substring(0, 16)
                End If

                ' Diacritics are removed after uppercasing. The 16-character name cut plus the
                ' 14-character date part leaves room for the suffixes added later, for example
                ' "S0001" (5 characters) for ING batch ids or "/0001" for InstrId, within 35.
                Return String.Format("{0}/{1}", firmName.ToUpper(), String.Format("{0}/{1}", createDate.ToString("yyMMdd"), createDate.ToString("HHmmss"))).RemoveDiacritics
            End If

        End Function

        ''' <summary>
        ''' Always appends DbtrAgt with FinInstnId under the batch. When the order has a BIC, it is
        ''' written without whitespace. Otherwise a fixed BIC or a placeholder is written for the
        ''' variants listed, and the element stays empty for the rest.
        ''' </summary>
        Private Sub AddPayerBIC(xml As XMLHelper, parent As Xml.XmlNode, payerBIC As String)

            Dim dbtrAgt, FinInstnId As Xml.XmlNode
            Dim nodeValue As String = ""
            Dim tagName As String

            If parent Is Nothing OrElse xml Is Nothing Then
                Exit Sub
            End If

            dbtrAgt = xml.Document.CreateElement("DbtrAgt")
            parent.AppendChild(dbtrAgt)

            FinInstnId = xml.Document.CreateElement("FinInstnId")
            dbtrAgt.AppendChild(FinInstnId)
            tagName = If(Me.ExportVariant = eEbankingExportVariant.PrimaBanka_SEPA, "BICFI", "BIC")

            If Not String.IsNullOrEmpty(payerBIC) Then
                payerBIC = payerBIC.RemoveWhiteSpaces
                If Me.ExportVariant = eEbankingExportVariant.Fio_SEPA Then
                    'pre Fio banku sa krátky BIC dopĺňa na 11 znakov
                    If payerBIC.Length < 11 Then
                        ' Padding with eleven X characters and then cutting to 11 fills a short
                        ' code exactly. For example, an 8-character BIC becomes those 8 characters
                        ' plus "XXX".
                        nodeValue = payerBIC & "XXXXXXXXXXX"
                    Else
                        nodeValue = payerBIC
                    End If
                Else
                    nodeValue = payerBIC
                End If
                ' The cut to 11 characters is applied in every case, because a BIC has at most 11
                ' characters.
                xml.AppendChild(tagName, nodeValue.Left(11), FinInstnId, Nothing)
            Else

                'Ak nemáme bic, skúsime ho napevno vložiť podľa variantu exportu
                Select Case Me.ExportVariant
                    ' These values are used only when the order has no BIC. CitibankEurope_SEPA
                    ' gets the NOTPROVIDED placeholder, and the other listed variants get a fixed
                    ' code.
                    Case eEbankingExportVariant.CitibankEurope_SEPA
                        nodeValue = "NOTPROVIDED"
                    Case eEbankingExportVariant.SLSP_SEPA
                        nodeValue = "GIBASKBX"
                    Case eEbankingExportVariant.UnicreditBank_SEPA
                        nodeValue = "UNCRSKBX"
                    Case eEbankingExportVariant.CSOB_SEPA
                        nodeValue = "CEKOSKBX"
                    Case eEbankingExportVariant.VUB_SEPA
                        nodeValue = "SUBASKBX"
                    Case eEbankingExportVariant.TatraBanka_SEPA
                        nodeValue = "TATRSKBX"
                    Case eEbankingExportVariant.Sberbank_SEPA
                        nodeValue = "LUBASKBX"
                    Case eEbankingExportVariant.StatnaPokladnica_SEPA
                        nodeValue = "SPSRSKBA"
                    ' These variants, and any variant not listed, leave nodeValue empty, so no BIC
                    ' element is added and FinInstnId stays empty.
                    Case eEbankingExportVariant.INGBank_SEPA
                    Case eEbankingExportVariant.KomercniBanka_SEPA
                    Case eEbankingExportVariant.OTPBanka_SEPA
                    Case eEbankingExportVariant.PostovaBanka_SEPA
                End Select

                If Not String.IsNullOrEmpty(nodeValue) Then
                    xml.AppendChild(tagName, nodeValue, FinInstnId, Nothing)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Adds the creditor agent for one transaction, with the same whitespace removal, Fio
        ''' padding and 11-character cut as the payer BIC. Sberbank_SEPA gets no CdtrAgt element at
        ''' all.
        ''' </summary>
        Private Sub AddRecipientBIC(xml As XMLHelper, parent As Xml.XmlNode, recipientBIC As String)

            If Me.ExportVariant = eEbankingExportVariant.Sberbank_SEPA Then
                Exit Sub
            End If

            If parent Is Nothing OrElse xml Is Nothing Then
                Exit Sub
            End If

            Dim cdtrAgt As Xml.XmlNode
            Dim FinInstnId As Xml.XmlNode
            Dim tagName As String

            cdtrAgt = xml.Document.CreateElement("CdtrAgt")
            parent.AppendChild(cdtrAgt)

            FinInstnId = xml.Document.CreateElement("FinInstnId")
            cdtrAgt.AppendChild(FinInstnId)

            tagName = If(Me.ExportVariant = eEbankingExportVariant.PrimaBanka_SEPA, "BICFI", "BIC")
            If Not String.IsNullOrEmpty(recipientBIC) Then

                recipientBIC = recipientBIC.RemoveWhiteSpaces()

                'pre Fio banku sa krátky BIC dopĺňa na 11 znakov
                If Me.ExportVariant = eEbankingExportVariant.Fio_SEPA Then
                    If recipientBIC.Length < 11 Then recipientBIC = recipientBIC & "XXXXXXXXXXX"
                End If

                xml.AppendChild(tagName, recipientBIC.Left(11), FinInstnId, Nothing)
            Else
                Select Case Me.ExportVariant
                    Case eEbankingExportVariant.CitibankEurope_SEPA
                        xml.AppendChild(tagName, "NOTPROVIDED", FinInstnId, Nothing)
                    ' Without a recipient BIC, these two variants identify the agent through
                    ' Othr/Id = NOTPROVIDED instead of a BIC element. Other variants, apart from
                    ' CitibankEurope_SEPA, leave FinInstnId empty.
                    Case eEbankingExportVariant.SLSP_SEPA, eEbankingExportVariant.VUB_SEPA
                        Dim Othr As Xml.XmlNode = xml.Document.CreateElement("Othr")
                        FinInstnId.AppendChild(Othr)
                        xml.AppendChild("Id", "NOTPROVIDED", Othr, Nothing)
                End Select
            End If

        End Sub

        ''' <summary>
        ''' Appends PstlAdr in one of two layouts. The listed variants get Ctry followed by up to
        ''' two free AdrLine elements. All other variants get the structured street, building
        ''' number, post code, town and Ctry fields. The country comes from stateCode, or else from
        ''' the first two characters of the IBAN, which in an IBAN are the country code.
        ''' </summary>
        Private Sub AddAddress(xml As XMLHelper, parent As Xml.XmlNode, postalAddress As Address, stateCode As String, IBAN As String)

            Const MAX_ADDRESS_LINE_CHARS As Integer = 70
            ' CSOB_SEPA limits each address line to 35 characters instead of 70.
            Const MAX_CSOB_ADDRESS_LINE_CHARS As Integer = 35
            Dim PstlAdr As Xml.XmlNode = Nothing
            Dim maxChars As Integer

            If parent Is Nothing OrElse xml Is Nothing Then
                Exit Sub
            End If

            PstlAdr = xml.Document.CreateElement("PstlAdr")
            parent.AppendChild(PstlAdr)

            Select Case Me.ExportVariant
                Case eEbankingExportVariant.TatraBanka_SEPA,
                        eEbankingExportVariant.CSOB_SEPA,
                        eEbankingExportVariant.Sberbank_SEPA,
                        eEbankingExportVariant.UnicreditBank_SEPA,
                        eEbankingExportVariant.VUB_SEPA,
                        eEbankingExportVariant.PrimaBanka_SEPA,
                        eEbankingExportVariant.CommerzBank_SEPA,
                        eEbankingExportVariant.Fio_SEPA,
                        eEbankingExportVariant.Oberbank_SEPA,
                        eEbankingExportVariant.StatnaPokladnica_SEPA

                    If Not String.IsNullOrEmpty(stateCode) Then
                        xml.AppendChild("Ctry", stateCode.Trim().Left(2), PstlAdr, Nothing)
                    ElseIf Not String.IsNullOrEmpty(IBAN) AndAlso Me.ExportVariant <> eEbankingExportVariant.TatraBanka_SEPA Then
                        ' Callers pass an empty IBAN for the initiating party and the debtor, so
                        ' this fallback applies only to creditor addresses. TatraBanka_SEPA never
                        ' takes the country from the IBAN.
                        xml.AppendChild("Ctry", IBAN.Left(2).ToUpper(), PstlAdr, Nothing)
                    End If

                    maxChars = MAX_ADDRESS_LINE_CHARS
                    If Me.ExportVariant = eEbankingExportVariant.CSOB_SEPA Then maxChars = MAX_CSOB_ADDRESS_LINE_CHARS
                    'Export address zapísaný ako ádresný riadok
                    If Not String.IsNullOrEmpty(postalAddress.StreetAndNr) Then
                        xml.AppendChild("AdrLine", postalAddress.StreetAndNr.RemoveDiacritics.Left(maxChars), PstlAdr, Nothing)
                    End If
                    If Not String.IsNullOrEmpty(postalAddress.PostCodeAndCity) Then
                        xml.AppendChild("AdrLine", postalAddress.PostCodeAndCity.RemoveDiacritics.Left(maxChars), PstlAdr, Nothing)
                    End If

                ' In this layout Ctry comes last, after the town, and each field has its own
                ' length limit.
                Case Else
                    'Export address zapísaný poľa atribútov
                    If Not String.IsNullOrEmpty(postalAddress.Street) Then _
                        xml.AppendChild("StrtNm", postalAddress.Street.RemoveDiacritics.Left(70), PstlAdr, Nothing)
                    If Not String.IsNullOrEmpty(postalAddress.StreetNr) Then _
                        xml.AppendChild("BldgNb", postalAddress.StreetNr.RemoveDiacritics.Left(16), PstlAdr, Nothing)
                    If Not String.IsNullOrEmpty(postalAddress.PostCode) Then _
                        xml.AppendChild("PstCd", postalAddress.PostCode.RemoveDiacritics.Left(16), PstlAdr, Nothing)
                    If Not String.IsNullOrEmpty(postalAddress.City) Then _
                        xml.AppendChild("TwnNm", postalAddress.City.RemoveDiacritics.Left(35), PstlAdr, Nothing)

                    If Not String.IsNullOrEmpty(stateCode) Then
                        xml.AppendChild("Ctry", stateCode.Trim().Left(2), PstlAdr, Nothing)
                    ElseIf Not String.IsNullOrEmpty(IBAN) Then
                        xml.AppendChild("Ctry", IBAN.Left(2).ToUpper(), PstlAdr, Nothing)
                    End If

            End Select

        End Sub

        ''' <summary>
        ''' Builds EndToEndId for one transaction. A payer reference, when present, is used as is.
        ''' Otherwise the id is made from the symbols, each written with a missing value shown as 0.
        ''' </summary>
        Private Sub AddSymbols(xml As XMLHelper, parent As Xml.XmlNode, vs As String, ss As String, ks As String, referencia As String)

            Dim endtoendid As String = String.Empty
            If parent Is Nothing OrElse xml Is Nothing Then
                Exit Sub
            End If

            'referenčné číslo platiteľa
            If Not String.IsNullOrEmpty(referencia) Then
                ' The reference takes priority even when symbols are also present.
                endtoendid = referencia.Trim.Left(35)
            Else
                'ak nie je referencia, skladá sa zo symbolov
                If String.IsNullOrEmpty(vs) AndAlso String.IsNullOrEmpty(ks) AndAlso String.IsNullOrEmpty(ss) AndAlso Me.ExportVariant = eEbankingExportVariant.StatnaPokladnica_SEPA Then
                    ' Only the state treasury uses NOTPROVIDED when all three symbols are empty.
                    ' Other variants still produce "/VS0/SS0/KS0".
                    endtoendid = "NOTPROVIDED"
                Else
                    If Not String.IsNullOrEmpty(vs) Then
                        ' The id starts out empty, so it begins with a slash. For example, vs
                        ' "123", no ss and ks "0308" give "/VS123/SS0/KS0308".
                        endtoendid = String.Format("{0}/VS{1}", endtoendid, vs.Trim())
                    Else
                        endtoendid = String.Format("{0}/VS0", endtoendid)
                    End If

                    If Not String.IsNullOrEmpty(ss) Then
                        endtoendid = String.Format("{0}/SS{1}", endtoendid, ss.Trim())
                    Else
                        endtoendid = String.Format("{0}/SS0", endtoendid)
                    End If

                    If Not String.IsNullOrEmpty(ks) Then
                        endtoendid = String.Format("{0}/KS{1}", endtoendid, ks.Trim)
                    Else
                        If Me.ExportVariant = eEbankingExportVariant.PrivatBanka_SEPA Then
                            ' PrivatBanka_SEPA leaves the constant symbol value blank, for example
                            ' "/VS123/SS0/KS", instead of writing KS0.
                            endtoendid = String.Format("{0}/KS", endtoendid)
                        Else
                            endtoendid = String.Format("{0}/KS0", endtoendid)
                        End If
                    End If

                End If
            End If

            ' Diacritics are removed and the id is cut to 35 characters, whichever way it was
            ' built.
            xml.AppendChild("EndToEndId", endtoendid.RemoveDiacritics.Left(35), parent, Nothing)

        End Sub

        ''' <summary>
        ''' Appends Id/OrgId/Othr with the given id under the parent. The SPSR issuer is added
        ''' unless addSPSR is False, as in the individual client number case.
        ''' </summary>
        Private Sub AddOtherIdentification(xml As XMLHelper, parent As Xml.XmlNode, idKlienta As String, Optional ByVal addSPSR As Boolean = True)

            Dim Id As Xml.XmlNode
            Dim OrgId As Xml.XmlNode
            Dim Othr As Xml.XmlNode

            If parent Is Nothing OrElse xml Is Nothing Then
                Exit Sub
            End If

            Id = xml.Document.CreateElement("Id")
            parent.AppendChild(Id)

            OrgId = xml.Document.CreateElement("OrgId")
            Id.AppendChild(OrgId)

            Othr = xml.Document.CreateElement("Othr")
            OrgId.AppendChild(Othr)

            xml.AppendChild("Id", idKlienta, Othr, Nothing)
            If addSPSR Then xml.AppendChild("Issr", "SPSR", Othr, Nothing)

        End Sub

        Private Sub AddTransferIdentification(xml As XMLHelper, parent As Xml.XmlNode, identification As String, maturityDateOffset As Integer, orderNumber As Integer)

            If parent Is Nothing OrElse xml Is Nothing Then
                Exit Sub
            End If

            If Me.ExportVariant = eEbankingExportVariant.INGBank_SEPA Then
                ' ING writes one batch per item, numbered by the item's order number. For example,
                ' the third item gives the identification followed by "S0003".
                xml.AppendChild("PmtInfId", String.Format("{0}S{1}", identification, orderNumber.ToString("0000")).Left(35), parent, Nothing)
            ElseIf Me.ExportVariant = eEbankingExportVariant.StatnaPokladnica_SEPA Then
                ' The state treasury batch id ignores the message identification, for example
                ' "N-0001".
                xml.AppendChild("PmtInfId", String.Format("N-{0}", orderNumber.ToString("0000")).Left(35), parent, Nothing)
            Else
                ' The batch id carries the date offset as two digits, e.g. offset 2 gives
                ' "...S02". Each offset has one batch, so the id is unique.
                xml.AppendChild("PmtInfId", String.Format("{0}S{1}", identification, maturityDateOffset.ToString("00")).Left(35), parent, Nothing)
            End If

        End Sub

        ''' <summary>
        ''' Writes BtchBookg for every variant except the state treasury: true for Oberbank_SEPA or
        ''' when either customer flag is set, and false otherwise.
        ''' </summary>
        Private Sub AddBtchBookg(xml As XMLHelper, parent As Xml.XmlNode)

            'Pridanie pre kontrolu typu exportu 'Štátna pokladnica' (5.3.2018)
            If Me.ExportVariant = eEbankingExportVariant.StatnaPokladnica_SEPA Then
                Exit Sub
            End If

            If ExportVariant = eEbankingExportVariant.Oberbank_SEPA Then
                xml.AppendChild("BtchBookg", "true", parent, Nothing)
            Else
                If _indAdjustment_ZenreNex OrElse _
                        _indAdjustment_EVROREN_CONSULTING Then

                    xml.AppendChild("BtchBookg", "true", parent, Nothing)
                Else
                    'dokumentácia Dekretu pri importe SEPA XML požaduje túto položku vždy uviesť,
                    'nestačí ju teda len ako "True" neuvádzať
                    xml.AppendChild("BtchBookg", "false", parent, Nothing)
                End If
            End If

        End Sub

        ''' <summary>
        ''' InstrId is the order number alone for the state treasury, for example "0001", and
        ''' otherwise the identification plus "/0001", cut to 35 characters.
        ''' </summary>
        Private Sub AddPaymentItemIdentification(xml As XMLHelper, parent As Xml.XmlNode, identification As String, orderNumber As Integer)

            'Pridanie pre kontrolu typu exportu 'Štátna pokladnica' (5.3.2018)
            If Me.ExportVariant = eEbankingExportVariant.StatnaPokladnica_SEPA Then
                xml.AppendChild("InstrId", orderNumber.ToString("0000"), parent, Nothing)
            Else
                xml.AppendChild("InstrId", String.Format("{0}/{1}", identification, orderNumber.ToString("0000")).Left(35), parent, Nothing)
            End If

        End Sub

        ''' <summary>
        ''' Writes InstrForDbtrAgt only for the flagged customers, with a different text for each.
        ''' When neither flag is set, no element is added.
        ''' </summary>
        Private Sub AddInstrForDbtrAgt(xml As XMLHelper, parent As Xml.XmlNode)

            If _indAdjustment_ZenreNex Then
                xml.AppendChild("InstrForDbtrAgt", "/CONFIDENTIAL/Y", parent, Nothing)
            ElseIf _indAdjustment_EVROREN_CONSULTING Then
                xml.AppendChild("InstrForDbtrAgt", "/CONFIDENTIAL/", parent, Nothing)
            End If

        End Sub

        ''' <summary>
        ''' Adds the SALA category purpose under the given parent only for the second flagged
        ''' customer.
        ''' </summary>
        Private Sub AddSalaryPurpose(xml As XMLHelper, parent As Xml.XmlNode, purposeElementName As String)

            Dim purpose As Xml.XmlNode

            If _indAdjustment_EVROREN_CONSULTING Then
                purpose = xml.Document.CreateElement(purposeElementName)
                parent.AppendChild(purpose)
                xml.AppendChild("Cd", "SALA", purpose, Nothing)
            End If

        End Sub

        ''' <summary>
        ''' Each flag is True only for the Olymp application with CitibankEurope_SEPA and an exact
        ''' customer number match. Because the two numbers differ, at most one flag is True after a
        ''' call.
        ''' </summary>
        Private Sub SetIndividualAdjustments(applicationType As eApplication, bankVariant As eEbankingExportVariant, customerNumber As String)

            'Individuálne úpravy
            If applicationType = eApplication.Olymp Then
                _indAdjustment_ZenreNex = (bankVariant = eEbankingExportVariant.CitibankEurope_SEPA AndAlso customerNumber = ZENRENEX_CUSTOMER_NUMBER)
                _indAdjustment_EVROREN_CONSULTING = (bankVariant = eEbankingExportVariant.CitibankEurope_SEPA AndAlso customerNumber = EVROREN_CONSULTING_CUSTOMER_NUMBER)
            End If

        End Sub

#End Region

    End Class

End Namespace
