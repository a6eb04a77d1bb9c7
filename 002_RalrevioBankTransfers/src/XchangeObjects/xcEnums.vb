' Holds the enumerations shared by the exchange objects: the application, bank, export format and
' PDF template in use, plus error and event codes for ILogger, signing modes and statement
' movement kinds. Many members carry attributes instead of living in side tables. Description
' holds display text, mostly Slovak user messages. EBankingExportBankType and PdfExportVariant
' hold a caption and a bank code. EBankingExportVariant ties each export choice to its bank,
' caption, file extension and exporter Type. Some enums fix their numbers explicitly and others
' number implicitly from 0, so a new member's position can change stored values.
Option Explicit On

Imports System.ComponentModel
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.Attributes

Namespace XchangeObjects
    ''' <summary>
    ''' Values are fixed 0 to 4, so persisted numbers stay stable if members are reordered.
    ''' Description holds the display name, which differs from the member name for Alfa.
    ''' </summary>
    Public Enum eApplication

        <Description("ALFA plus")> Alfa = 0
        <Description("OLYMP")> Olymp = 1
        <Description("OMEGA")> Omega = 2
        <Description("ONIX")> Onix = 3
        <Description("iRALREVIO")> iRALREVIO = 4
    End Enum

    ''' <summary>
    ''' Numbered implicitly from 0 in declaration order, so inserting a member anywhere but the end
    ''' renumbers every later code. Members without Description carry no user text.
    ''' </summary>
    Public Enum eException
        UndefinedVariant
        PaymentOrdersListNothing
        PaymentOrdersListEmpty
        PaymentOrdersNoItems
        OutputPathEmpty
        InvalidFileName
        CouldntCreateFile
        CantDeleteFilledPagesPath
        UnsupportedExportVariant
        <Description("Prevodný príkaz nemá zadaný IBAN.")> PrincipalIBANEmpty
        MaturityDateEmpty
        <Description("Pripojenie na internet zlyhalo. Skontrolujte Vaše pripojenie na internet a skúste znova.")> InternetNotAvailable
        <Description("Pri inicializácii spojenia so SLSP uplynul povolený čas (timeout).")> SLSPCantCreateSession
        SLSPLoginDataNotSet
        <Description("Nesprávne zadané prihlasovacie údaje.")> SLSPLoginFailed
        <Description("Pri zisťovaní dostupných účtov uplynul povolený čas (timeout).")> SLSPCantGetAccountList
        <Description("Účet príkazcu nie je dostupný pre prihláseného užívateľa.")> SLSPPaymentAccountNotInBank
        <Description("Nepodarilo sa nastaviť aktívny účet.")> SLSPCantSetActiveAccount
        SLSPSigningTypeNotSet
        <Description("Nepodarilo sa inicializovať hromadnú platbu.")> SLSPInitializeBulkPayment
        <Description("Nepodarilo sa pridať platbu do zoznamu hromadnej platby.")> SLSPBulkPaymentAddItem
        <Description("Nastala chyba pri ziskavaní zoznamu platieb hromadného príkazu.")> SLSPBulkPaymentGetItemList
        <Description("Nastala chyba pri posielaní zoznamu platieb hromadného príkazu.")> SLSPBulkPaymentSendItemList
        ''' <summary>
        ''' This and the next member share identical text. Messages built from the description
        ''' cannot tell the bulk and simple cases apart, so logic must compare the member itself.
        ''' </summary>
        <Description("Nastala chyba pri získavaní certifikačných údajov.")> SLSPGetCertificationDataBulk
        <Description("Nastala chyba pri získavaní certifikačných údajov.")> SLSPGetCertificationDataSimple
        SLSPCertificationDataNotSet
        <Description("Nesprávne zadaný certifikačný kód.")> SLSPCertificatePayment
        <Description("Chyba pri vykonávaní zahraničnej platby.")> SLSPForeignPayment
        <Description("Chyba pri vykonávaní tuzemskej platby v cudzej mene.")> SLSPSimplePayment
        <Description("Chyba komunikácie pri importe bankového výpisu.")> SLSPImportBankStatements
        SLSPImportOptionsNotSet
        <Description("Chyba pri importe bankového výpisu SEPA XML.")> ImportXMLException
    End Enum

    ''' <summary>
    ''' Undefined is implicitly 0. The other values are explicit and leave gaps (1, 6, 7, 11, 12,
    ''' 14, 19, 21), so do not iterate by number. Each attribute holds a display name and a code
    ''' string; SlovenskaPosta's code is empty.
    ''' </summary>
    Public Enum eEbankingBankType
        Undefined

        ''' <summary>
        ''' VUB is 2 here but 3 in ePdfExportVariant, even though both attributes carry "0200". Map
        ''' between the two enums through the code string or by name, never by casting the number.
        ''' </summary>
        <EBankingExportBankType("Všeobecná úverová banka", "0200")> VUB = 2
        <EBankingExportBankType("Poštová banka", "6500")> PostovaBanka = 3
        <EBankingExportBankType("Slovenská sporiteľňa", "0900")> SLSP = 4
        <EBankingExportBankType("Tatra banka", "1100")> TatraBanka = 5
        <EBankingExportBankType("Sberbank", "3100")> Sberbank = 8
        <EBankingExportBankType("ČSOB", "7500")> CSOB = 9
        <EBankingExportBankType("OTP Banka", "5200")> OTP = 10
        <EBankingExportBankType("Citibank Europe", "8130")> CitibankEurope = 13
        <EBankingExportBankType("Komerční banka", "8100")> KomercniBanka = 15
        <EBankingExportBankType("ING Bank", "7300")> INGBank = 16
        <EBankingExportBankType("UniCredit Bank", "1111")> UniCreditBank = 17
        <EBankingExportBankType("Commerzbank", "8050")> CommerzBank = 18
        <EBankingExportBankType("Oberbank", "8370")> Oberbank = 20
        <EBankingExportBankType("Fio banka", "8330")> Fio = 22
        <EBankingExportBankType("Privatbanka", "8120")> PrivatBanka = 23
        <EBankingExportBankType("Prima banka", "5600")> PrimaBanka = 24
        <EBankingExportBankType("Štátna pokladnica", "8180")> StatnaPokladnica = 25
        <EBankingExportBankType("Slovenská pošta", "")> SlovenskaPosta = 26
    End Enum

    ''' <summary>
    ''' No explicit values, so numbering follows declaration order: Undefined = 0, TatraBanka_SEPA =
    ''' 1, SLSP_DATABANKING = 13, VUB_CDF = 26. New variants belong at the end to keep stored
    ''' numbers valid. Attribute arguments are bank, caption, file extension and the exporter Type.
    ''' One bank can have several variants; SLSP has three.
    ''' </summary>
    Public Enum eEbankingExportVariant
        Undefined
        <EBankingExportVariant(eEbankingBankType.TatraBanka, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> TatraBanka_SEPA
        <EBankingExportVariant(eEbankingBankType.CSOB, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> CSOB_SEPA
        <EBankingExportVariant(eEbankingBankType.INGBank, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> INGBank_SEPA
        <EBankingExportVariant(eEbankingBankType.KomercniBanka, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> KomercniBanka_SEPA
        <EBankingExportVariant(eEbankingBankType.OTP, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> OTPBanka_SEPA
        <EBankingExportVariant(eEbankingBankType.PostovaBanka, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> PostovaBanka_SEPA
        <EBankingExportVariant(eEbankingBankType.Sberbank, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> Sberbank_SEPA
        <EBankingExportVariant(eEbankingBankType.SLSP, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> SLSP_SEPA
        <EBankingExportVariant(eEbankingBankType.CitibankEurope, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> CitibankEurope_SEPA
        <EBankingExportVariant(eEbankingBankType.UniCreditBank, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> UnicreditBank_SEPA
        <EBankingExportVariant(eEbankingBankType.VUB, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> VUB_SEPA
        <EBankingExportVariant(eEbankingBankType.PrimaBanka, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> PrimaBanka_SEPA
        ''' <summary>
        ''' The only variant with an empty extension and a non-Exporters type. It produces no file,
        ''' so code that builds a file name from the extension must handle this case.
        ''' </summary>
        <EBankingExportVariant(eEbankingBankType.SLSP, "Databanking", "", GetType(SLSPDatabanking.SLSPDatabankingExporter))> SLSP_DATABANKING
        <EBankingExportVariant(eEbankingBankType.CommerzBank, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> CommerzBank_SEPA
        <EBankingExportVariant(eEbankingBankType.PrivatBanka, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> PrivatBanka_SEPA
        <EBankingExportVariant(eEbankingBankType.Fio, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> Fio_SEPA
        <EBankingExportVariant(eEbankingBankType.Oberbank, "SEPA XML", "xml", GetType(Exporters.SepaExporter))> Oberbank_SEPA
        ''' <summary>
        ''' Shares SepaExporter with the other SEPA variants; only the bank and caption differ.
        ''' </summary>
        <EBankingExportVariant(eEbankingBankType.StatnaPokladnica, "Organizácie VÚC (neklasifikované platby)", "xml", GetType(Exporters.SepaExporter))> StatnaPokladnica_SEPA

        <EBankingExportVariant(eEbankingBankType.TatraBanka, "Zahraničný (MultiCash)", "ska", GetType(Exporters.SkaExporter))> TatraBanka_SKA
        <EBankingExportVariant(eEbankingBankType.CSOB, "Zahraničný (MultiCash)", "ska", GetType(Exporters.SkaExporter))> CSOB_SKA
        <EBankingExportVariant(eEbankingBankType.SLSP, "Zahraničný (MultiCash)", "ska", GetType(Exporters.SkaExporter))> SLSP_SKA
        <EBankingExportVariant(eEbankingBankType.Sberbank, "Zahraničný (MultiCash)", "ska", GetType(Exporters.SkaExporter))> Sberbank_SKA
        <EBankingExportVariant(eEbankingBankType.UniCreditBank, "Zahraničný (MultiCash)", "ska", GetType(Exporters.SkaExporter))> UniCreditBank_SKA

        <EBankingExportVariant(eEbankingBankType.PrimaBanka, "Zahraničný (ABO)", "txt", GetType(Exporters.AboForeignExporter))> PrimaBanka_ABO
        <EBankingExportVariant(eEbankingBankType.SlovenskaPosta, "Poštové poukazy", "ppe", GetType(Exporters.PostPoukazyExporter))> SlovenskaPosta_Poukazy
        <EBankingExportVariant(eEbankingBankType.VUB, "Zahraničný (CDF)", "cdf", GetType(Exporters.CdfExporter))> VUB_CDF
    End Enum

    ''' <summary>
    ''' Undefined has an empty Description, so displaying it yields blank text instead of a label.
    ''' </summary>
    Public Enum eBankCharges
        <Description("")> Undefined
        <Description("BEN - poplatky znáša príjemca platby")> BEN
        <Description("SHA - poplatky znášajú príjemca aj príkazca")> SHA
        <Description("OUR - poplatky znáša príkazca platby")> OUR
    End Enum

    ''' <summary>
    ''' Explicit values with gaps: 2 and 13 to 48 are unused, and ZahranicnyPP is 49. Attributes
    ''' give caption, bank code, template file name and filler Type. Standardny and ZahranicnyPP
    ''' have an empty code because they belong to no single bank.
    ''' </summary>
    Public Enum ePdfExportVariant
        Undefined

        <PdfExportVariant("Štandardný prevodný príkaz", "", "Standardny.pdf", GetType(PdfFillers.Filler_Standardny))> Standardny = 1

        <PdfExportVariant("Všeobecná úverová banka", "0200", "VUB.pdf", GetType(PdfFillers.Filler_VUB))> VUB = 3
        <PdfExportVariant("Slovenská sporiteľňa", "0900", "SLSP.pdf", GetType(PdfFillers.Filler_SLSP))> SLSP = 4
        <PdfExportVariant("Tatra banka", "1100", "TatraBanka.pdf", GetType(PdfFillers.Filler_TatraBanka))> TatraBanka = 5
        <PdfExportVariant("UniCredit Bank", "1111", "UniCreditBank.pdf", GetType(PdfFillers.Filler_UniCreditBank))> UniCreditBank = 6
        <PdfExportVariant("Sberbank", "3100", "Sberbank.pdf", GetType(PdfFillers.Filler_Sberbank))> Sberbank = 7
        <PdfExportVariant("OTP Banka", "5200", "OTP.pdf", GetType(PdfFillers.Filler_OTP))> OTP = 8
        <PdfExportVariant("Prima banka", "5600", "PrimaBanka.pdf", GetType(PdfFillers.Filler_PrimaBanka))> PrimaBanka = 9
        <PdfExportVariant("Poštová banka", "6500", "PostovaBanka.pdf", GetType(PdfFillers.Filler_PostovaBanka))> PostovaBanka = 10
        <PdfExportVariant("ČSOB", "7500", "CSOB.pdf", GetType(PdfFillers.Filler_CSOB))> CSOB = 11
        <PdfExportVariant("Privatbanka", "8120", "PrivatBanka.pdf", GetType(PdfFillers.Filler_PrivatBanka))> PrivatBanka = 12

        <PdfExportVariant("Zahraničný prevodný príkaz - informatívny", "", "Zahranicny.pdf", GetType(PdfFillers.Filler_Zahranicny))> ZahranicnyPP = 49
    End Enum

    ''' <summary>
    ''' Flags enum: All = 3 = Credit Or Debet. Test with And, for example All And Credit = 1, which
    ''' is non-zero. No member is 0, so an unset value has no name.
    ''' </summary>
    <Flags>
    Public Enum eMovementsType
        Credit = 1
        Debet = 2
        All = 3
    End Enum

    ''' <summary>
    ''' Type of payment authentication mechanism.
    ''' </summary>
    Public Enum eVerificationType
        ''' <summary>
        ''' Payment is authenticated by EOK code checking.
        ''' </summary>
        EOKCode

        ''' <summary>
        ''' Payment is authenticated by password getting from SMS key.
        ''' </summary>
        Password
    End Enum

    ''' <summary>
    ''' Its member's Description supplies the text logged through the ILogger.LogEvents overload
    ''' that takes this enum.
    ''' </summary>
    Public Enum eEventType
        <Description("Niektorá z položiek prevodného príkazu nemá zadaný IBAN.")> BeneficiaryIBANEmpty
    End Enum

    ''' <summary>
    ''' Undefined is -1, so the default value 0 is PrepareForSigning. An uninitialized field of this
    ''' type means PrepareForSigning, not Undefined.
    ''' </summary>
    Public Enum ePaymentSigningType
        Undefined = -1
        PrepareForSigning = 0
        SignEOK = 1
        SignSMSKey = 2
    End Enum

    ''' <summary>
    ''' None is 0, so an unassigned value reads as None.
    ''' </summary>
    Public Enum eBSPaymentTypes
        None
        IncomingInvoicePayment
        SendInvoicePayment
        CardPayment
        BankFee
        CreditInterest
    End Enum

    ''' <summary>
    ''' Debit is 0 here, while Debet is 2 in the flags enum eMovementsType. Casting between the two
    ''' gives wrong results; convert by name or with explicit mapping.
    ''' </summary>
    Public Enum eBSMovementType
        Debit
        Credit
    End Enum

End Namespace
