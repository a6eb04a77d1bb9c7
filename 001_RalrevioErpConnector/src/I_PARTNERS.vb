''' <summary>
''' Contract for a partner record, the type IPartnersConnector.GetEmptyPartner returns and
''' SavePartners accepts in batches. It inherits IOrmD field tracking by name and the external
''' identifier string. It carries registration, VAT, credit and analytic data, flat address fields,
''' and read-only lists of addresses, bank accounts and contacts. Flat address fields come
''' unprefixed, Pa or Da, the same split as Partner_, Partner_Pa_ and Partner_Da_ on I_DOCUMENTS.
''' </summary>
Public Interface I_PARTNERS
    Inherits IOrmD
    Inherits IExternalIdentifier

    Property Name As String
    Property Description As String
    Property Ns_Number As String
    Property Vat_Payer As Integer
    Property Reg As String
    Property Tax As String
    Property Flag As Integer
    ''' <summary>
    ''' Vat_No_State and Vat_No_Num sit beside the whole Vat_No below, as on I_DOCUMENTS; they are
    ''' independent members, so nothing here keeps them in step.
    ''' </summary>
    Property Vat_No_State As String
    Property Vat_No_Num As String
    Property Maturity_Sendedinvoices As Integer
    Property Maturity_Receivedinvoices As Integer
    Property Date_Changed As Date
    Property Center As String
    Property Department As String
    Property Transport_Type As String
    Property Payment_Type As String
    Property Guid_Ext As String
    Property Credit_Settings As ePartnerCreditSettings
    Property Credit_Value As Decimal
    Property Credit_Unpayer As Integer
    Property Ia_Name_1 As String
    Property Ia_Name_2 As String
    Property Ia_Name_3 As String
    Property Ia_Name_4 As String
    Property Ia_Name_5 As String
    Property Ia_Name_6 As String
    Property Partner_Ean As String
    Property Partner_Type As eDocPartnerType
    Property Vat_No As String
    Property PostCode As String
    Property Street As String
    Property StreetNo As String
    Property City As String
    Property BillingPlaceEan As String
    Property State As String
    Property PaPostCode As String
    Property PaStreet As String
    Property PaStreetNo As String
    Property PaCity As String
    Property PaState As String
    Property PaName As String
    Property DaPostCode As String
    Property DaStreet As String
    Property DaStreetNo As String
    Property DaCity As String
    Property DaState As String
    Property DaName As String
    Property DaDeliveryPlaceEan As String
    ''' <summary>
    ''' The three Importing flags are nullable, so each can be unset as well as True or False, while
    ''' the Can* functions below return a plain Boolean.
    ''' </summary>
    Property ImportingFirmAddress As Boolean?
    Property ImportingDeliveryAddress As Boolean?
    Property ImportingPostcardAddress As Boolean?
    Function CanImportFirmAddress() As Boolean
    Function CanImportDeliveryAddress() As Boolean
    Function CanImportPostcardAddress() As Boolean
    Property ContactFirstName As String
    Property ContactSurname As String
    Property ContactTelephoneNumber As String
    Property ContactEmail As String
    Property AccountName As String
    Property Iban As String
    Property Swift As String
    Property AccountNumber As String
    Property BankCode As String
    Property AccountCurr As String
    Property VariableSymbol As String
    Property ConstantSymbol As String
    Property SpecificSymbol As String
    Property Ia_Code_1 As String
    Property Ia_Code_2 As String
    Property Ia_Code_3 As String
    Property Ia_Code_4 As String
    Property Ia_Code_5 As String
    Property Ia_Code_6 As String
    ''' <summary>
    ''' Addresses, BankAccounts and Contacts are read-only references: callers can add to or change
    ''' the lists but cannot replace them.
    ''' </summary>
    ReadOnly Property Addresses As List(Of I_PARTNERS_ADDRESSES)
    ReadOnly Property BankAccounts As List(Of I_PARTNERS_BANKACCOUNTS)
    ReadOnly Property Contacts As List(Of I_PARTNERS_CONTACTS)
    ''' <summary>
    ''' PartnerId is a separate Int64 from IOrmD.IdRecord and reads 0 until set.
    ''' </summary>
    Property PartnerId As Int64

End Interface
