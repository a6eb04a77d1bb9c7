<Serializable>
Partial Public Class D_PARTNERS
    Inherits OrmD_ExternaIdentifier
    Implements I_PARTNERS
    ''' <summary>
    ''' The three lists are created with the object and never reassigned in this class. Callers
    ''' change them in place through the read-only properties. Because the class is Serializable,
    ''' the lists and every item in them are serialized with it, so each concrete item type must be
    ''' serializable too.
    ''' </summary>
    Private _Addresses As New List(Of I_PARTNERS_ADDRESSES)
    ''' <summary>
    ''' Holds bank-account entries typed by the I_PARTNERS_BANKACCOUNTS interface, so any
    ''' implementation of it can be added. BankAccounts returns this same instance, and nothing here
    ''' links its entries to single-account fields such as Iban further down.
    ''' </summary>
    Private _BankAccounts As New List(Of I_PARTNERS_BANKACCOUNTS)
    ''' <summary>
    ''' Holds contact entries by interface type, and Contacts returns this instance. This class only
    ''' creates the list, so its count and order are whatever callers leave in it.
    ''' </summary>
    Private _Contacts As New List(Of I_PARTNERS_CONTACTS)
    ''' <summary>
    ''' Neither constructor sets this field, so it starts at 0 and stays 0 until the PartnerId
    ''' setter runs. A stored 0 therefore cannot be told apart from an id that was never assigned.
    ''' </summary>
    Private _PartnerId As Long
    ''' <summary>
    ''' This is the backing value for Partner_Type and the only enum-typed cached field. The other
    ''' enum in this class, Credit_Settings, has no cached field and is read from the field store.
    ''' </summary>
    Private paPartnerType As eDocPartnerType
    ''' <summary>
    ''' This is the backing value for Vat_No. It is unrelated in code to Vat_No_State and
    ''' Vat_No_Num, which read and write the store directly, so setting Vat_No neither splits the
    ''' number into those two nor fills them.
    ''' </summary>
    Private paVatNo As String
    ''' <summary>
    ''' This field and the four after it back the main address. CanImportFirmAddress checks those
    ''' five values, through their properties, when ImportingFirmAddress has no value.
    ''' </summary>
    Private prPostCode As String
    Private prStreet As String
    Private prStreetNo As String
    Private prCity As String
    Private prState As String
    ''' <summary>
    ''' This is the backing value for BillingPlaceEan. CanImportFirmAddress does not look at it, so
    ''' an EAN on its own does not make the firm address importable.
    ''' </summary>
    Private prBillingPlaceEan As String
    ''' <summary>
    ''' This field and the five after it back the Pa group. When ImportingPostcardAddress has no
    ''' value, CanImportPostcardAddress checks all six, PaName included.
    ''' </summary>
    Private paPaPostCode As String
    Private paPaStreet As String
    Private paPaStreetNo As String
    Private paPaCity As String
    Private paPaState As String
    Private paPaName As String
    ''' <summary>
    ''' This field and the five after it back the Da values that CanImportDeliveryAddress checks.
    ''' prDaDeliveryPlaceEan, declared after them, is written with the Da group but is not one of
    ''' those inputs.
    ''' </summary>
    Private paDaPostCode As String
    Private paDaStreet As String
    Private paDaStreetNo As String
    Private paDaCity As String
    Private paDaState As String
    Private paDaName As String
    ''' <summary>
    ''' This is the backing value for DaDeliveryPlaceEan. If the Da group holds only this value and
    ''' ImportingDeliveryAddress is Nothing, CanImportDeliveryAddress returns False.
    ''' </summary>
    Private prDaDeliveryPlaceEan As String
    ''' <summary>
    ''' The field is nullable so that Nothing can mean no explicit choice was made, and the matching
    ''' CanImport method then decides from the address content. A new instance starts with Nothing
    ''' in all three flags.
    ''' </summary>
    Private paImportingFirmAddress As Boolean?
    Private paImportingDeliveryAddress As Boolean?
    Private paImportingPostcardAddress As Boolean?
    ''' <summary>
    ''' This field and the three after it back the single contact values. Each one is set on its
    ''' own, and none is checked for format.
    ''' </summary>
    Private paContactFirstName As String
    Private paContactSurname As String
    Private paContactTelephoneNumber As String
    Private paContactEmail As String
    ''' <summary>
    ''' This field and the five after it back the single bank-account values. AccountCurr is a plain
    ''' string, so no currency list is checked here.
    ''' </summary>
    Private paAccountName As String
    Private paIban As String
    Private paSwift As String
    Private paAccountNumber As String
    Private paBankCode As String
    Private paAccountCurr As String
    ''' <summary>
    ''' The three symbol fields are cached as strings and written to the store under their own
    ''' literal column names.
    ''' </summary>
    Private paVariableSymbol As String
    Private paConstantSymbol As String
    Private paSpecificSymbol As String

    ''' <summary>
    ''' This is a separate value from DataTableName and differs from it in letter case. Do not swap
    ''' one for the other where string comparison is case-sensitive.
    ''' </summary>
    Public Shared ReadOnly Property UnitName As String
        Get
            ' The literal is returned on each call and is not built from DataTableName, so
            ' changing one leaves the other as it was.
            Return "Partners"
        End Get
    End Property

    ''' <summary>
    ''' This value is passed as the table argument to every GetFieldValue and SetFieldValue call in
    ''' this class. It must match the "PARTNERS." prefix used in ColumnNames.
    ''' </summary>
    Public Shared ReadOnly Property DataTableName As String
        Get
            ' The property is Shared, so it can be read without an instance. GetDataTableName
            ' below gives the instance view of the same value.
            Return "PARTNERS"
        End Get
    End Property

    ''' <summary>
    ''' The override returns the shared DataTableName. Code holding a base-class reference therefore
    ''' sees the same table that the shared member and the field-store calls in this class use.
    ''' </summary>
    Public Overrides ReadOnly Property GetDataTableName As String
        Get
            ' The override reads the shared property on each call instead of caching it in a
            ' field, so no per-instance copy can drift from the shared value.
            Return DataTableName
        End Get
    End Property

    ''' <summary>
    ''' The parameterless constructor relies on the base to initialise identifiers. The three lists
    ''' are still created by their field initializers.
    ''' </summary>
    Public Sub New()
        ' In Visual Basic, field initializers run after the base constructor call returns. Any
        ' code that the base constructor runs and that reaches the three lists through this object
        ' therefore still sees Nothing.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Both ids are forwarded to the base unchanged. No check is made here that they are nonzero or
    ''' related to each other.
    ''' </summary>
    Public Sub New(ByVal recordId As Long, ByVal recordIdMaster As Long)
        ' The same order holds here. The base constructor receives the two ids first, and only
        ' then are the three lists created by their initializers.
        MyBase.New(recordId, recordIdMaster)
    End Sub

    ''' <summary>
    ''' Only the reference is read-only. Every call returns the same list, and callers can add,
    ''' remove or clear its items. Nothing in this class validates or de-duplicates entries.
    ''' </summary>
    Public ReadOnly Property Addresses As List(Of I_PARTNERS_ADDRESSES) Implements I_PARTNERS.Addresses
        Get
            ' No copy is taken, so a caller that keeps this reference also sees later changes made
            ' by any other holder.
            Return _Addresses
        End Get
    End Property

    ''' <summary>
    ''' This follows the same shape as Addresses. The reference cannot be replaced from outside, but
    ''' any caller can change the list contents.
    ''' </summary>
    Public ReadOnly Property BankAccounts As List(Of I_PARTNERS_BANKACCOUNTS) Implements I_PARTNERS.BankAccounts
        Get
            ' The property returns the field itself, so a list obtained before a change made
            ' elsewhere shows that change too.
            Return _BankAccounts
        End Get
    End Property

    ''' <summary>
    ''' This follows the same shape as Addresses and BankAccounts. Entries here are not matched
    ''' against the single contact properties.
    ''' </summary>
    Public ReadOnly Property Contacts As List(Of I_PARTNERS_CONTACTS) Implements I_PARTNERS.Contacts
        Get
            ' The property returns the live list, never a copy.
            Return _Contacts
        End Get
    End Property

    ''' <summary>
    ''' Unlike the properties that follow, this setter never calls SetFieldValue. PartnerId lives
    ''' only in this object and its serialized form, not in the field store.
    ''' </summary>
    Public Property PartnerId As Long Implements I_PARTNERS.PartnerId
        Get
            ' Reading only returns the field, so it cannot fail and makes no field-store call.
            Return _PartnerId
        End Get
        Set(value As Long)
            ' Any Long is accepted, including zero and negatives. The setter calls nothing else in
            ' this class.
            _PartnerId = value
        End Set
    End Property

    ''' <summary>
    ''' Properties from here to SpecificSymbol keep their value in a private field and also push it
    ''' into the field store under a literal column name. The getter returns only the private field.
    ''' A value that reaches the store some other way is not seen here, and a new instance reads
    ''' Nothing, or the enum default, until the setter runs.
    ''' </summary>
    Public Property Partner_Type As eDocPartnerType Implements I_PARTNERS.Partner_Type
        Get
            ' The getter returns the cached enum. No check is made that it is a defined
            ' eDocPartnerType member, because the setter accepts any value of the type.
            Return paPartnerType
        End Get
        Set(value As eDocPartnerType)
            ' The private field is assigned before the store call. If SetFieldValue throws, the
            ' getter already returns the new value even though the store may not hold it.
            paPartnerType = value
            ' The column name is a string literal with no ColumnNames entry. Renaming the property
            ' does not rename the column, and a typo here is not caught when the code is compiled.
            DirectCast(Me, IOrmD).SetFieldValue("Partner_Type", value)
        End Set
    End Property

    ''' <summary>
    ''' Vat_No uses the cached pattern, while Vat_No_State and Vat_No_Num below go to the store
    ''' directly. The three are read in different ways even though their names are related.
    ''' </summary>
    Public Property Vat_No As String Implements I_PARTNERS.Vat_No
        Get
            Return paVatNo
        End Get
        Set(value As String)
            ' The order matches Partner_Type: the cache is written first, then the store. Every
            ' cached setter in this class follows this order.
            paVatNo = value
            ' The literal "Vat_No" differs in letter case from the upper-case names in
            ' ColumnNames. This call passes no table name, so the column is identified by this
            ' literal alone.
            DirectCast(Me, IOrmD).SetFieldValue("Vat_No", value)
        End Set
    End Property

    ''' <summary>
    ''' This address is separate from the Pa and Da groups below and from the Addresses list. Each
    ''' setter writes only its own column, and nothing here copies values between groups or adds an
    ''' entry to Addresses.
    ''' </summary>
    Public Property PostCode As String Implements I_PARTNERS.PostCode
        Get
            ' The getter returns the cached post code exactly as it was set. Empty and
            ' whitespace-only values are returned unchanged and count as empty only inside
            ' CanImportFirmAddress.
            Return prPostCode
        End Get
        Set(value As String)
            prPostCode = value
            ' The literal "PostCode" has no ColumnNames entry. That class lists DELIVERY_POSTCODE
            ' and POSTCARD_POSTCODE but no post-code name for the main address.
            DirectCast(Me, IOrmD).SetFieldValue("PostCode", value)
        End Set
    End Property

    ''' <summary>
    ''' Street and StreetNo are written to two separate columns, and nothing here joins them into
    ''' one string. DELIVERY_STREET_COMPLETE and POSTCARD_STREET_COMPLETE in ColumnNames are not
    ''' written by any property in this class.
    ''' </summary>
    Public Property Street As String Implements I_PARTNERS.Street
        Get
            Return prStreet
        End Get
        Set(value As String)
            prStreet = value
            DirectCast(Me, IOrmD).SetFieldValue("Street", value)
        End Set
    End Property

    ''' <summary>
    ''' StreetNo is a string, so values such as "12a" or "12/3" pass through without being parsed.
    ''' </summary>
    Public Property StreetNo As String Implements I_PARTNERS.StreetNo
        Get
            Return prStreetNo
        End Get
        Set(value As String)
            prStreetNo = value
            DirectCast(Me, IOrmD).SetFieldValue("StreetNo", value)
        End Set
    End Property

    ''' <summary>
    ''' City is one of the inputs to CanImportFirmAddress. When the flag is Nothing, a non-blank
    ''' city on its own makes that method return True.
    ''' </summary>
    Public Property City As String Implements I_PARTNERS.City
        Get
            Return prCity
        End Get
        Set(value As String)
            prCity = value
            DirectCast(Me, IOrmD).SetFieldValue("City", value)
        End Set
    End Property

    ''' <summary>
    ''' State is a free string and is not checked against any list of countries or regions.
    ''' </summary>
    Public Property State As String Implements I_PARTNERS.State
        Get
            Return prState
        End Get
        Set(value As String)
            prState = value
            DirectCast(Me, IOrmD).SetFieldValue("State", value)
        End Set
    End Property

    ''' <summary>
    ''' This setter writes its own literal column and is independent of Partner_Ean and
    ''' DaDeliveryPlaceEan. Setting one does not change the others.
    ''' </summary>
    Public Property BillingPlaceEan As String Implements I_PARTNERS.BillingPlaceEan
        Get
            ' The getter returns the cached EAN. Neither its digit count nor its check digit is
            ' verified here.
            Return prBillingPlaceEan
        End Get
        Set(value As String)
            prBillingPlaceEan = value
            ' The value is written under the literal "BillingPlaceEan", which has no ColumnNames
            ' entry. PARTNER_EAN is the only EAN name listed there.
            DirectCast(Me, IOrmD).SetFieldValue("BillingPlaceEan", value)
        End Set
    End Property

    ''' <summary>
    ''' The Pa group has its own columns, PaPostCode through PaName. Filling it leaves the main
    ''' address, the Da group and the Addresses list unchanged.
    ''' </summary>
    Public Property PaPostCode As String Implements I_PARTNERS.PaPostCode
        Get
            ' The getter returns the cached Pa post code, which is one of the six Pa inputs to
            ' CanImportPostcardAddress.
            Return paPaPostCode
        End Get
        Set(value As String)
            paPaPostCode = value
            ' "PaPostCode" is a literal. The ColumnNames entry POSTCARD_POSTCODE is a different
            ' name, and this setter does not write it.
            DirectCast(Me, IOrmD).SetFieldValue("PaPostCode", value)
        End Set
    End Property

    Public Property PaStreet As String Implements I_PARTNERS.PaStreet
        Get
            ' The getter returns the cached Pa street, with no trimming, so leading or trailing
            ' spaces are kept.
            Return paPaStreet
        End Get
        Set(value As String)
            paPaStreet = value
            ' The Pa street goes to its own literal column and does not change Street or DaStreet.
            DirectCast(Me, IOrmD).SetFieldValue("PaStreet", value)
        End Set
    End Property

    Public Property PaStreetNo As String Implements I_PARTNERS.PaStreetNo
        Get
            ' The Pa house number is kept as text, so mixed forms such as "5/2" are returned as
            ' given.
            Return paPaStreetNo
        End Get
        Set(value As String)
            paPaStreetNo = value
            DirectCast(Me, IOrmD).SetFieldValue("PaStreetNo", value)
        End Set
    End Property

    ''' <summary>
    ''' PaCity counts toward CanImportPostcardAddress in the same way as the other five Pa values.
    ''' </summary>
    Public Property PaCity As String Implements I_PARTNERS.PaCity
        Get
            Return paPaCity
        End Get
        Set(value As String)
            paPaCity = value
            ' The value is written under "PaCity" and not under POSTCARD_CITY from ColumnNames.
            DirectCast(Me, IOrmD).SetFieldValue("PaCity", value)
        End Set
    End Property

    Public Property PaState As String Implements I_PARTNERS.PaState
        Get
            ' PaState is free text, like the main State, and is not checked against a list.
            Return paPaState
        End Get
        Set(value As String)
            paPaState = value
            DirectCast(Me, IOrmD).SetFieldValue("PaState", value)
        End Set
    End Property

    ''' <summary>
    ''' PaName counts toward CanImportPostcardAddress like the address values. A Pa group holding
    ''' only a name therefore returns True when ImportingPostcardAddress is Nothing.
    ''' </summary>
    Public Property PaName As String Implements I_PARTNERS.PaName
        Get
            Return paPaName
        End Get
        Set(value As String)
            paPaName = value
            ' The Pa name goes to its own column. It does not touch the Name property, which reads
            ' and writes ColumnNames.NAME through the store.
            DirectCast(Me, IOrmD).SetFieldValue("PaName", value)
        End Set
    End Property

    ''' <summary>
    ''' The Da group has its own columns, DaPostCode through DaDeliveryPlaceEan. Like the Pa group,
    ''' it is written independently of every other address.
    ''' </summary>
    Public Property DaPostCode As String Implements I_PARTNERS.DaPostCode
        Get
            ' The getter returns the cached Da post code. ColumnNames has DELIVERY_POSTCODE, but
            ' this getter never reads it.
            Return paDaPostCode
        End Get
        Set(value As String)
            paDaPostCode = value
            ' The value is written under "DaPostCode", and this setter does not write
            ' DELIVERY_POSTCODE.
            DirectCast(Me, IOrmD).SetFieldValue("DaPostCode", value)
        End Set
    End Property

    Public Property DaStreet As String Implements I_PARTNERS.DaStreet
        Get
            ' The getter returns the cached Da street. ColumnNames has only a combined
            ' DELIVERY_STREET_COMPLETE name, and it is not filled from here.
            Return paDaStreet
        End Get
        Set(value As String)
            paDaStreet = value
            DirectCast(Me, IOrmD).SetFieldValue("DaStreet", value)
        End Set
    End Property

    Public Property DaStreetNo As String Implements I_PARTNERS.DaStreetNo
        Get
            ' The Da house number is kept as text, so no numeric conversion happens and leading
            ' zeros stay.
            Return paDaStreetNo
        End Get
        Set(value As String)
            paDaStreetNo = value
            DirectCast(Me, IOrmD).SetFieldValue("DaStreetNo", value)
        End Set
    End Property

    Public Property DaCity As String Implements I_PARTNERS.DaCity
        Get
            ' The getter returns the cached Da city. DELIVERY_CITY from ColumnNames is not read
            ' here.
            Return paDaCity
        End Get
        Set(value As String)
            paDaCity = value
            ' The value is written under the literal "DaCity", and this setter does not write
            ' DELIVERY_CITY.
            DirectCast(Me, IOrmD).SetFieldValue("DaCity", value)
        End Set
    End Property

    Public Property DaState As String Implements I_PARTNERS.DaState
        Get
            ' The getter returns the cached Da state. DELIVERY_STATE from ColumnNames is not read
            ' here.
            Return paDaState
        End Get
        Set(value As String)
            paDaState = value
            DirectCast(Me, IOrmD).SetFieldValue("DaState", value)
        End Set
    End Property

    ''' <summary>
    ''' DaName is one of the six inputs to CanImportDeliveryAddress, so a Da group holding only a
    ''' name returns True when the flag is Nothing.
    ''' </summary>
    Public Property DaName As String Implements I_PARTNERS.DaName
        Get
            Return paDaName
        End Get
        Set(value As String)
            paDaName = value
            ' The value is written under "DaName". DELIVERY_FINAL_RECIPIENT and
            ' DELIVERY_DESTINATION in ColumnNames are not written by this setter.
            DirectCast(Me, IOrmD).SetFieldValue("DaName", value)
        End Set
    End Property

    Public Property DaDeliveryPlaceEan As String Implements I_PARTNERS.DaDeliveryPlaceEan
        Get
            ' The getter returns the cached delivery-place EAN. CanImportDeliveryAddress does not
            ' read it.
            Return prDaDeliveryPlaceEan
        End Get
        Set(value As String)
            prDaDeliveryPlaceEan = value
            ' The value is written under a literal with no ColumnNames entry, separate from
            ' PARTNER_EAN and BillingPlaceEan.
            DirectCast(Me, IOrmD).SetFieldValue("DaDeliveryPlaceEan", value)
        End Set
    End Property

    ''' <summary>
    ''' The field holds three states, and Nothing stays distinct from False. The setter hands the
    ''' nullable value to the store as is, without mapping Nothing to False. The same applies to the
    ''' two flags below.
    ''' </summary>
    Public Property ImportingFirmAddress As Boolean? Implements I_PARTNERS.ImportingFirmAddress
        Get
            ' The getter returns Nothing until the setter runs. CanImportFirmAddress reads it
            ' through this property.
            Return paImportingFirmAddress
        End Get
        Set(value As Boolean?)
            paImportingFirmAddress = value
            ' A Boolean? that holds no value boxes to Nothing, so in that case the store receives
            ' Nothing rather than a Boolean.
            DirectCast(Me, IOrmD).SetFieldValue("ImportingFirmAddress", value)
        End Set
    End Property

    Public Property ImportingDeliveryAddress As Boolean? Implements I_PARTNERS.ImportingDeliveryAddress
        Get
            ' The getter returns Nothing until the setter runs. CanImportDeliveryAddress reads it
            ' to decide whether to look at the Da values.
            Return paImportingDeliveryAddress
        End Get
        Set(value As Boolean?)
            paImportingDeliveryAddress = value
            ' As with the firm flag, True, False and Nothing each reach the store as given.
            DirectCast(Me, IOrmD).SetFieldValue("ImportingDeliveryAddress", value)
        End Set
    End Property

    Public Property ImportingPostcardAddress As Boolean? Implements I_PARTNERS.ImportingPostcardAddress
        Get
            ' The getter returns Nothing until the setter runs. CanImportPostcardAddress reads it
            ' to decide whether to look at the Pa values.
            Return paImportingPostcardAddress
        End Get
        Set(value As Boolean?)
            paImportingPostcardAddress = value
            ' As with the other two flags, an unset value reaches the store as Nothing, not as
            ' False.
            DirectCast(Me, IOrmD).SetFieldValue("ImportingPostcardAddress", value)
        End Set
    End Property

    ''' <summary>
    ''' The explicit Importing* choice wins; without one, an address is imported when any of its
    ''' own fields is filled.
    ''' </summary>
    Public Function CanImportFirmAddress() As Boolean Implements I_PARTNERS.CanImportFirmAddress
        ' The two-argument If evaluates AnyFilled only when the flag has no value. For example,
        ' with the flag Nothing, PostCode "  " and City "A", one value is non-blank and the result
        ' is True. With the flag False the result is False without looking at the fields, and with
        ' True it is True even when all five are empty.
        Return If(ImportingFirmAddress, AnyFilled(PostCode, Street, StreetNo, City, State))
    End Function

    ''' <summary>
    ''' The same rule is applied to the Da group, with six values checked instead of five.
    ''' </summary>
    Public Function CanImportDeliveryAddress() As Boolean Implements I_PARTNERS.CanImportDeliveryAddress
        ' DaDeliveryPlaceEan is not passed in. With the flag Nothing, a Da group holding only an
        ' EAN gives False, while DaName alone gives True.
        Return If(ImportingDeliveryAddress, AnyFilled(DaPostCode, DaStreet, DaStreetNo, DaCity, DaState, DaName))
    End Function

    ''' <summary>
    ''' The same rule is applied to the Pa group.
    ''' </summary>
    Public Function CanImportPostcardAddress() As Boolean Implements I_PARTNERS.CanImportPostcardAddress
        ' For example, if the flag is Nothing and every Pa value is Nothing or blank, all six
        ' checks fail and the result is False. Setting the flag to True returns True without
        ' looking at them.
        Return If(ImportingPostcardAddress, AnyFilled(PaPostCode, PaStreet, PaStreetNo, PaCity, PaState, PaName))
    End Function

    ''' <summary>
    ''' The ParamArray gathers the call's arguments into a new array. Nothing entries are allowed
    ''' and count as empty.
    ''' </summary>
    Private Shared Function AnyFilled(ParamArray values As String()) As Boolean
        ' Any stops at the first non-blank value. IsNullOrWhiteSpace treats Nothing, "" and
        ' strings made only of spaces or tabs as empty, so "  " does not count as filled.
        Return values.Any(Function(v) Not String.IsNullOrWhiteSpace(v))
    End Function

    ''' <summary>
    ''' These single contact fields are separate from the Contacts list. Setting them does not add
    ''' or update a list entry.
    ''' </summary>
    Public Property ContactFirstName As String Implements I_PARTNERS.ContactFirstName
        Get
            ' The getter returns the cached first name with no trimming, so leading or trailing
            ' spaces are kept.
            Return paContactFirstName
        End Get
        Set(value As String)
            paContactFirstName = value
            ' The value is written under a literal with no ColumnNames entry. The FORNAME column
            ' listed there is a different name and is not written here.
            DirectCast(Me, IOrmD).SetFieldValue("ContactFirstName", value)
        End Set
    End Property

    Public Property ContactSurname As String Implements I_PARTNERS.ContactSurname
        Get
            Return paContactSurname
        End Get
        Set(value As String)
            paContactSurname = value
            ' "ContactSurname" is a different literal from SURNAME in ColumnNames, and this setter
            ' does not write SURNAME.
            DirectCast(Me, IOrmD).SetFieldValue("ContactSurname", value)
        End Set
    End Property

    Public Property ContactTelephoneNumber As String Implements I_PARTNERS.ContactTelephoneNumber
        Get
            ' The number is a free string, so spaces, a leading plus sign and dashes are kept as
            ' given.
            Return paContactTelephoneNumber
        End Get
        Set(value As String)
            paContactTelephoneNumber = value
            DirectCast(Me, IOrmD).SetFieldValue("ContactTelephoneNumber", value)
        End Set
    End Property

    Public Property ContactEmail As String Implements I_PARTNERS.ContactEmail
        Get
            ' No address format check is made. Any string, including Nothing, is cached and sent
            ' to the store.
            Return paContactEmail
        End Get
        Set(value As String)
            paContactEmail = value
            DirectCast(Me, IOrmD).SetFieldValue("ContactEmail", value)
        End Set
    End Property

    ''' <summary>
    ''' These bank fields are separate from the BankAccounts list. Setting them does not add or
    ''' update a list entry.
    ''' </summary>
    Public Property AccountName As String Implements I_PARTNERS.AccountName
        Get
            ' The getter returns the cached account name. It is not derived from Name or from any
            ' BankAccounts entry.
            Return paAccountName
        End Get
        Set(value As String)
            paAccountName = value
            DirectCast(Me, IOrmD).SetFieldValue("AccountName", value)
        End Set
    End Property

    ''' <summary>
    ''' The value is stored exactly as given. No format, length or check-digit test is made here,
    ''' and the same is true of Swift, AccountNumber and BankCode.
    ''' </summary>
    Public Property Iban As String Implements I_PARTNERS.Iban
        Get
            ' The getter returns the cached IBAN with spacing and letter case exactly as set, so
            ' "cz65 0800" and "CZ650800" are kept as two different values.
            Return paIban
        End Get
        Set(value As String)
            paIban = value
            DirectCast(Me, IOrmD).SetFieldValue("Iban", value)
        End Set
    End Property

    Public Property Swift As String Implements I_PARTNERS.Swift
        Get
            ' The getter returns the cached code as given. Its length is not checked, so both
            ' eight- and eleven-character forms, or any other length, are kept.
            Return paSwift
        End Get
        Set(value As String)
            paSwift = value
            DirectCast(Me, IOrmD).SetFieldValue("Swift", value)
        End Set
    End Property

    Public Property AccountNumber As String Implements I_PARTNERS.AccountNumber
        Get
            ' The account number is text, so leading zeros and separators such as "-" or "/"
            ' survive.
            Return paAccountNumber
        End Get
        Set(value As String)
            paAccountNumber = value
            DirectCast(Me, IOrmD).SetFieldValue("AccountNumber", value)
        End Set
    End Property

    Public Property BankCode As String Implements I_PARTNERS.BankCode
        Get
            ' The bank code is text as well, so a code such as "0800" keeps its leading zero.
            Return paBankCode
        End Get
        Set(value As String)
            paBankCode = value
            DirectCast(Me, IOrmD).SetFieldValue("BankCode", value)
        End Set
    End Property

    ''' <summary>
    ''' Any text is accepted here, including lower case or codes longer than three letters.
    ''' </summary>
    Public Property AccountCurr As String Implements I_PARTNERS.AccountCurr
        Get
            Return paAccountCurr
        End Get
        Set(value As String)
            paAccountCurr = value
            DirectCast(Me, IOrmD).SetFieldValue("AccountCurr", value)
        End Set
    End Property

    ''' <summary>
    ''' The symbols are kept as strings, so leading zeros and any other characters pass through
    ''' unchanged. No numeric conversion or range check is done here.
    ''' </summary>
    Public Property VariableSymbol As String Implements I_PARTNERS.VariableSymbol
        Get
            ' Leading zeros survive. For example, "0012" reads back as "0012", where a numeric
            ' type would give 12.
            Return paVariableSymbol
        End Get
        Set(value As String)
            paVariableSymbol = value
            DirectCast(Me, IOrmD).SetFieldValue("VariableSymbol", value)
        End Set
    End Property

    Public Property ConstantSymbol As String Implements I_PARTNERS.ConstantSymbol
        Get
            ' The constant symbol is returned as cached and is not compared with the variable or
            ' specific symbol.
            Return paConstantSymbol
        End Get
        Set(value As String)
            paConstantSymbol = value
            DirectCast(Me, IOrmD).SetFieldValue("ConstantSymbol", value)
        End Set
    End Property

    Public Property SpecificSymbol As String Implements I_PARTNERS.SpecificSymbol
        Get
            ' The specific symbol is returned as cached. An empty string and Nothing stay distinct
            ' here.
            Return paSpecificSymbol
        End Get
        Set(value As String)
            paSpecificSymbol = value
            DirectCast(Me, IOrmD).SetFieldValue("SpecificSymbol", value)
        End Set
    End Property

    ''' <summary>
    ''' The getter ignores all three arguments. The setter passes param, raiseDataChange and
    ''' isFromUser to SetFieldValue unchanged. The column is named through ColumnNames.NAME with
    ''' useTable left False, so it is the bare name, not the "PARTNERS."-qualified one.
    ''' </summary>
    Public Overridable Property Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' The value is read through GetFieldValue on each call. There is no cached field, so
            ' no second copy exists that could differ from the store.
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.NAME)
        End Get
        Set(value As String)
            ' For example, p.Name(Nothing, False, True) = "X" writes "X" with raiseDataChange
            ' False and isFromUser True, while a plain p.Name = "X" uses Nothing, True and False.
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' This private member is reachable only through I_PARTNERS. It forwards with the default
    ''' arguments, so every interface write uses param Nothing, raiseDataChange True and isFromUser
    ''' False. Because Name is Overridable, an override in a derived class also runs when the object
    ''' is used through the interface.
    ''' </summary>
    <OrmRealDBName("Name")>
    Private Property I_PARTNERS_Name As String Implements I_PARTNERS.Name
        Get
            ' Empty parentheses call the parameterised property with all three defaults.
            Return Name()
        End Get
        Set(value As String)
            Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Description follows the same store-backed pattern as Name, with the three optional arguments
    ''' passed to SetFieldValue.
    ''' </summary>
    Public Overridable Property Description(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.DESCRIPTION)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.DESCRIPTION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute repeats the column name as a literal whose letter case differs from
    ''' ColumnNames.DESCRIPTION. Renaming the column means changing both.
    ''' </summary>
    <OrmRealDBName("Description")>
    Private Property I_PARTNERS_Description As String Implements I_PARTNERS.Description
        Get
            Return Description()
        End Get
        Set(value As String)
            Description() = value
        End Set
    End Property

    ''' <summary>
    ''' Only NS_NUMBER is bound to a property. ID_NS, NS_CODE and NS_EVID_CODE in ColumnNames have
    ''' no property in this class.
    ''' </summary>
    Public Overridable Property Ns_Number(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.NS_NUMBER)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.NS_NUMBER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Ns_Number")>
    Private Property I_PARTNERS_Ns_Number As String Implements I_PARTNERS.Ns_Number
        Get
            Return Ns_Number()
        End Get
        Set(value As String)
            Ns_Number() = value
        End Set
    End Property

    ''' <summary>
    ''' This is a plain Integer with no range check in either direction. Any value, including
    ''' negatives, is written as given. Flag and Credit_Unpayer behave the same way.
    ''' </summary>
    Public Overridable Property Vat_Payer(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            ' The value comes back through GetFieldValue(Of Integer). What is returned for an
            ' empty column is decided by that method, not here.
            Return Me.GetFieldValue(Of Integer)(DataTableName, ColumnNames.VAT_PAYER)
        End Get
        Set(value As Integer)
            Me.SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.VAT_PAYER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute spelling follows the interface member name, not the upper-case column
    ''' constant.
    ''' </summary>
    <OrmRealDBName("Vat_Payer")>
    Private Property I_PARTNERS_Vat_Payer As Integer Implements I_PARTNERS.Vat_Payer
        Get
            Return Vat_Payer()
        End Get
        Set(value As Integer)
            Vat_Payer() = value
        End Set
    End Property

    ''' <summary>
    ''' REG_PARSED in ColumnNames is not bound to a property, so writing Reg does not fill it from
    ''' here.
    ''' </summary>
    Public Overridable Property Reg(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.REG)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.REG, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Reg")>
    Private Property I_PARTNERS_Reg As String Implements I_PARTNERS.Reg
        Get
            Return Reg()
        End Get
        Set(value As String)
            Reg() = value
        End Set
    End Property

    ''' <summary>
    ''' Tax and Reg are separate string columns. Neither is checked against the other or derived
    ''' from it.
    ''' </summary>
    Public Overridable Property Tax(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.TAX)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.TAX, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Tax")>
    Private Property I_PARTNERS_Tax As String Implements I_PARTNERS.Tax
        Get
            Return Tax()
        End Get
        Set(value As String)
            Tax() = value
        End Set
    End Property

    ''' <summary>
    ''' Flag is a plain Integer, so any meaning given to its values is left to callers.
    ''' </summary>
    Public Overridable Property Flag(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            Return Me.GetFieldValue(Of Integer)(DataTableName, ColumnNames.FLAG)
        End Get
        Set(value As Integer)
            Me.SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.FLAG, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Flag")>
    Private Property I_PARTNERS_Flag As Integer Implements I_PARTNERS.Flag
        Get
            Return Flag()
        End Get
        Set(value As Integer)
            Flag() = value
        End Set
    End Property

    ''' <summary>
    ''' Vat_No_State and Vat_No_Num are read from the store, while Vat_No above is cached. Writing
    ''' these two does not update Vat_No, and VAT_NO_COMPLETE has no property in this class.
    ''' </summary>
    Public Overridable Property Vat_No_State(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.VAT_NO_STATE)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.VAT_NO_STATE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Vat_No_State")>
    Private Property I_PARTNERS_Vat_No_State As String Implements I_PARTNERS.Vat_No_State
        Get
            Return Vat_No_State()
        End Get
        Set(value As String)
            Vat_No_State() = value
        End Set
    End Property

    ''' <summary>
    ''' For example, setting Vat_No_State and Vat_No_Num leaves Vat_No returning whatever was last
    ''' assigned to it, or Nothing on a new instance.
    ''' </summary>
    Public Overridable Property Vat_No_Num(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.VAT_NO_NUM)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.VAT_NO_NUM, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Vat_No_Num")>
    Private Property I_PARTNERS_Vat_No_Num As String Implements I_PARTNERS.Vat_No_Num
        Get
            Return Vat_No_Num()
        End Get
        Set(value As String)
            Vat_No_Num() = value
        End Set
    End Property

    ''' <summary>
    ''' The value is an Integer taken as given, with no lower bound enforced here, so zero and
    ''' negative numbers are stored unchanged. Maturity_Receivedinvoices is treated the same way.
    ''' </summary>
    Public Overridable Property Maturity_Sendedinvoices(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            ' The Integer passes straight to the store, so for example -5 is written as -5.
            Return Me.GetFieldValue(Of Integer)(DataTableName, ColumnNames.MATURITY_SENDEDINVOICES)
        End Get
        Set(value As Integer)
            Me.SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.MATURITY_SENDEDINVOICES, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Maturity_Sendedinvoices")>
    Private Property I_PARTNERS_Maturity_Sendedinvoices As Integer Implements I_PARTNERS.Maturity_Sendedinvoices
        Get
            Return Maturity_Sendedinvoices()
        End Get
        Set(value As Integer)
            Maturity_Sendedinvoices() = value
        End Set
    End Property

    ''' <summary>
    ''' This property has the same store-backed shape as Maturity_Sendedinvoices, with its own
    ''' column name.
    ''' </summary>
    Public Overridable Property Maturity_Receivedinvoices(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            Return Me.GetFieldValue(Of Integer)(DataTableName, ColumnNames.MATURITY_RECEIVEDINVOICES)
        End Get
        Set(value As Integer)
            Me.SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.MATURITY_RECEIVEDINVOICES, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Maturity_Receivedinvoices")>
    Private Property I_PARTNERS_Maturity_Receivedinvoices As Integer Implements I_PARTNERS.Maturity_Receivedinvoices
        Get
            Return Maturity_Receivedinvoices()
        End Get
        Set(value As Integer)
            Maturity_Receivedinvoices() = value
        End Set
    End Property

    ''' <summary>
    ''' The value is written only when this property is assigned. None of the other setters in this
    ''' class set it.
    ''' </summary>
    Public Overridable Property Date_Changed(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As DateTime
        Get
            ' DateTime is a value type, so this property cannot return Nothing. What comes back
            ' for an empty column is up to GetFieldValue.
            Return Me.GetFieldValue(Of DateTime)(DataTableName, ColumnNames.DATE_CHANGED)
        End Get
        Set(value As DateTime)
            ' The value is handed on as given, and this code does not convert it between time
            ' zones.
            Me.SetFieldValue(Of DateTime)(value, DataTableName, ColumnNames.DATE_CHANGED, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Date_Changed")>
    Private Property I_PARTNERS_Date_Changed As DateTime Implements I_PARTNERS.Date_Changed
        Get
            Return Date_Changed()
        End Get
        Set(value As DateTime)
            Date_Changed() = value
        End Set
    End Property

    ''' <summary>
    ''' CENTER is the only center column this class reads or writes. DELIVERY_CENTER and
    ''' POSTCARD_CENTER are separate ColumnNames entries with no property here.
    ''' </summary>
    Public Overridable Property Center(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.CENTER)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.CENTER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Center")>
    Private Property I_PARTNERS_Center As String Implements I_PARTNERS.Center
        Get
            Return Center()
        End Get
        Set(value As String)
            Center() = value
        End Set
    End Property

    ''' <summary>
    ''' DEPARTMENT is the only department column bound here. DELIVERY_DEPARTMENT and
    ''' POSTCARD_DEPARTMENT have no property in this class.
    ''' </summary>
    Public Overridable Property Department(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.DEPARTMENT)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.DEPARTMENT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Department")>
    Private Property I_PARTNERS_Department As String Implements I_PARTNERS.Department
        Get
            Return Department()
        End Get
        Set(value As String)
            Department() = value
        End Set
    End Property

    ''' <summary>
    ''' Transport_Type is a free string, not an enum, so no set of allowed values is checked.
    ''' </summary>
    Public Overridable Property Transport_Type(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.TRANSPORT_TYPE)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.TRANSPORT_TYPE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Transport_Type")>
    Private Property I_PARTNERS_Transport_Type As String Implements I_PARTNERS.Transport_Type
        Get
            Return Transport_Type()
        End Get
        Set(value As String)
            Transport_Type() = value
        End Set
    End Property

    ''' <summary>
    ''' Payment_Type is a free string in the same way, so any text is written unchanged.
    ''' </summary>
    Public Overridable Property Payment_Type(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.PAYMENT_TYPE)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.PAYMENT_TYPE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Payment_Type")>
    Private Property I_PARTNERS_Payment_Type As String Implements I_PARTNERS.Payment_Type
        Get
            Return Payment_Type()
        End Get
        Set(value As String)
            Payment_Type() = value
        End Set
    End Property

    ''' <summary>
    ''' Although the name mentions a GUID, the value is a plain String. It is not parsed or
    ''' validated here, and any text is stored as given.
    ''' </summary>
    Public Overridable Property Guid_Ext(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' ColumnNames also lists GUID and GUID_OMEGA, but this property reads and writes only
            ' GUID_EXT.
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.GUID_EXT)
        End Get
        Set(value As String)
            ' Any text, including an empty string, is written as given.
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.GUID_EXT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Guid_Ext")>
    Private Property I_PARTNERS_Guid_Ext As String Implements I_PARTNERS.Guid_Ext
        Get
            Return Guid_Ext()
        End Get
        Set(value As String)
            Guid_Ext() = value
        End Set
    End Property

    ''' <summary>
    ''' The enum is read and written through the generic field-store calls. Nothing here checks that
    ''' a stored number is a defined ePartnerCreditSettings member.
    ''' </summary>
    Public Overridable Property Credit_Settings(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As ePartnerCreditSettings
        Get
            Return Me.GetFieldValue(Of ePartnerCreditSettings)(DataTableName, ColumnNames.CREDIT_SETTINGS)
        End Get
        Set(value As ePartnerCreditSettings)
            ' The type argument keeps the enum type on the store call. The cached properties
            ' instead use the two-argument IOrmD call, which takes no type argument.
            Me.SetFieldValue(Of ePartnerCreditSettings)(value, DataTableName, ColumnNames.CREDIT_SETTINGS, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Credit_Settings")>
    Private Property I_PARTNERS_Credit_Settings As ePartnerCreditSettings Implements I_PARTNERS.Credit_Settings
        Get
            Return Credit_Settings()
        End Get
        Set(value As ePartnerCreditSettings)
            Credit_Settings() = value
        End Set
    End Property

    ''' <summary>
    ''' Decimal keeps the amount exact, with no binary rounding. No sign or upper-bound check is
    ''' made here.
    ''' </summary>
    Public Overridable Property Credit_Value(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            Return Me.GetFieldValue(Of Decimal)(DataTableName, ColumnNames.CREDIT_VALUE)
        End Get
        Set(value As Decimal)
            Me.SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.CREDIT_VALUE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Credit_Value")>
    Private Property I_PARTNERS_Credit_Value As Decimal Implements I_PARTNERS.Credit_Value
        Get
            Return Credit_Value()
        End Get
        Set(value As Decimal)
            Credit_Value() = value
        End Set
    End Property

    Public Overridable Property Credit_Unpayer(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            ' Credit_Unpayer is an Integer column, separate from IS_UNPAYER in ColumnNames, which
            ' has no property here.
            Return Me.GetFieldValue(Of Integer)(DataTableName, ColumnNames.CREDIT_UNPAYER)
        End Get
        Set(value As Integer)
            Me.SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.CREDIT_UNPAYER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Credit_Unpayer")>
    Private Property I_PARTNERS_Credit_Unpayer As Integer Implements I_PARTNERS.Credit_Unpayer
        Get
            Return Credit_Unpayer()
        End Get
        Set(value As Integer)
            Credit_Unpayer() = value
        End Set
    End Property

    ''' <summary>
    ''' This property uses the ID_IATREE_1_NAME column, not ID_IATREE_1. ColumnNames lists both, and
    ''' only the _NAME column is bound to a property here. Levels 2 to 6 follow the same pattern.
    ''' </summary>
    Public Overridable Property Id_Iatree_1_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.ID_IATREE_1_NAME)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.ID_IATREE_1_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The interface member is called Ia_Name_1, but both the attribute and the forwarded property
    ''' use the Id_Iatree_1_Name column. The link between them exists only here. If the interface
    ''' member, the attribute or ColumnNames.ID_IATREE_1_NAME is renamed, keep the other two in
    ''' step. The same holds for Ia_Name_2 to Ia_Name_6 below.
    ''' </summary>
    <OrmRealDBName("Id_Iatree_1_Name")>
    Private Property I_PARTNERS_Ia_Name_1 As String Implements I_PARTNERS.Ia_Name_1
        Get
            ' The value is read from the _NAME column in the store, so reading Ia_Name_1 through
            ' the interface goes to the store on each call.
            Return Id_Iatree_1_Name()
        End Get
        Set(value As String)
            Id_Iatree_1_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Level 2 repeats the level 1 pattern with ID_IATREE_2_NAME. ID_IATREE_2 has no property in
    ''' this class.
    ''' </summary>
    Public Overridable Property Id_Iatree_2_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.ID_IATREE_2_NAME)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.ID_IATREE_2_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Id_Iatree_2_Name")>
    Private Property I_PARTNERS_Ia_Name_2 As String Implements I_PARTNERS.Ia_Name_2
        Get
            ' Reading Ia_Name_2 through the interface returns the ID_IATREE_2_NAME store value.
            Return Id_Iatree_2_Name()
        End Get
        Set(value As String)
            Id_Iatree_2_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Level 3 follows the same pattern with ID_IATREE_3_NAME.
    ''' </summary>
    Public Overridable Property Id_Iatree_3_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.ID_IATREE_3_NAME)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.ID_IATREE_3_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Id_Iatree_3_Name")>
    Private Property I_PARTNERS_Ia_Name_3 As String Implements I_PARTNERS.Ia_Name_3
        Get
            Return Id_Iatree_3_Name()
        End Get
        Set(value As String)
            Id_Iatree_3_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Level 4 follows the same pattern with ID_IATREE_4_NAME.
    ''' </summary>
    Public Overridable Property Id_Iatree_4_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.ID_IATREE_4_NAME)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.ID_IATREE_4_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Id_Iatree_4_Name")>
    Private Property I_PARTNERS_Ia_Name_4 As String Implements I_PARTNERS.Ia_Name_4
        Get
            Return Id_Iatree_4_Name()
        End Get
        Set(value As String)
            Id_Iatree_4_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Level 5 follows the same pattern with ID_IATREE_5_NAME.
    ''' </summary>
    Public Overridable Property Id_Iatree_5_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.ID_IATREE_5_NAME)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.ID_IATREE_5_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Id_Iatree_5_Name")>
    Private Property I_PARTNERS_Ia_Name_5 As String Implements I_PARTNERS.Ia_Name_5
        Get
            Return Id_Iatree_5_Name()
        End Get
        Set(value As String)
            Id_Iatree_5_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Level 6 follows the same pattern with ID_IATREE_6_NAME.
    ''' </summary>
    Public Overridable Property Id_Iatree_6_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.ID_IATREE_6_NAME)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.ID_IATREE_6_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Id_Iatree_6_Name")>
    Private Property I_PARTNERS_Ia_Name_6 As String Implements I_PARTNERS.Ia_Name_6
        Get
            Return Id_Iatree_6_Name()
        End Get
        Set(value As String)
            ' Writing Ia_Name_6 through the interface runs Id_Iatree_6_Name with its default
            ' options.
            Id_Iatree_6_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Partner_Ean goes through the field store on both read and write. BillingPlaceEan and
    ''' DaDeliveryPlaceEan use the cached-field pattern instead, so after a value is loaded into the
    ''' store the three can disagree on read.
    ''' </summary>
    Public Overridable Property Partner_Ean(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' The getter reads the store on each call, passing the bare PARTNER_EAN name and the
            ' table name as separate arguments.
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_EAN)
        End Get
        Set(value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.PARTNER_EAN, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Partner_Ean")>
    Private Property I_PARTNERS_Partner_Ean As String Implements I_PARTNERS.Partner_Ean
        Get
            Return Partner_Ean()
        End Get
        Set(value As String)
            ' Writes through the interface use param Nothing, raiseDataChange True and isFromUser
            ' False.
            Partner_Ean() = value
        End Set
    End Property

    ''' <summary>
    ''' The Ia_Code_1 to Ia_Code_6 columns have no public property and no ColumnNames entry. The
    ''' column name appears only as a literal, repeated in the attribute, the getter and the setter,
    ''' and all three must match. The getter reads the field store with the table name. The setter
    ''' uses the two-argument IOrmD.SetFieldValue, so param, raiseDataChange and isFromUser cannot
    ''' be chosen for these columns as they can for Name and the rest.
    ''' </summary>
    <OrmRealDBName("Ia_Code_1")>
    Private Property I_PARTNERS_Ia_Code_1 As String Implements I_PARTNERS.Ia_Code_1
        Get
            ' The getter uses the generic GetFieldValue with the table name, while the setter
            ' below uses IOrmD.SetFieldValue without one. Read and write name the column in two
            ' different calls, and both must agree on "Ia_Code_1".
            Return Me.GetFieldValue(Of String)(DataTableName, "Ia_Code_1")
        End Get
        Set(value As String)
            ' The value is passed without a type argument, and the raiseDataChange and isFromUser
            ' options of the parameterised properties are unavailable. The other Ia_Code setters
            ' behave the same way.
            DirectCast(Me, IOrmD).SetFieldValue("Ia_Code_1", value)
        End Set
    End Property
    ''' <summary>
    ''' Levels 2 to 6 repeat the Ia_Code_1 pattern. The literal in each attribute, getter and setter
    ''' carries that level's number.
    ''' </summary>
    <OrmRealDBName("Ia_Code_2")>
    Private Property I_PARTNERS_Ia_Code_2 As String Implements I_PARTNERS.Ia_Code_2
        Get
            ' The getter reads "Ia_Code_2" with the table name, in the same way as level 1.
            Return Me.GetFieldValue(Of String)(DataTableName, "Ia_Code_2")
        End Get
        Set(value As String)
            ' The setter writes "Ia_Code_2" without a table name or type argument.
            DirectCast(Me, IOrmD).SetFieldValue("Ia_Code_2", value)
        End Set
    End Property
    <OrmRealDBName("Ia_Code_3")>
    Private Property I_PARTNERS_Ia_Code_3 As String Implements I_PARTNERS.Ia_Code_3
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, "Ia_Code_3")
        End Get
        Set(value As String)
            DirectCast(Me, IOrmD).SetFieldValue("Ia_Code_3", value)
        End Set
    End Property
    <OrmRealDBName("Ia_Code_4")>
    Private Property I_PARTNERS_Ia_Code_4 As String Implements I_PARTNERS.Ia_Code_4
        Get
            ' The getter reads "Ia_Code_4". This literal must match the attribute and the setter
            ' of the same level.
            Return Me.GetFieldValue(Of String)(DataTableName, "Ia_Code_4")
        End Get
        Set(value As String)
            DirectCast(Me, IOrmD).SetFieldValue("Ia_Code_4", value)
        End Set
    End Property
    <OrmRealDBName("Ia_Code_5")>
    Private Property I_PARTNERS_Ia_Code_5 As String Implements I_PARTNERS.Ia_Code_5
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, "Ia_Code_5")
        End Get
        Set(value As String)
            DirectCast(Me, IOrmD).SetFieldValue("Ia_Code_5", value)
        End Set
    End Property
    <OrmRealDBName("Ia_Code_6")>
    Private Property I_PARTNERS_Ia_Code_6 As String Implements I_PARTNERS.Ia_Code_6
        Get
            ' The getter reads "Ia_Code_6" with the table name.
            Return Me.GetFieldValue(Of String)(DataTableName, "Ia_Code_6")
        End Get
        Set(value As String)
            ' The setter writes "Ia_Code_6" with the two-argument call. Nothing here relates it to
            ' ID_IATREE_6 or ID_IATREE_6_NAME.
            DirectCast(Me, IOrmD).SetFieldValue("Ia_Code_6", value)
        End Set
    End Property

#Region "OrmD Column Names "

    ''' <summary>
    ''' Each property returns the bare column name, or the name qualified with the table when
    ''' useTable is True. For example, NAME gives "NAME" and NAME(True) gives "PARTNERS.NAME". The
    ''' "PARTNERS." prefix is written out in every property, so it must match DataTableName, and
    ''' changing the table name means editing each entry.
    ''' </summary>
    Public NotInheritable Class ColumnNames

        Private Const paTabeName As String = "PARTNERS"

        ''' <summary>
        ''' The bare "ID" is ambiguous once another table with an ID column is joined. Pass useTable
        ''' True there to get "PARTNERS.ID".
        ''' </summary>
        Public Shared ReadOnly Property ID(Optional ByVal useTable As Boolean = False) As String
            Get
                ' For example, ID() and ID(False) give "ID", and ID(True) gives "PARTNERS.ID".
                If Not useTable Then
                    Return "ID"
                Else
                    Return "PARTNERS.ID"
                End If
            End Get
        End Property

        ''' <summary>
        ''' NAME backs the Name property, which calls it without useTable, so the store call
        ''' receives "NAME".
        ''' </summary>
        Public Shared ReadOnly Property NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "NAME"
                Else
                    Return "PARTNERS.NAME"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DESCRIPTION(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DESCRIPTION"
                Else
                    Return "PARTNERS.DESCRIPTION"
                End If
            End Get
        End Property

        ''' <summary>
        ''' ID_NS, NS_CODE and NS_EVID_CODE have no property in this class. Here they are names
        ''' only.
        ''' </summary>
        Public Shared ReadOnly Property ID_NS(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_NS"
                Else
                    Return "PARTNERS.ID_NS"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property NS_CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "NS_CODE"
                Else
                    Return "PARTNERS.NS_CODE"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property NS_NUMBER(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "NS_NUMBER"
                Else
                    Return "PARTNERS.NS_NUMBER"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property NS_EVID_CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "NS_EVID_CODE"
                Else
                    Return "PARTNERS.NS_EVID_CODE"
                End If
            End Get
        End Property

        ''' <summary>
        ''' DATE_ADD has no property here, unlike DATE_CHANGED, which backs Date_Changed.
        ''' </summary>
        Public Shared ReadOnly Property DATE_ADD(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DATE_ADD"
                Else
                    Return "PARTNERS.DATE_ADD"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property TITLE_BEFORE_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "TITLE_BEFORE_NAME"
                Else
                    Return "PARTNERS.TITLE_BEFORE_NAME"
                End If
            End Get
        End Property

        ''' <summary>
        ''' FORNAME and SURNAME are separate from ContactFirstName and ContactSurname, which are
        ''' written under their own literals.
        ''' </summary>
        Public Shared ReadOnly Property FORNAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "FORNAME"
                Else
                    Return "PARTNERS.FORNAME"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property SURNAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "SURNAME"
                Else
                    Return "PARTNERS.SURNAME"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property TITLE_BEHIND_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "TITLE_BEHIND_NAME"
                Else
                    Return "PARTNERS.TITLE_BEHIND_NAME"
                End If
            End Get
        End Property

        ''' <summary>
        ''' VAT_PAYER backs Vat_Payer and is passed to the store in its bare form.
        ''' </summary>
        Public Shared ReadOnly Property VAT_PAYER(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "VAT_PAYER"
                Else
                    Return "PARTNERS.VAT_PAYER"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property IS_BRANCHE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "IS_BRANCHE"
                Else
                    Return "PARTNERS.IS_BRANCHE"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_PARENT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_PARENT"
                Else
                    Return "PARTNERS.ID_PARENT"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property REG(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "REG"
                Else
                    Return "PARTNERS.REG"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property TAX(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "TAX"
                Else
                    Return "PARTNERS.TAX"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_TAXOFFICES(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_TAXOFFICES"
                Else
                    Return "PARTNERS.ID_TAXOFFICES"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property BIRTH_NO(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "BIRTH_NO"
                Else
                    Return "PARTNERS.BIRTH_NO"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property INACTIVE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "INACTIVE"
                Else
                    Return "PARTNERS.INACTIVE"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property WEIGHT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "WEIGHT"
                Else
                    Return "PARTNERS.WEIGHT"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property IS_DODGER(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "IS_DODGER"
                Else
                    Return "PARTNERS.IS_DODGER"
                End If
            End Get
        End Property

        ''' <summary>
        ''' FLAG backs the Flag property.
        ''' </summary>
        Public Shared ReadOnly Property FLAG(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "FLAG"
                Else
                    Return "PARTNERS.FLAG"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property VAT_NO_STATE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "VAT_NO_STATE"
                Else
                    Return "PARTNERS.VAT_NO_STATE"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property VAT_NO_NUM(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "VAT_NO_NUM"
                Else
                    Return "PARTNERS.VAT_NO_NUM"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property IDENTITY_CARD_NO(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "IDENTITY_CARD_NO"
                Else
                    Return "PARTNERS.IDENTITY_CARD_NO"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DRIVING_LICENSE_NO(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DRIVING_LICENSE_NO"
                Else
                    Return "PARTNERS.DRIVING_LICENSE_NO"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property SOCIAL_INST_NO(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "SOCIAL_INST_NO"
                Else
                    Return "PARTNERS.SOCIAL_INST_NO"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property MARK(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "MARK"
                Else
                    Return "PARTNERS.MARK"
                End If
            End Get
        End Property

        ''' <summary>
        ''' VAT_NO_COMPLETE has no property here. Vat_No, Vat_No_State and Vat_No_Num are separate
        ''' values.
        ''' </summary>
        Public Shared ReadOnly Property VAT_NO_COMPLETE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "VAT_NO_COMPLETE"
                Else
                    Return "PARTNERS.VAT_NO_COMPLETE"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property SHORTNAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "SHORTNAME"
                Else
                    Return "PARTNERS.SHORTNAME"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_PARTNERS_GROUPS(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_PARTNERS_GROUPS"
                Else
                    Return "PARTNERS.ID_PARTNERS_GROUPS"
                End If
            End Get
        End Property

        ''' <summary>
        ''' This entry and the one after it back the two Maturity properties.
        ''' </summary>
        Public Shared ReadOnly Property MATURITY_SENDEDINVOICES(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "MATURITY_SENDEDINVOICES"
                Else
                    Return "PARTNERS.MATURITY_SENDEDINVOICES"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property MATURITY_RECEIVEDINVOICES(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "MATURITY_RECEIVEDINVOICES"
                Else
                    Return "PARTNERS.MATURITY_RECEIVEDINVOICES"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property NOTGENERATE_PENALTYINVOICES(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "NOTGENERATE_PENALTYINVOICES"
                Else
                    Return "PARTNERS.NOTGENERATE_PENALTYINVOICES"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property NOTGENERATE_REMINDERS(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "NOTGENERATE_REMINDERS"
                Else
                    Return "PARTNERS.NOTGENERATE_REMINDERS"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property SYS(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "SYS"
                Else
                    Return "PARTNERS.SYS"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property RATING(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "RATING"
                Else
                    Return "PARTNERS.RATING"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_USER_CHANGED(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_USER_CHANGED"
                Else
                    Return "PARTNERS.ID_USER_CHANGED"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_USER_DELETED(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_USER_DELETED"
                Else
                    Return "PARTNERS.ID_USER_DELETED"
                End If
            End Get
        End Property

        ''' <summary>
        ''' DATE_CHANGED backs Date_Changed. DATE_DELETED and the two DATE_ACTUAL entries have no
        ''' property here.
        ''' </summary>
        Public Shared ReadOnly Property DATE_CHANGED(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DATE_CHANGED"
                Else
                    Return "PARTNERS.DATE_CHANGED"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DATE_DELETED(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DATE_DELETED"
                Else
                    Return "PARTNERS.DATE_DELETED"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DATE_ACTUAL_FROM(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DATE_ACTUAL_FROM"
                Else
                    Return "PARTNERS.DATE_ACTUAL_FROM"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DATE_ACTUAL_TO(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DATE_ACTUAL_TO"
                Else
                    Return "PARTNERS.DATE_ACTUAL_TO"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property HISTORY_VERSION(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "HISTORY_VERSION"
                Else
                    Return "PARTNERS.HISTORY_VERSION"
                End If
            End Get
        End Property

        ''' <summary>
        ''' ID_MASTER has no property here. The recordIdMaster constructor argument goes to the
        ''' base, and this class does not link it to this name.
        ''' </summary>
        Public Shared ReadOnly Property ID_MASTER(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_MASTER"
                Else
                    Return "PARTNERS.ID_MASTER"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property IS_UNPAYER(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "IS_UNPAYER"
                Else
                    Return "PARTNERS.IS_UNPAYER"
                End If
            End Get
        End Property

        ''' <summary>
        ''' GUID, GUID_OMEGA and GUID_EXT are three separate names. Only GUID_EXT is bound, through
        ''' Guid_Ext.
        ''' </summary>
        Public Shared ReadOnly Property GUID(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "GUID"
                Else
                    Return "PARTNERS.GUID"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "CODE"
                Else
                    Return "PARTNERS.CODE"
                End If
            End Get
        End Property

        ''' <summary>
        ''' CENTER backs the Center property.
        ''' </summary>
        Public Shared ReadOnly Property CENTER(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "CENTER"
                Else
                    Return "PARTNERS.CENTER"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DEPARTMENT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DEPARTMENT"
                Else
                    Return "PARTNERS.DEPARTMENT"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property VAT_SENDED_DOCUMENT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "VAT_SENDED_DOCUMENT"
                Else
                    Return "PARTNERS.VAT_SENDED_DOCUMENT"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property VAT_RECEIVED_DOCUMENT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "VAT_RECEIVED_DOCUMENT"
                Else
                    Return "PARTNERS.VAT_RECEIVED_DOCUMENT"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property GUID_OMEGA(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "GUID_OMEGA"
                Else
                    Return "PARTNERS.GUID_OMEGA"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property IS_EXPORTED(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "IS_EXPORTED"
                Else
                    Return "PARTNERS.IS_EXPORTED"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property TRANSPORT_TYPE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "TRANSPORT_TYPE"
                Else
                    Return "PARTNERS.TRANSPORT_TYPE"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property PAYMENT_TYPE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "PAYMENT_TYPE"
                Else
                    Return "PARTNERS.PAYMENT_TYPE"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_BA_REGISTER(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_BA_REGISTER"
                Else
                    Return "PARTNERS.ID_BA_REGISTER"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property NAME_PARSED(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "NAME_PARSED"
                Else
                    Return "PARTNERS.NAME_PARSED"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property REG_PARSED(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "REG_PARSED"
                Else
                    Return "PARTNERS.REG_PARSED"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_PARTNERS_FREE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_PARTNERS_FREE"
                Else
                    Return "PARTNERS.ID_PARTNERS_FREE"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property PARTNERS_GROUP_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "PARTNERS_GROUP_NAME"
                Else
                    Return "PARTNERS.PARTNERS_GROUP_NAME"
                End If
            End Get
        End Property

        ''' <summary>
        ''' GUID_EXT backs the Guid_Ext property.
        ''' </summary>
        Public Shared ReadOnly Property GUID_EXT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "GUID_EXT"
                Else
                    Return "PARTNERS.GUID_EXT"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property CREDIT_SETTINGS(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "CREDIT_SETTINGS"
                Else
                    Return "PARTNERS.CREDIT_SETTINGS"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property CREDIT_VALUE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "CREDIT_VALUE"
                Else
                    Return "PARTNERS.CREDIT_VALUE"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property CREDIT_UNPAYER(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "CREDIT_UNPAYER"
                Else
                    Return "PARTNERS.CREDIT_UNPAYER"
                End If
            End Get
        End Property

        ''' <summary>
        ''' ID_IATREE_1 to ID_IATREE_6 have no property in this class. The Ia_Name properties use
        ''' the _NAME entries instead.
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_1(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_IATREE_1"
                Else
                    Return "PARTNERS.ID_IATREE_1"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_2(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_IATREE_2"
                Else
                    Return "PARTNERS.ID_IATREE_2"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_3(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_IATREE_3"
                Else
                    Return "PARTNERS.ID_IATREE_3"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_4(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_IATREE_4"
                Else
                    Return "PARTNERS.ID_IATREE_4"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_5(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_IATREE_5"
                Else
                    Return "PARTNERS.ID_IATREE_5"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_6(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_IATREE_6"
                Else
                    Return "PARTNERS.ID_IATREE_6"
                End If
            End Get
        End Property

        ''' <summary>
        ''' This entry backs Id_Iatree_1_Name and, through it, the interface member Ia_Name_1.
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_1_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_IATREE_1_NAME"
                Else
                    Return "PARTNERS.ID_IATREE_1_NAME"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_2_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_IATREE_2_NAME"
                Else
                    Return "PARTNERS.ID_IATREE_2_NAME"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_3_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_IATREE_3_NAME"
                Else
                    Return "PARTNERS.ID_IATREE_3_NAME"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_4_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_IATREE_4_NAME"
                Else
                    Return "PARTNERS.ID_IATREE_4_NAME"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_5_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_IATREE_5_NAME"
                Else
                    Return "PARTNERS.ID_IATREE_5_NAME"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_6_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_IATREE_6_NAME"
                Else
                    Return "PARTNERS.ID_IATREE_6_NAME"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DOCUMENTATION_AVAL(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DOCUMENTATION_AVAL"
                Else
                    Return "PARTNERS.DOCUMENTATION_AVAL"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DELIVERY_STREET_COMPLETE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DELIVERY_STREET_COMPLETE"
                Else
                    Return "PARTNERS.DELIVERY_STREET_COMPLETE"
                End If
            End Get
        End Property

        ''' <summary>
        ''' The DaPostCode setter does not write this name. It uses the literal "DaPostCode"
        ''' instead.
        ''' </summary>
        Public Shared ReadOnly Property DELIVERY_POSTCODE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DELIVERY_POSTCODE"
                Else
                    Return "PARTNERS.DELIVERY_POSTCODE"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DELIVERY_CITY(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DELIVERY_CITY"
                Else
                    Return "PARTNERS.DELIVERY_CITY"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DELIVERY_STATE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DELIVERY_STATE"
                Else
                    Return "PARTNERS.DELIVERY_STATE"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property POSTCARD_STREET_COMPLETE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "POSTCARD_STREET_COMPLETE"
                Else
                    Return "PARTNERS.POSTCARD_STREET_COMPLETE"
                End If
            End Get
        End Property

        ''' <summary>
        ''' The PaPostCode setter does not write this name either. It uses the literal "PaPostCode".
        ''' </summary>
        Public Shared ReadOnly Property POSTCARD_POSTCODE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "POSTCARD_POSTCODE"
                Else
                    Return "PARTNERS.POSTCARD_POSTCODE"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property POSTCARD_CITY(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "POSTCARD_CITY"
                Else
                    Return "PARTNERS.POSTCARD_CITY"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property POSTCARD_STATE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "POSTCARD_STATE"
                Else
                    Return "PARTNERS.POSTCARD_STATE"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DELIVERY_CENTER(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DELIVERY_CENTER"
                Else
                    Return "PARTNERS.DELIVERY_CENTER"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DELIVERY_DEPARTMENT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DELIVERY_DEPARTMENT"
                Else
                    Return "PARTNERS.DELIVERY_DEPARTMENT"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DELIVERY_FINAL_RECIPIENT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DELIVERY_FINAL_RECIPIENT"
                Else
                    Return "PARTNERS.DELIVERY_FINAL_RECIPIENT"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property DELIVERY_DESTINATION(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DELIVERY_DESTINATION"
                Else
                    Return "PARTNERS.DELIVERY_DESTINATION"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property POSTCARD_CENTER(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "POSTCARD_CENTER"
                Else
                    Return "PARTNERS.POSTCARD_CENTER"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property POSTCARD_DEPARTMENT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "POSTCARD_DEPARTMENT"
                Else
                    Return "PARTNERS.POSTCARD_DEPARTMENT"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property POSTCARD_FINAL_RECIPIENT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "POSTCARD_FINAL_RECIPIENT"
                Else
                    Return "PARTNERS.POSTCARD_FINAL_RECIPIENT"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property POSTCARD_DESTINATION(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "POSTCARD_DESTINATION"
                Else
                    Return "PARTNERS.POSTCARD_DESTINATION"
                End If
            End Get
        End Property

        ''' <summary>
        ''' No property in this class reads or writes this entry or the one after it.
        ''' </summary>
        Public Shared ReadOnly Property HAS_STOCK_ITEM_PRICE_LIST(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "HAS_STOCK_ITEM_PRICE_LIST"
                Else
                    Return "PARTNERS.HAS_STOCK_ITEM_PRICE_LIST"
                End If
            End Get
        End Property

        Public Shared ReadOnly Property HAS_STOCK_ITEM_GROUP_PRICE_LIST(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "HAS_STOCK_ITEM_GROUP_PRICE_LIST"
                Else
                    Return "PARTNERS.HAS_STOCK_ITEM_GROUP_PRICE_LIST"
                End If
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_EAN backs Partner_Ean. BillingPlaceEan and DaDeliveryPlaceEan have no entry
        ''' here.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_EAN(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "PARTNER_EAN"
                Else
                    ' Partner_Ean does not use this qualified form, because it passes the table
                    ' name as a separate argument.
                    Return "PARTNERS.PARTNER_EAN"
                End If
            End Get
        End Property

    End Class

#End Region

End Class
