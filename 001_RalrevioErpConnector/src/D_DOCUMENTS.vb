''' <summary>
''' Record for one row of the DOCUMENTS table plus values carried alongside it. The column
''' properties keep no copy here; they read and write the inherited field store under
''' DataTableName and a ColumnNames name. The Properties region instead keeps a private field
''' for each value and pushes a copy to the store on every set. Items and Enclosures are plain
''' lists owned by this object. Because of the Serializable attribute, runtime serialization
''' takes every instance field, including both lists, so everything placed in them must be
''' serializable too or serialization fails.
''' </summary>
<Serializable()>
Public Class D_DOCUMENTS
    Inherits OrmD_ExternaIdentifier
    Implements I_DOCUMENTS

    ''' <summary>
    ''' Backing fields for the Properties region further down. Those getters read only these
    ''' fields. Each setter copies its value into the field store, but nothing copies a store
    ''' value back into a field.
    ''' </summary>
    Private paPartner_Type As eDocPartnerType
    ''' <summary>
    ''' Backing value for Partner_Email. It has no initializer, so a new document reads Nothing
    ''' through the interface until the Partner_Email setter runs once.
    ''' </summary>
    Private paPartner_Email As String
    ''' <summary>
    ''' Holds the first name given through I_DOCUMENTS.Partner_FirstName. It stays independent of
    ''' paPartner_Surname and of the PARTNER_NAME column, and no member here combines them.
    ''' </summary>
    Private paPartner_FirstName As String
    ''' <summary>
    ''' Surname kept on its own. Setting first name and surname in either order gives the same two
    ''' values, because neither setter reads the other field.
    ''' </summary>
    Private paPartner_Surname As String
    ''' <summary>
    ''' Kept as a String, so leading zeros, spaces or a plus sign survive exactly as given. Nothing
    ''' here parses or normalises it.
    ''' </summary>
    Private paPartner_Telephone_Number As String
    ''' <summary>
    ''' Read by the public Partner_Vat_No getter. A value placed in the store under "Partner_Vat_No"
    ''' by any route other than that setter never reaches this field.
    ''' </summary>
    Private paPartner_Vat_No As String
    ''' <summary>
    ''' Kept apart from the GUID_EXT column that Guid_Ext reads. Its store key is
    ''' "Partner_Guid_Ext", so writing one of the two leaves the other as it was.
    ''' </summary>
    Private paPartner_Guid_Ext As String
    ''' <summary>
    ''' The field name is paPartnerEAN while the property is Partner_Ean. Renaming either side means
    ''' updating both the getter and the setter so that they still use one and the same field.
    ''' </summary>
    Private paPartnerEAN As String
    ''' <summary>
    ''' First of twelve Doc_Ia fields, six names and six codes numbered 1 to 6. Each one is read and
    ''' written only by the private property with the matching name.
    ''' </summary>
    Private paDoc_Ia_Name_1 As String
    ''' <summary>
    ''' Linked to paDoc_Ia_Name_1 only by its number. Changing the name leaves this code untouched,
    ''' so a caller that replaces one of the pair must set the other as well.
    ''' </summary>
    Private paDoc_Ia_Code_1 As String
    Private paDoc_Ia_Name_2 As String
    Private paDoc_Ia_Code_2 As String
    Private paDoc_Ia_Name_3 As String
    Private paDoc_Ia_Code_3 As String
    ''' <summary>
    ''' Pair 4 of the Doc_Ia set. Like the others, it is written to the store under a literal key
    ''' such as "Doc_Ia_Name_4" and read back only from this field.
    ''' </summary>
    Private paDoc_Ia_Name_4 As String
    Private paDoc_Ia_Code_4 As String
    Private paDoc_Ia_Name_5 As String
    Private paDoc_Ia_Code_5 As String
    Private paDoc_Ia_Name_6 As String
    Private paDoc_Ia_Code_6 As String
    ''' <summary>
    ''' First of twelve Doc_Transfer_Ia fields. They are kept apart from the Doc_Ia fields above, so
    ''' copying values between the two sets is left to the caller.
    ''' </summary>
    Private paDoc_Transfer_Ia_Name_1 As String
    Private paDoc_Transfer_Ia_Code_1 As String
    Private paDoc_Transfer_Ia_Name_2 As String
    Private paDoc_Transfer_Ia_Code_2 As String
    Private paDoc_Transfer_Ia_Name_3 As String
    Private paDoc_Transfer_Ia_Code_3 As String
    ''' <summary>
    ''' Transfer pair 4. It stays unrelated to ColumnNames.ID_TRANSFER_IATREE_4_NAME, whose text is
    ''' a different store key.
    ''' </summary>
    Private paDoc_Transfer_Ia_Name_4 As String
    Private paDoc_Transfer_Ia_Code_4 As String
    Private paDoc_Transfer_Ia_Name_5 As String
    Private paDoc_Transfer_Ia_Code_5 As String
    Private paDoc_Transfer_Ia_Name_6 As String
    Private paDoc_Transfer_Ia_Code_6 As String
    ''' <summary>
    ''' Backing value for Partner_Billing_Place_Ean. It is one of three EAN fields in this class,
    ''' and each is stored under its own key.
    ''' </summary>
    Private paPartnerBillingPlaceEAN As String
    ''' <summary>
    ''' Delivery-place EAN that goes with the Da address names. The Partner_Da_* column properties
    ''' neither read nor write this field.
    ''' </summary>
    Private paPartnerDaDeliveryPlaceEAN As String
    ''' <summary>
    ''' Name half of the predefined stock pair. paStock_Predefined_Code is set separately, and
    ''' neither value is looked up through ColumnNames.ID_STOCKS_PREDEFINED.
    ''' </summary>
    Private paStock_Predefined_Name As String
    ''' <summary>
    ''' Code half of the predefined stock pair. It starts as Nothing and holds only what the
    ''' Stock_Predefined_Code setter last stored.
    ''' </summary>
    Private paStock_Predefined_Code As String
    ''' <summary>
    ''' Transfer stock code, kept apart from the TRANSFER_STOCK_NAME column. One document can carry
    ''' a code here and a different or empty name there.
    ''' </summary>
    Private paStock_Transfer_Code As String
    ''' <summary>
    ''' String backing for Lock. It is unrelated to the Integer IS_LOCKED column, so reading one
    ''' tells nothing about the other.
    ''' </summary>
    Private paLock As String
    ''' <summary>
    ''' Backing value for User. It holds text only, and no user id is derived from it in this class.
    ''' </summary>
    Private paUser As String
    ''' <summary>
    ''' HTML text of the description. It is stored under "Doc_Description_Html" and stays apart from
    ''' the DESCRIPTION column that Description reads.
    ''' </summary>
    Private paDocDescriptionHtml As String
    ''' <summary>
    ''' Backing field of the public Pv_Accept_Composites. Like the other fields here, it is the
    ''' only source its getter reads.
    ''' </summary>
    Private paPv_Accept_Composites As String

    ''' <summary>
    ''' A separate value from DataTableName that differs in case. Only DataTableName serves as
    ''' the table key in this class.
    ''' </summary>
    Public Shared ReadOnly Property UnitName As String
        Get
            ' Returns the fixed text "Documents", capital D and lower-case rest. An ordinal
            ' comparison with DataTableName, which is "DOCUMENTS", therefore reports the two as
            ' unequal.
            Return "Documents"
        End Get
    End Property
    ''' <summary>
    ''' Table key passed to every GetFieldValue and SetFieldValue call of the column properties.
    ''' Changing it changes where all of them read and write, but not the "DOCUMENTS." prefixes
    ''' in ColumnNames.
    ''' </summary>
    Public Shared ReadOnly Property DataTableName As String
        Get
            ' Every column getter and setter passes this text as the table argument, so Date_Due
            ' reads GetFieldValue(Of Date)("DOCUMENTS", "DATE_DUE"). The value matches the prefix
            ' that ColumnNames writes only while both are edited together.
            Return "DOCUMENTS"
        End Get
    End Property
    ''' <summary>
    ''' Returns the same shared name, so a caller holding only a base-class reference gets
    ''' "DOCUMENTS" as well.
    ''' </summary>
    Public Overrides ReadOnly Property GetDataTableName As String
        Get
            ' Delegates to the shared property instead of repeating the literal, so the override
            ' and DataTableName always return the same text.
            Return DataTableName
        End Get
    End Property
#Region "database columns"
    ''' <summary>
    ''' Datum vystavenia dokladu
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Date_Document(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Date
        Get
            ' The getter ignores param, raiseDataChange and isFromUser; only the setter passes
            ' them on. The column is the bare name from ColumnNames, for example
            ' "DATE_DOCUMENT" rather than "DOCUMENTS.DATE_DOCUMENT", because DataTableName
            ' supplies the table separately.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_DOCUMENT)
        End Get
        Set(ByVal value As Date)
            ' All three optional arguments go straight to SetFieldValue. doc.Date_Document(,
            ' False) = d sends raiseDataChange False. A plain doc.Date_Document = d sends the
            ' defaults Nothing, True and False. Every column property in this region takes the
            ' same argument list.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_DOCUMENT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' First of the interface bridges. Each private member like Issued can be reached only
    ''' through I_DOCUMENTS. It forwards to the public property with empty parentheses, so
    ''' interface reads and writes always use param Nothing, raiseDataChange True and isFromUser
    ''' False. The public property is Overridable, so an override in a derived class is also
    ''' what the interface reaches. The attribute carries the public property's name, here
    ''' Date_Document, not the bridge name Issued. Every bridge in this region keeps that rule.
    ''' </summary>
    <OrmRealDBName("Date_Document")>
    Private Property Issued As Date Implements I_DOCUMENTS.Date_Document
        Get
            ' Empty parentheses pick up all three defaults, so this read equals
            ' Date_Document(Nothing, True, False), and the getter ignores those arguments anyway.
            Return Date_Document()
        End Get
        Set(ByVal value As Date)
            ' An interface write cannot pass param or switch off raiseDataChange. A caller
            ' that needs either must hold a D_DOCUMENTS reference and call Date_Document
            ' directly.
            Date_Document() = value
        End Set
    End Property

    ''' <summary>
    ''' Built the same way as Date_Document: the three optional arguments matter only to the setter,
    ''' and the key is the bare text "DATE_CHANGED".
    ''' </summary>
    Public Overridable Property Date_Changed(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Date
        Get
            ' Nothing in this class stamps this date when another value changes; it holds only
            ' what was last set.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_CHANGED)
        End Get
        Set(ByVal value As Date)
            ' Writes under "DATE_CHANGED" only. DATE_USER_CHANGE and DATE_DELETED are other names
            ' in ColumnNames, and this setter leaves them as they are.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_CHANGED, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Bridge for I_DOCUMENTS.Date_Changed under the private name Date_Changed_Out. Like every
    ''' bridge, interface writes go out with raiseDataChange True.
    ''' </summary>
    <OrmRealDBName("Date_Changed")>
    Private Property Date_Changed_Out As Date Implements I_DOCUMENTS.Date_Changed
        Get
            ' Reads through the public Overridable property, so a derived class that overrides
            ' Date_Changed also changes what I_DOCUMENTS.Date_Changed returns.
            Return Date_Changed()
        End Get
        Set(ByVal value As Date)
            ' Assigns with the defaults, so every write that arrives through the interface carries
            ' param Nothing and isFromUser False.
            Date_Changed() = value
        End Set
    End Property


    ''' <summary>
    ''' doplnujuci text k predmetu dokladu
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Description(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns the DESCRIPTION column only. The DESCRIPTION_RTF name in ColumnNames is a
            ' separate key that this getter does not consult.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.DESCRIPTION)
        End Get
        Set(ByVal value As String)
            ' Stored as given, whether Nothing, empty or long text. The HTML value kept under
            ' "Doc_Description_Html" is not touched by this write.
            SetFieldValue(value, DataTableName, ColumnNames.DESCRIPTION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Bridge for I_DOCUMENTS.Doc_Description. The attribute keeps the public name Description,
    ''' whose column is DESCRIPTION.
    ''' </summary>
    <OrmRealDBName("Description")>
    Private Property Doc_Description As String Implements I_DOCUMENTS.Doc_Description
        Get
            ' The interface name Doc_Description and the public Description reach the same stored
            ' value, because this getter only forwards the call.
            Return Description()
        End Get
        Set(ByVal value As String)
            ' An I_DOCUMENTS writer changes the DESCRIPTION column here, with the three optional
            ' arguments at their defaults.
            Description() = value
        End Set
    End Property

    ''' <summary>
    ''' uvodny text
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Introduction_Text(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Plain text stored under "INTRODUCTION_TEXT". INTRODUCTION_TEXT_RTF is a different
            ' key, and this getter never falls back to it.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.INTRODUCTION_TEXT)
        End Get
        Set(ByVal value As String)
            ' Writing the plain text leaves any RTF form under INTRODUCTION_TEXT_RTF unchanged, so
            ' the two can drift apart unless a caller sets both.
            SetFieldValue(value, DataTableName, ColumnNames.INTRODUCTION_TEXT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute text equals the public property name, not the private bridge name
    ''' Introduction_Text_Out, which follows the rule every bridge here keeps.
    ''' </summary>
    <OrmRealDBName("Introduction_Text")>
    Private Property Introduction_Text_Out As String Implements I_DOCUMENTS.Introduction_Text
        Get
            ' Forwards to the public property, so the value read through I_DOCUMENTS is whatever
            ' GetFieldValue returns for "INTRODUCTION_TEXT".
            Return Introduction_Text()
        End Get
        Set(ByVal value As String)
            Introduction_Text() = value
        End Set
    End Property

    ''' <summary>
    ''' zaverecny text
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Final_Text(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads "FINAL_TEXT". The FINAL_TEXT_RTF key beside it in ColumnNames is neither read
            ' nor written by this property.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.FINAL_TEXT)
        End Get
        Set(ByVal value As String)
            ' A Nothing value is passed on to SetFieldValue unchanged; this setter does not turn
            ' it into an empty string.
            SetFieldValue(value, DataTableName, ColumnNames.FINAL_TEXT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute names Final_Text, the public property, even though the interface member is
    ''' reached through Final_Text_Out.
    ''' </summary>
    <OrmRealDBName("Final_Text")>
    Private Property Final_Text_Out As String Implements I_DOCUMENTS.Final_Text
        Get
            Return Final_Text()
        End Get
        Set(ByVal value As String)
            ' Uses the default arguments, so raiseDataChange is True for every interface write of
            ' the final text.
            Final_Text() = value
        End Set
    End Property

    ''' <summary>
    ''' text dodacieho listu pre exspediciu
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Delivery_Text(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads the DELIVERY_TEXT key; DELIVERY_TEXT_RTF is separate and has no property in
            ' this class.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.DELIVERY_TEXT)
        End Get
        Set(ByVal value As String)
            ' Only the plain delivery text changes here. The Delivery_Text summary describes its
            ' use, and the code adds no rule of its own.
            SetFieldValue(value, DataTableName, ColumnNames.DELIVERY_TEXT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Delivery_Text, not Delivery_Text_Out, so the two names
    ''' stay tied through the attribute.
    ''' </summary>
    <OrmRealDBName("Delivery_Text")>
    Private Property Delivery_Text_Out As String Implements I_DOCUMENTS.Delivery_Text
        Get
            Return Delivery_Text()
        End Get
        Set(ByVal value As String)
            ' Interface writers cannot suppress raiseDataChange here; they must call Delivery_Text
            ' on a D_DOCUMENTS reference to pass False.
            Delivery_Text() = value
        End Set
    End Property

    ''' <summary>
    ''' predmet dokladu
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Subject(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Subject is read from "SUBJECT". No value is computed from Description or
            ' Introduction_Text.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.SUBJECT)
        End Get
        Set(ByVal value As String)
            ' Stored as given. A later Description write leaves the subject as it was.
            SetFieldValue(value, DataTableName, ColumnNames.SUBJECT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Subject, while the interface member is implemented by
    ''' the private Subject_Out.
    ''' </summary>
    <OrmRealDBName("Subject")>
    Private Property Subject_Out As String Implements I_DOCUMENTS.Subject
        Get
            Return Subject()
        End Get
        Set(ByVal value As String)
            Subject() = value
        End Set
    End Property

    ''' <summary>
    ''' Datum prijatia dokladu
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Date_Admission(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Date
        Get
            ' Separate from Date_Recive even though both summaries read alike; neither
            ' property updates the other.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_ADMISSION)
        End Get
        Set(ByVal value As Date)
            ' Writes DATE_ADMISSION only. Setting the admission date moves none of the due,
            ' realization or receive dates.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_ADMISSION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Date_Admission, so a change to that name must be
    ''' copied here by hand.
    ''' </summary>
    <OrmRealDBName("Date_Admission")>
    Private Property Date_Admission_Out As Date Implements I_DOCUMENTS.Date_Admission
        Get
            ' Forwards with the defaults; the returned Date is the same one a direct read of
            ' Date_Admission() gives.
            Return Date_Admission()
        End Get
        Set(ByVal value As Date)
            Date_Admission() = value
        End Set
    End Property

    ''' <summary>
    ''' datum splatnosti dokladu
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Date_Due(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Date
        Get
            ' Typed Date, a value type, so the property never hands back Nothing. An unset
            ' date reaches callers as whatever Date value GetFieldValue returns. Nothing here
            ' derives it from a day count or from Date_Document.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_DUE)
        End Get
        Set(ByVal value As Date)
            ' Stores the given Date as is. A due date earlier than Date_Document is accepted here,
            ' since this setter does no comparison.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_DUE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute names Date_Due, the public property, and the column key is DATE_DUE, while
    ''' ColumnNames.DATE_DUE_DAYS is a different key.
    ''' </summary>
    <OrmRealDBName("Date_Due")>
    Private Property Date_Due_Out As Date Implements I_DOCUMENTS.Date_Due
        Get
            ' The interface read goes through the Overridable Date_Due, so a derived override is
            ' what I_DOCUMENTS.Date_Due returns.
            Return Date_Due()
        End Get
        Set(ByVal value As Date)
            Date_Due() = value
        End Set
    End Property

    ''' <summary>
    ''' Datum zdanitelneho plnenia
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Date_Chargebility_Date(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Date
        Get
            ' The spelling Chargebility appears in the property, the column
            ' DATE_CHARGEBILITY_DATE and the attribute. All three must stay alike for the
            ' bridge and the key to match.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_CHARGEBILITY_DATE)
        End Get
        Set(ByVal value As Date)
            ' Writes under "DATE_CHARGEBILITY_DATE". The similar
            ' ColumnNames.IST_CHARGEABILITY_DATE, spelled with "ABILITY", is a separate key.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_CHARGEBILITY_DATE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Spelled Chargebility to match the public property; correcting the spelling only here would
    ''' leave the attribute out of step with it.
    ''' </summary>
    <OrmRealDBName("Date_Chargebility_Date")>
    Private Property Date_Chargebility_Date_Out As Date Implements I_DOCUMENTS.Date_Chargebility_Date
        Get
            ' Forwards to the public property with empty parentheses, so all three optional
            ' arguments are at their defaults.
            Return Date_Chargebility_Date()
        End Get
        Set(ByVal value As Date)
            Date_Chargebility_Date() = value
        End Set
    End Property

    ''' <summary>
    ''' datum vydania dokladu
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Date_Release(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Date
        Get
            ' Reads DATE_RELEASE. Date_Document is a separate column, and this getter gives no
            ' fallback to it when the release date is unset.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_RELEASE)
        End Get
        Set(ByVal value As Date)
            ' Stored as given. Writing the release date stamps nothing into DATE_CHANGED.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_RELEASE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute holds the public name Date_Release, matching its private bridge
    ''' Date_Release_Out by the shared rule.
    ''' </summary>
    <OrmRealDBName("Date_Release")>
    Private Property Date_Release_Out As Date Implements I_DOCUMENTS.Date_Release
        Get
            Return Date_Release()
        End Get
        Set(ByVal value As Date)
            ' Interface writes pass param Nothing; only a D_DOCUMENTS caller can supply another
            ' param value.
            Date_Release() = value
        End Set
    End Property

    ''' <summary>
    ''' datum ocakavaneho plnenia
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Date_Exp_Realization(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Date
        Get
            ' Expected realization date under DATE_EXP_REALIZATION. It is kept apart from the
            ' actual DATE_REALIZATION below.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_EXP_REALIZATION)
        End Get
        Set(ByVal value As Date)
            ' Setting the expected date copies nothing into Date_Realization. A caller that wants
            ' both equal must set both.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_EXP_REALIZATION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute uses the public name Date_Exp_Realization, which keeps it tied to the property
    ''' and not to the bridge.
    ''' </summary>
    <OrmRealDBName("Date_Exp_Realization")>
    Private Property Date_Exp_Realization_Out As Date Implements I_DOCUMENTS.Date_Exp_Realization
        Get
            ' Forwards to the public getter, so a derived override of Date_Exp_Realization also
            ' answers interface reads.
            Return Date_Exp_Realization()
        End Get
        Set(ByVal value As Date)
            Date_Exp_Realization() = value
        End Set
    End Property

    ''' <summary>
    ''' skutocny datum plnenia
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Date_Realization(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Date
        Get
            ' Actual realization date under DATE_REALIZATION. The getter does not fall back to the
            ' expected date when this one is unset.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_REALIZATION)
        End Get
        Set(ByVal value As Date)
            ' Stored as given. An actual date before the expected date is accepted here, since no
            ' comparison is made.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_REALIZATION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Date_Realization, like every other bridge in this
    ''' region.
    ''' </summary>
    <OrmRealDBName("Date_Realization")>
    Private Property Date_Realization_Out As Date Implements I_DOCUMENTS.Date_Realization
        Get
            Return Date_Realization()
        End Get
        Set(ByVal value As Date)
            Date_Realization() = value
        End Set
    End Property

    ''' <summary>
    ''' date delivery date
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Date_Delivery_Date(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Date
        Get
            ' Reads DATE_DELIVERY_DATE; the key text repeats DATE, matching the public property
            ' name Date_Delivery_Date.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_DELIVERY_DATE)
        End Get
        Set(ByVal value As Date)
            ' Writes only the delivery date. The Delivery_Text column is a separate value and is
            ' not touched.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_DELIVERY_DATE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute carries Date_Delivery_Date, the public name, even though the bridge is called
    ''' Date_Delivery_Date_Out.
    ''' </summary>
    <OrmRealDBName("Date_Delivery_Date")>
    Private Property Date_Delivery_Date_Out As Date Implements I_DOCUMENTS.Date_Delivery_Date
        Get
            Return Date_Delivery_Date()
        End Get
        Set(ByVal value As Date)
            Date_Delivery_Date() = value
        End Set
    End Property

    ''' <summary>
    ''' datum prijatia dokladu
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Date_Recive(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Date
        Get
            ' The summary reads the same as Date_Admission's, but this is a separate column,
            ' DATE_RECIVE. Writing one date leaves the other unchanged.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_RECIVE)
        End Get
        Set(ByVal value As Date)
            ' Writes under "DATE_RECIVE". The interface calls this value Date_Receive, but only
            ' this misspelled key ever holds it.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_RECIVE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Bridge for I_DOCUMENTS.Date_Receive. The public property and the column keep the
    ''' spelling Recive (Date_Recive, DATE_RECIVE), and the attribute follows the public
    ''' property. Changing the spelling in only one of these places breaks the match between
    ''' them.
    ''' </summary>
    <OrmRealDBName("Date_Recive")>
    Private Property Date_Receive As Date Implements I_DOCUMENTS.Date_Receive
        Get
            ' Reads the Recive column even though the bridge is named Receive. Renaming the public
            ' property without the bridge would break this line at compile time.
            Return Date_Recive()
        End Get
        Set(ByVal value As Date)
            ' Interface writes through I_DOCUMENTS.Date_Receive land in DATE_RECIVE with the
            ' default arguments.
            Date_Recive() = value
        End Set
    End Property

    ''' <summary>
    ''' typ dopravy
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Transport_Type(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' A free string with no check against a list of allowed values.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.TRANSPORT_TYPE)
        End Get
        Set(ByVal value As String)
            ' Stored as given, so "", Nothing and any code or label are all accepted the same way.
            SetFieldValue(value, DataTableName, ColumnNames.TRANSPORT_TYPE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Transport_Type, and the column key is TRANSPORT_TYPE,
    ''' while ID_IST_TRANSPORT_TYPES is another key that this property leaves alone.
    ''' </summary>
    <OrmRealDBName("Transport_Type")>
    Private Property Transport_Type_Out As String Implements I_DOCUMENTS.Transport_Type
        Get
            Return Transport_Type()
        End Get
        Set(ByVal value As String)
            ' Forwards with the defaults; a D_DOCUMENTS caller who needs raiseDataChange False
            ' must call Transport_Type directly.
            Transport_Type() = value
        End Set
    End Property

    ''' <summary>
    ''' sposob platby
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Payment_Type(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' A free string with no check against a list of allowed values.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PAYMENT_TYPE)
        End Get
        Set(ByVal value As String)
            ' Writes under "PAYMENT_TYPE". PAYMENT_STATUS and PAYMENT_REMAINING are separate keys
            ' and do not change.
            SetFieldValue(value, DataTableName, ColumnNames.PAYMENT_TYPE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Payment_Type, tying the bridge to its column.
    ''' </summary>
    <OrmRealDBName("Payment_Type")>
    Private Property Payment_Type_Out As String Implements I_DOCUMENTS.Payment_Type
        Get
            ' Forwards to the public getter with empty parentheses; the returned string is what
            ' GetFieldValue(Of String) gives for "PAYMENT_TYPE".
            Return Payment_Type()
        End Get
        Set(ByVal value As String)
            Payment_Type() = value
        End Set
    End Property

    ''' <summary>
    ''' Menovy kurz
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Exchange_Rate(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
        Get
            ' Stored as given. There is no check for a zero or negative rate, and changing the
            ' rate recalculates neither Sum_Lc nor Sum_Vat_Lc.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.EXCHANGE_RATE)
        End Get
        Set(ByVal value As Decimal)
            ' Writes EXCHANGE_RATE only. FIXED_EXCHANGE_RATE and IST_EXCHANGE_RATE are other keys
            ' in ColumnNames and are left unchanged.
            SetFieldValue(value, DataTableName, ColumnNames.EXCHANGE_RATE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Bridge for I_DOCUMENTS.Exchange_Rate under the private name Currency_Rate. The attribute
    ''' keeps the public name Exchange_Rate.
    ''' </summary>
    <OrmRealDBName("Exchange_Rate")>
    Private Property Currency_Rate As Decimal Implements I_DOCUMENTS.Exchange_Rate
        Get
            ' The bridge name Currency_Rate differs from the interface member Exchange_Rate, but
            ' both reach the same EXCHANGE_RATE value.
            Return Exchange_Rate()
        End Get
        Set(ByVal value As Decimal)
            ' Decimal keeps the rate exactly as given, for example 25.123 stays 25.123, and no
            ' rounding is applied here.
            Exchange_Rate() = value
        End Set
    End Property

    ''' <summary>
    ''' Currency name kept as text under FOREIGN_CURRENCY_NAME. The class never reads this name to
    ''' find an exchange rate.
    ''' </summary>
    Public Overridable Property Foreign_Currency_Name(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns the stored name as it is. No currency code is looked up from ID_CURR.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.FOREIGN_CURRENCY_NAME)
        End Get
        Set(ByVal value As String)
            ' Stored as given. Changing the currency name leaves Exchange_Rate and the Sum values
            ' untouched.
            SetFieldValue(value, DataTableName, ColumnNames.FOREIGN_CURRENCY_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Bridge for I_DOCUMENTS.Curr. The attribute names the public property
    ''' Foreign_Currency_Name, whose column is FOREIGN_CURRENCY_NAME. ColumnNames.ID_CURR is a
    ''' different column and is not set here.
    ''' </summary>
    <OrmRealDBName("Foreign_Currency_Name")>
    Private Property Curr As String Implements I_DOCUMENTS.Curr
        Get
            ' The interface member is called Curr, but this getter returns the currency name, not
            ' an id.
            Return Foreign_Currency_Name()
        End Get
        Set(ByVal value As String)
            ' Interface writers of Curr change FOREIGN_CURRENCY_NAME, with the default optional
            ' arguments.
            Foreign_Currency_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Cena celkom
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Sum(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
        Get
            ' Stored as given. It is not summed from Items, so adding or removing items leaves
            ' it unchanged.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.SUM)
        End Get
        Set(ByVal value As Decimal)
            ' Uses ColumnNames.SUM, which is declared as [SUM] in brackets but referenced here
            ' without them.
            SetFieldValue(value, DataTableName, ColumnNames.SUM, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute carries the public name Sum; the bridge Sum_Out exists only to implement
    ''' I_DOCUMENTS.Sum.
    ''' </summary>
    <OrmRealDBName("Sum")>
    Private Property Sum_Out As Decimal Implements I_DOCUMENTS.Sum
        Get
            ' Forwards to Sum(). With two items worth 10 and 20, this still returns whatever was
            ' last stored, not 30.
            Return Sum()
        End Get
        Set(ByVal value As Decimal)
            ' Interface writes of Sum go out with raiseDataChange True, so they cannot be made
            ' silently through I_DOCUMENTS.
            Sum() = value
        End Set
    End Property

    ''' <summary>
    ''' A column of its own next to Sum. This class does no currency conversion. With Sum = 100
    ''' and Exchange_Rate = 2, Sum_Lc still holds whatever was last set into it, neither 200 nor
    ''' 50 unless a caller wrote that.
    ''' </summary>
    Public Overridable Property Sum_Lc(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
        Get
            ' Reads "SUM_LC" as stored. No figure is computed here from Sum and Exchange_Rate.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.SUM_LC)
        End Get
        Set(ByVal value As Decimal)
            ' Writes the local-currency total on its own; Sum and Sum_Vat_Lc keep their previous
            ' values.
            SetFieldValue(value, DataTableName, ColumnNames.SUM_LC, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Sum_Lc, matching the rule shared by every bridge.
    ''' </summary>
    <OrmRealDBName("Sum_Lc")>
    Private Property Sum_Lc_Out As Decimal Implements I_DOCUMENTS.Sum_Lc
        Get
            Return Sum_Lc()
        End Get
        Set(ByVal value As Decimal)
            ' Assigns through the public property with defaults, so a derived override of Sum_Lc
            ' also sees interface writes.
            Sum_Lc() = value
        End Set
    End Property

    ''' <summary>
    ''' Set independently of Sum; this class derives neither value from the other or from the
    ''' items.
    ''' </summary>
    Public Overridable Property Sum_Vat(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
        Get
            ' Reads SUM_VAT. ColumnNames also has VAT and SUM_VAT_WITHOUT_DEDUCTIONS, which are
            ' separate keys not read here.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.SUM_VAT)
        End Get
        Set(ByVal value As Decimal)
            ' Stored as given; the setter does not check that Sum_Vat is at least Sum.
            SetFieldValue(value, DataTableName, ColumnNames.SUM_VAT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute names Sum_Vat, the public property, not the private Sum_Vat_Out.
    ''' </summary>
    <OrmRealDBName("Sum_Vat")>
    Private Property Sum_Vat_Out As Decimal Implements I_DOCUMENTS.Sum_Vat
        Get
            Return Sum_Vat()
        End Get
        Set(ByVal value As Decimal)
            Sum_Vat() = value
        End Set
    End Property

    ''' <summary>
    ''' Same rule as Sum_Lc: nothing here converts Sum_Vat by Exchange_Rate, so the two can
    ''' differ from any rate-based figure.
    ''' </summary>
    Public Overridable Property Sum_Vat_Lc(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
        Get
            ' Reads SUM_VAT_LC. VAT_LC is a different key that this getter ignores.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.SUM_VAT_LC)
        End Get
        Set(ByVal value As Decimal)
            ' Writing Sum_Vat_Lc changes only this key; Sum_Vat keeps its own stored value.
            SetFieldValue(value, DataTableName, ColumnNames.SUM_VAT_LC, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Sum_Vat_Lc for the bridge that implements
    ''' I_DOCUMENTS.Sum_Vat_Lc.
    ''' </summary>
    <OrmRealDBName("Sum_Vat_Lc")>
    Private Property Sum_Vat_Lc_Out As Decimal Implements I_DOCUMENTS.Sum_Vat_Lc
        Get
            Return Sum_Vat_Lc()
        End Get
        Set(ByVal value As Decimal)
            Sum_Vat_Lc() = value
        End Set
    End Property

    ''' <summary>
    ''' Transfer Warehouse name
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Transfer_Stock_Name(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Holds only the name. ColumnNames.ID_TRANSFER_STOCK is a different column that
            ' this property does not set.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.TRANSFER_STOCK_NAME)
        End Get
        Set(ByVal value As String)
            ' Writes under "TRANSFER_STOCK_NAME". The TRANSFER_STOCK_CODE key in ColumnNames is a
            ' different string and is not updated.
            SetFieldValue(value, DataTableName, ColumnNames.TRANSFER_STOCK_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Bridge for I_DOCUMENTS.Stock_Transfer_Name. The public property and the column put the
    ''' words as Transfer_Stock (TRANSFER_STOCK_NAME), and the attribute follows the public
    ''' property.
    ''' </summary>
    <OrmRealDBName("Transfer_Stock_Name")>
    Private Property Stock_Transfer_Name_Out As String Implements I_DOCUMENTS.Stock_Transfer_Name
        Get
            ' The interface name Stock_Transfer_Name reads the Transfer_Stock_Name column through
            ' this forward.
            Return Transfer_Stock_Name()
        End Get
        Set(ByVal value As String)
            ' Interface writes change only the name; the Stock_Transfer_Code value in the
            ' Properties region is left as it was.
            Transfer_Stock_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Interné číslo účtovného hospodárskeho prípadu
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Ns_Code(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Ns_Code, Ns_Evid_Code and Ns_Number are three separate columns; none is composed
            ' from the others here.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.NS_CODE)
        End Get
        Set(ByVal value As String)
            ' Stored as given under NS_CODE. ID_NS is another key, and nothing here resolves one
            ' from the other.
            SetFieldValue(value, DataTableName, ColumnNames.NS_CODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Ns_Code, like every bridge in this region.
    ''' </summary>
    <OrmRealDBName("Ns_Code")>
    Private Property Ns_Code_Out As String Implements I_DOCUMENTS.Ns_Code
        Get
            ' Forwards with empty parentheses, so the read matches Ns_Code(Nothing, True, False).
            Return Ns_Code()
        End Get
        Set(ByVal value As String)
            Ns_Code() = value
        End Set
    End Property

    ''' <summary>
    ''' kód dokladu ekonomickej evidencie
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Ns_Evid_Code(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads NS_EVID_CODE as stored. It is not built from Ns_Code and Ns_Number.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.NS_EVID_CODE)
        End Get
        Set(ByVal value As String)
            ' Writing this code leaves NS_CODE and NS_NUMBER as they were.
            SetFieldValue(value, DataTableName, ColumnNames.NS_EVID_CODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Ns_Evid_Code, not the bridge name Ns_Evid_Code_Out.
    ''' </summary>
    <OrmRealDBName("Ns_Evid_Code")>
    Private Property Ns_Evid_Code_Out As String Implements I_DOCUMENTS.Ns_Evid_Code
        Get
            Return Ns_Evid_Code()
        End Get
        Set(ByVal value As String)
            Ns_Evid_Code() = value
        End Set
    End Property

    ''' <summary>
    ''' cislo doklada ekonomickej evidencie
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Ns_Number(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns the stored text under NS_NUMBER. Separate keys such as
            ' LINKED_DOCUMENT_NS_NUMBER and DEVICE_NS_NUMBER are not consulted.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.NS_NUMBER)
        End Get
        Set(ByVal value As String)
            ' Stored as a string, so a number such as "0012" keeps its leading zeros.
            SetFieldValue(value, DataTableName, ColumnNames.NS_NUMBER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute holds Ns_Number, the public name, for the I_DOCUMENTS.Ns_Number bridge.
    ''' </summary>
    <OrmRealDBName("Ns_Number")>
    Private Property Ns_Number_Out As String Implements I_DOCUMENTS.Ns_Number
        Get
            Return Ns_Number()
        End Get
        Set(ByVal value As String)
            Ns_Number() = value
        End Set
    End Property

    ''' <summary>
    ''' Account_Number, Bank_Code, Iban and Swift are separate columns. None is built from or
    ''' checked against another.
    ''' </summary>
    Public Overridable Property Account_Number(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads ACCOUNT_NUMBER only. BANK_ACCOUNT_DATA is a separate key in ColumnNames that
            ' this getter does not read.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_NUMBER)
        End Get
        Set(ByVal value As String)
            ' Stored as given, with no account format check or split into parts.
            SetFieldValue(value, DataTableName, ColumnNames.ACCOUNT_NUMBER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Account_Number, keeping the bridge tied to the column.
    ''' </summary>
    <OrmRealDBName("Account_Number")>
    Private Property Account_Number_Out As String Implements I_DOCUMENTS.Account_Number
        Get
            Return Account_Number()
        End Get
        Set(ByVal value As String)
            Account_Number() = value
        End Set
    End Property

    ''' <summary>
    ''' variabilny symbol
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Variable_Symbol(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' A string, not a number. The value is passed on unchanged, with no digit or
            ' length check here. The same holds for Specific_Symbol and Constant_Symbol.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.VARIABLE_SYMBOL)
        End Get
        Set(ByVal value As String)
            ' Written under "VARIABLE_SYMBOL" as text, so "0001" and "1" are two different stored
            ' values.
            SetFieldValue(value, DataTableName, ColumnNames.VARIABLE_SYMBOL, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute names Variable_Symbol, the public property, for the Variable_Symbol_Out
    ''' bridge.
    ''' </summary>
    <OrmRealDBName("Variable_Symbol")>
    Private Property Variable_Symbol_Out As String Implements I_DOCUMENTS.Variable_Symbol
        Get
            ' Forwards to the public getter, so a derived override also answers
            ' I_DOCUMENTS.Variable_Symbol.
            Return Variable_Symbol()
        End Get
        Set(ByVal value As String)
            Variable_Symbol() = value
        End Set
    End Property

    ''' <summary>
    ''' specificky symbol
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Specific_Symbol(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads SPECIFIC_SYMBOL. Variable_Symbol and Constant_Symbol are separate keys and are
            ' not combined with it.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.SPECIFIC_SYMBOL)
        End Get
        Set(ByVal value As String)
            ' Stored as given, in the same way as the variable symbol.
            SetFieldValue(value, DataTableName, ColumnNames.SPECIFIC_SYMBOL, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Specific_Symbol.
    ''' </summary>
    <OrmRealDBName("Specific_Symbol")>
    Private Property Specific_Symbol_Out As String Implements I_DOCUMENTS.Specific_Symbol
        Get
            Return Specific_Symbol()
        End Get
        Set(ByVal value As String)
            Specific_Symbol() = value
        End Set
    End Property

    ''' <summary>
    ''' Bank code kept as text under BANK_CODE. BANK_NAME is another key, and it is not filled from
    ''' this code.
    ''' </summary>
    Public Overridable Property Bank_Code(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns the stored code as it is, with no lookup of a bank name.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.BANK_CODE)
        End Get
        Set(ByVal value As String)
            ' Writing the bank code leaves Iban and Swift unchanged; none of them is derived from
            ' another.
            SetFieldValue(value, DataTableName, ColumnNames.BANK_CODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Bank_Code for the Bank_Code_Out bridge.
    ''' </summary>
    <OrmRealDBName("Bank_Code")>
    Private Property Bank_Code_Out As String Implements I_DOCUMENTS.Bank_Code
        Get
            Return Bank_Code()
        End Get
        Set(ByVal value As String)
            Bank_Code() = value
        End Set
    End Property

    ''' <summary>
    ''' Konstantny symbol
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Constant_Symbol(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads CONSTANT_SYMBOL as stored text.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.CONSTANT_SYMBOL)
        End Get
        Set(ByVal value As String)
            ' Stored as given, with no length check, exactly like the other symbol setters.
            SetFieldValue(value, DataTableName, ColumnNames.CONSTANT_SYMBOL, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Constant_Symbol.
    ''' </summary>
    <OrmRealDBName("Constant_Symbol")>
    Private Property Constant_Symbol_Out As String Implements I_DOCUMENTS.Constant_Symbol
        Get
            Return Constant_Symbol()
        End Get
        Set(ByVal value As String)
            Constant_Symbol() = value
        End Set
    End Property

    ''' <summary>
    ''' Udaj o obstarani
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property External_Number(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads EXTERNAL_NUMBER. Origin_Number and Ns_Number_Partner are separate keys and are
            ' not read here.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.EXTERNAL_NUMBER)
        End Get
        Set(ByVal value As String)
            ' Stored as given; it is not checked for uniqueness against other documents.
            SetFieldValue(value, DataTableName, ColumnNames.EXTERNAL_NUMBER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name External_Number.
    ''' </summary>
    <OrmRealDBName("External_Number")>
    Private Property External_Number_Out As String Implements I_DOCUMENTS.External_Number
        Get
            Return External_Number()
        End Get
        Set(ByVal value As String)
            External_Number() = value
        End Set
    End Property

    ''' <summary>
    ''' Stav platby
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Payment_Status(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
        Get
            ' Typed Decimal and stored as given. Payment_Remaining and Payment_Status_Lc are
            ' separate columns and are not derived from it here.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.PAYMENT_STATUS)
        End Get
        Set(ByVal value As Decimal)
            ' Writes PAYMENT_STATUS only. With Sum 100 and a status of 40, Payment_Remaining still
            ' holds whatever was set into it, not 60.
            SetFieldValue(value, DataTableName, ColumnNames.PAYMENT_STATUS, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Payment_Status for the Payment_Status_Out bridge.
    ''' </summary>
    <OrmRealDBName("Payment_Status")>
    Private Property Payment_Status_Out As Decimal Implements I_DOCUMENTS.Payment_Status
        Get
            ' Forwards to the public Decimal getter, so interface readers get the same value a
            ' D_DOCUMENTS reader does.
            Return Payment_Status()
        End Get
        Set(ByVal value As Decimal)
            Payment_Status() = value
        End Set
    End Property

    ''' <summary>
    ''' Zostatok na zaplaten
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Payment_Remaining(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
        Get
            ' Not computed from Sum or Payment_Status; it holds whatever was last set.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.PAYMENT_REMAINING)
        End Get
        Set(ByVal value As Decimal)
            ' Stored as given. A negative remainder or one larger than Sum is accepted, and
            ' PAYMENT_EXCESS is a separate key left untouched.
            SetFieldValue(value, DataTableName, ColumnNames.PAYMENT_REMAINING, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Payment_Remaining.
    ''' </summary>
    <OrmRealDBName("Payment_Remaining")>
    Private Property Payment_Remaining_Out As Decimal Implements I_DOCUMENTS.Payment_Remaining
        Get
            ' Forwards with empty parentheses; the value is not recomputed on read.
            Return Payment_Remaining()
        End Get
        Set(ByVal value As Decimal)
            Payment_Remaining() = value
        End Set
    End Property

    ''' <summary>
    ''' Stav platby v LC
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Payment_Status_Lc(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
        Get
            ' Set independently of Payment_Status; there is no conversion by Exchange_Rate
            ' here.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.PAYMENT_STATUS_LC)
        End Get
        Set(ByVal value As Decimal)
            ' Writes PAYMENT_STATUS_LC only; Payment_Status keeps its own value.
            SetFieldValue(value, DataTableName, ColumnNames.PAYMENT_STATUS_LC, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute names Payment_Status_Lc, the public property.
    ''' </summary>
    <OrmRealDBName("Payment_Status_Lc")>
    Private Property Payment_Status_Lc_Out As Decimal Implements I_DOCUMENTS.Payment_Status_Lc
        Get
            Return Payment_Status_Lc()
        End Get
        Set(ByVal value As Decimal)
            Payment_Status_Lc() = value
        End Set
    End Property

    ''' <summary>
    ''' provizia 
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Commission(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' A string column. ColumnNames also lists COMMISSION_NAME and COMMISSION_NSCODE,
            ' which this property does not set.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.COMMISSION)
        End Get
        Set(ByVal value As String)
            ' Writes the COMMISSION key only. COMMISSION_IDNS and ID_NS_COMMISSION are further
            ' keys that stay as they were.
            SetFieldValue(value, DataTableName, ColumnNames.COMMISSION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Commission.
    ''' </summary>
    <OrmRealDBName("Commission")>
    Private Property Commission_Out As String Implements I_DOCUMENTS.Commission
        Get
            ' Forwards to the public String getter under the default arguments.
            Return Commission()
        End Get
        Set(ByVal value As String)
            Commission() = value
        End Set
    End Property

    ''' <summary>
    ''' IBAN
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Iban(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Stored as given, with no IBAN checksum or format check here.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.IBAN)
        End Get
        Set(ByVal value As String)
            ' Stored under "IBAN" as given, so spaces inside the value are kept exactly as
            ' written.
            SetFieldValue(value, DataTableName, ColumnNames.IBAN, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Iban for the Iban_Out bridge.
    ''' </summary>
    <OrmRealDBName("Iban")>
    Private Property Iban_Out As String Implements I_DOCUMENTS.Iban
        Get
            Return Iban()
        End Get
        Set(ByVal value As String)
            Iban() = value
        End Set
    End Property

    ''' <summary>
    ''' SWIFT
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Swift(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Stored as given, with no length or format check here.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.SWIFT)
        End Get
        Set(ByVal value As String)
            ' Written under "SWIFT" unchanged. Neither Iban nor Bank_Code is checked against it.
            SetFieldValue(value, DataTableName, ColumnNames.SWIFT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Swift.
    ''' </summary>
    <OrmRealDBName("Swift")>
    Private Property Swift_Out As String Implements I_DOCUMENTS.Swift
        Get
            Return Swift()
        End Get
        Set(ByVal value As String)
            Swift() = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike most columns here, this property is typed by an enum, eDocumentTotalPriceCalculation,
    ''' so callers pass a member of that enum and not a raw number.
    ''' </summary>
    Public Overridable Property Total_Price_Calculation(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As eDocumentTotalPriceCalculation
        Get
            ' The enum type is handed to GetFieldValue, which decides how the stored value
            ' becomes an eDocumentTotalPriceCalculation. The setter passes the enum value on
            ' as it is.
            Return GetFieldValue(Of eDocumentTotalPriceCalculation)(DataTableName, ColumnNames.TOTAL_PRICE_CALCULATION)
        End Get
        Set(ByVal value As eDocumentTotalPriceCalculation)
            ' Passes the enum value itself to SetFieldValue, which decides how it is stored.
            SetFieldValue(value, DataTableName, ColumnNames.TOTAL_PRICE_CALCULATION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Total_Price_Calculation for the bridge.
    ''' </summary>
    <OrmRealDBName("Total_Price_Calculation")>
    Private Property Total_Price_Calculation_Out As eDocumentTotalPriceCalculation Implements I_DOCUMENTS.Total_Price_Calculation
        Get
            ' Forwards to the typed getter, so interface readers also receive an
            ' eDocumentTotalPriceCalculation value.
            Return Total_Price_Calculation()
        End Get
        Set(ByVal value As eDocumentTotalPriceCalculation)
            Total_Price_Calculation() = value
        End Set
    End Property

    ''' <summary>
    ''' Separate from Ns_Number; neither is filled from the other.
    ''' </summary>
    Public Overridable Property Ns_Number_Partner(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads NS_NUMBER_PARTNER as stored. The PARTNER_NS_CODE key is another column and is
            ' not read here.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.NS_NUMBER_PARTNER)
        End Get
        Set(ByVal value As String)
            ' Stored as given; writing it leaves the document's own Ns_Number unchanged.
            SetFieldValue(value, DataTableName, ColumnNames.NS_NUMBER_PARTNER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Ns_Number_Partner.
    ''' </summary>
    <OrmRealDBName("Ns_Number_Partner")>
    Private Property Ns_Number_Partner_Out As String Implements I_DOCUMENTS.Ns_Number_Partner
        Get
            Return Ns_Number_Partner()
        End Get
        Set(ByVal value As String)
            Ns_Number_Partner() = value
        End Set
    End Property


    ''' <summary>
    ''' Takes the same three optional arguments as every column property here. Only the setter uses
    ''' them, and the getter returns an Integer.
    ''' </summary>
    Public Overridable Property Is_Locked(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Integer
        Get
            ' Integer, not Boolean. The class stores any value it is given and attaches no
            ' meaning to particular numbers. It is separate from the string Lock in the
            ' Properties region.
            Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.IS_LOCKED)
        End Get
        Set(ByVal value As Integer)
            ' Stores the Integer as given, so 0, 1, 2 and negative values are all passed on alike.
            SetFieldValue(value, DataTableName, ColumnNames.IS_LOCKED, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute names Is_Locked, the public property, while Lock in the Properties region is a
    ''' different, string-typed member.
    ''' </summary>
    <OrmRealDBName("Is_Locked")>
    Private Property Is_Locked_Out As Integer Implements I_DOCUMENTS.Is_Locked
        Get
            ' Forwards to the Integer getter; interface readers get the same number as direct
            ' readers.
            Return Is_Locked()
        End Get
        Set(ByVal value As Integer)
            Is_Locked() = value
        End Set
    End Property

    ''' <summary>
    ''' Stav dokladu
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Document_State(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' A text state. ColumnNames.ID_DOCUMENT_STATES is a separate column that this
            ' property does not set.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.DOCUMENT_STATE)
        End Get
        Set(ByVal value As String)
            ' Writes DOCUMENT_STATE text only. RESERVATION_STATE is a separate key in ColumnNames
            ' and is left alone.
            SetFieldValue(value, DataTableName, ColumnNames.DOCUMENT_STATE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Document_State.
    ''' </summary>
    <OrmRealDBName("Document_State")>
    Private Property Document_State_Out As String Implements I_DOCUMENTS.Document_State
        Get
            ' Forwards with the defaults, so the read matches Document_State(Nothing, True,
            ' False).
            Return Document_State()
        End Get
        Set(ByVal value As String)
            Document_State() = value
        End Set
    End Property

    ''' <summary>
    ''' Partner_Reg and Partner_Tax are plain strings with no format check, stored independently
    ''' of Partner_Vat_No.
    ''' </summary>
    Public Overridable Property Partner_Reg(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads PARTNER_REG as stored, with no lookup through ID_PARTNER.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_REG)
        End Get
        Set(ByVal value As String)
            ' Stored as given; writing it leaves PARTNER_TAX unchanged.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_REG, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Partner_Reg.
    ''' </summary>
    <OrmRealDBName("Partner_Reg")>
    Private Property Partner_Reg_Out As String Implements I_DOCUMENTS.Partner_Reg
        Get
            Return Partner_Reg()
        End Get
        Set(ByVal value As String)
            Partner_Reg() = value
        End Set
    End Property

    ''' <summary>
    ''' Tax number kept under PARTNER_TAX with the same three optional arguments as every column
    ''' property.
    ''' </summary>
    Public Overridable Property Partner_Tax(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns the stored text. It is not derived from Partner_Vat_No or Partner_Reg.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_TAX)
        End Get
        Set(ByVal value As String)
            ' Writing the tax number leaves Partner_Vat_No, Partner_Vat_No_State and
            ' Partner_Vat_No_Num as they were.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_TAX, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Partner_Tax.
    ''' </summary>
    <OrmRealDBName("Partner_Tax")>
    Private Property Partner_Tax_Out As String Implements I_DOCUMENTS.Partner_Tax
        Get
            Return Partner_Tax()
        End Get
        Set(ByVal value As String)
            Partner_Tax() = value
        End Set
    End Property

    ''' <summary>
    ''' Text stored under PARTNER_CENTER. It is independent of Partner_Department.
    ''' </summary>
    Public Overridable Property Partner_Center(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns the stored center text with no lookup.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_CENTER)
        End Get
        Set(ByVal value As String)
            ' Stored as given, so Nothing and "" both pass to SetFieldValue unchanged.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_CENTER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Partner_Center.
    ''' </summary>
    <OrmRealDBName("Partner_Center")>
    Private Property Partner_Center_Out As String Implements I_DOCUMENTS.Partner_Center
        Get
            Return Partner_Center()
        End Get
        Set(ByVal value As String)
            Partner_Center() = value
        End Set
    End Property

    ''' <summary>
    ''' Department text under PARTNER_DEPARTMENT, set on its own.
    ''' </summary>
    Public Overridable Property Partner_Department(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads the stored value only; no default is supplied when it is empty.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_DEPARTMENT)
        End Get
        Set(ByVal value As String)
            ' Writing the department leaves Partner_Center as it was.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_DEPARTMENT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Partner_Department.
    ''' </summary>
    <OrmRealDBName("Partner_Department")>
    Private Property Partner_Department_Out As String Implements I_DOCUMENTS.Partner_Department
        Get
            Return Partner_Department()
        End Get
        Set(ByVal value As String)
            Partner_Department() = value
        End Set
    End Property

    ''' <summary>
    ''' First of three independent address sets: Partner_*, Partner_Pa_* and Partner_Da_*.
    ''' Filling one set copies nothing into the others, so an empty Pa or Da set stays empty.
    ''' </summary>
    Public Overridable Property Partner_Street(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads PARTNER_STREET only. PARTNER_ADDRESS is a separate key in ColumnNames, and no
            ' full address is built here.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_STREET)
        End Get
        Set(ByVal value As String)
            ' Street and house number are separate keys, so writing "Main St 5" here stores the
            ' whole text as the street and leaves PARTNER_STREET_NO unchanged.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_STREET, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Partner_Street.
    ''' </summary>
    <OrmRealDBName("Partner_Street")>
    Private Property Partner_Street_Out As String Implements I_DOCUMENTS.Partner_Street
        Get
            Return Partner_Street()
        End Get
        Set(ByVal value As String)
            Partner_Street() = value
        End Set
    End Property

    ''' <summary>
    ''' House number kept as text, so values such as "12A" or "5/7" are stored as given.
    ''' </summary>
    Public Overridable Property Partner_Street_No(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns PARTNER_STREET_NO as stored.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_STREET_NO)
        End Get
        Set(ByVal value As String)
            ' Writing the number leaves Partner_Street untouched.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_STREET_NO, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Partner_Street_No.
    ''' </summary>
    <OrmRealDBName("Partner_Street_No")>
    Private Property Partner_Street_No_Out As String Implements I_DOCUMENTS.Partner_Street_No
        Get
            Return Partner_Street_No()
        End Get
        Set(ByVal value As String)
            Partner_Street_No() = value
        End Set
    End Property

    ''' <summary>
    ''' Postcode kept as a string, so leading zeros and inner spaces are preserved.
    ''' </summary>
    Public Overridable Property Partner_Postcode(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads PARTNER_POSTCODE; nothing here checks it against Partner_City.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_POSTCODE)
        End Get
        Set(ByVal value As String)
            ' Stored as given, with no format check for any country.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_POSTCODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Partner_Postcode.
    ''' </summary>
    <OrmRealDBName("Partner_Postcode")>
    Private Property Partner_Postcode_Out As String Implements I_DOCUMENTS.Partner_Postcode
        Get
            Return Partner_Postcode()
        End Get
        Set(ByVal value As String)
            Partner_Postcode() = value
        End Set
    End Property

    ''' <summary>
    ''' Text only. ColumnNames.PARTNER_ID_CITIES is a separate column that this property does
    ''' not set.
    ''' </summary>
    Public Overridable Property Partner_City(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns the stored city text.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_CITY)
        End Get
        Set(ByVal value As String)
            ' Writes only the city text. PARTNER_ID_CITIES_FREE is yet another key that stays
            ' unchanged.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_CITY, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Partner_City.
    ''' </summary>
    <OrmRealDBName("Partner_City")>
    Private Property Partner_City_Out As String Implements I_DOCUMENTS.Partner_City
        Get
            Return Partner_City()
        End Get
        Set(ByVal value As String)
            Partner_City() = value
        End Set
    End Property

    ''' <summary>
    ''' Text only. ColumnNames.PARTNER_ID_STATES is a separate column that this property does
    ''' not set.
    ''' </summary>
    Public Overridable Property Partner_State(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns the stored state text.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_STATE)
        End Get
        Set(ByVal value As String)
            ' Writes only the state text. PARTNER_ID_STATES_FREE is another key that stays as it
            ' was.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_STATE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Partner_State.
    ''' </summary>
    <OrmRealDBName("Partner_State")>
    Private Property Partner_State_Out As String Implements I_DOCUMENTS.Partner_State
        Get
            Return Partner_State()
        End Get
        Set(ByVal value As String)
            Partner_State() = value
        End Set
    End Property


    ''' <summary>
    '''  Ulica (Odberatel alt)
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Partner_Pa_Street(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads PARTNER_PA_STREET. Nothing falls back to Partner_Street when this one is
            ' empty.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_PA_STREET)
        End Get
        Set(ByVal value As String)
            ' Writing the Pa street leaves the main and Da streets unchanged.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_PA_STREET, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Partner_Pa_Street.
    ''' </summary>
    <OrmRealDBName("Partner_Pa_Street")>
    Private Property Partner_Pa_Street_Out As String Implements I_DOCUMENTS.Partner_Pa_Street
        Get
            Return Partner_Pa_Street()
        End Get
        Set(ByVal value As String)
            Partner_Pa_Street() = value
        End Set
    End Property

    ''' <summary>
    ''' Cislo ulice alt odberatel
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Partner_Pa_Street_No(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns PARTNER_PA_STREET_NO as stored text.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_PA_STREET_NO)
        End Get
        Set(ByVal value As String)
            ' Stored as given; PARTNER_PA_STREET_COMPLETE is a separate key and is not rebuilt
            ' from street and number.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_PA_STREET_NO, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Partner_Pa_Street_No.
    ''' </summary>
    <OrmRealDBName("Partner_Pa_Street_No")>
    Private Property Partner_Pa_Street_No_Out As String Implements I_DOCUMENTS.Partner_Pa_Street_No
        Get
            Return Partner_Pa_Street_No()
        End Get
        Set(ByVal value As String)
            Partner_Pa_Street_No() = value
        End Set
    End Property


    ''' <summary>
    ''' Pa postcode under its own key, typed String so leading zeros survive.
    ''' </summary>
    Public Overridable Property Partner_Pa_Postcode(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads PARTNER_PA_POSTCODE only.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_PA_POSTCODE)
        End Get
        Set(ByVal value As String)
            ' Writing it leaves Partner_Postcode and Partner_Da_Postcode as they were.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_PA_POSTCODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Partner_Pa_Postcode.
    ''' </summary>
    <OrmRealDBName("Partner_Pa_Postcode")>
    Private Property Partner_Pa_Postcode_Out As String Implements I_DOCUMENTS.Partner_Pa_Postcode
        Get
            Return Partner_Pa_Postcode()
        End Get
        Set(ByVal value As String)
            Partner_Pa_Postcode() = value
        End Set
    End Property

    ''' <summary>
    ''' Pa city as text. PARTNER_PA_ID_CITIES is a separate key that this property does not set.
    ''' </summary>
    Public Overridable Property Partner_Pa_City(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns PARTNER_PA_CITY as stored.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_PA_CITY)
        End Get
        Set(ByVal value As String)
            ' Writing the Pa city leaves the main and Da cities unchanged.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_PA_CITY, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Partner_Pa_City.
    ''' </summary>
    <OrmRealDBName("Partner_Pa_City")>
    Private Property Partner_Pa_City_Out As String Implements I_DOCUMENTS.Partner_Pa_City
        Get
            Return Partner_Pa_City()
        End Get
        Set(ByVal value As String)
            Partner_Pa_City() = value
        End Set
    End Property

    ''' <summary>
    ''' Pa state as text. PARTNER_PA_ID_STATES is a separate key that this property does not set.
    ''' </summary>
    Public Overridable Property Partner_Pa_State(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns PARTNER_PA_STATE as stored.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_PA_STATE)
        End Get
        Set(ByVal value As String)
            ' Stored as given, with no lookup of a state id.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_PA_STATE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Partner_Pa_State.
    ''' </summary>
    <OrmRealDBName("Partner_Pa_State")>
    Private Property Partner_Pa_State_Out As String Implements I_DOCUMENTS.Partner_Pa_State
        Get
            Return Partner_Pa_State()
        End Get
        Set(ByVal value As String)
            Partner_Pa_State() = value
        End Set
    End Property

    ''' <summary>
    ''' ulica (Odberatel dodaci)
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Partner_Da_Street(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads PARTNER_DA_STREET. It gives no fallback to the Pa or main street.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_DA_STREET)
        End Get
        Set(ByVal value As String)
            ' Writing the Da street leaves the other two address sets unchanged.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_DA_STREET, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Partner_Da_Street.
    ''' </summary>
    <OrmRealDBName("Partner_Da_Street")>
    Private Property Partner_Da_Street_Out As String Implements I_DOCUMENTS.Partner_Da_Street
        Get
            Return Partner_Da_Street()
        End Get
        Set(ByVal value As String)
            Partner_Da_Street() = value
        End Set
    End Property

    ''' <summary>
    ''' Cislo ulice (Odberatel dodaci)
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Partner_Da_Street_No(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns PARTNER_DA_STREET_NO as stored text.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_DA_STREET_NO)
        End Get
        Set(ByVal value As String)
            ' Stored as given, and kept apart from Partner_Da_Street.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_DA_STREET_NO, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Partner_Da_Street_No.
    ''' </summary>
    <OrmRealDBName("Partner_Da_Street_No")>
    Private Property Partner_Da_Street_No_Out As String Implements I_DOCUMENTS.Partner_Da_Street_No
        Get
            Return Partner_Da_Street_No()
        End Get
        Set(ByVal value As String)
            Partner_Da_Street_No() = value
        End Set
    End Property

    ''' <summary>
    ''' Da postcode kept as a string under its own key.
    ''' </summary>
    Public Overridable Property Partner_Da_Postcode(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads PARTNER_DA_POSTCODE only.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_DA_POSTCODE)
        End Get
        Set(ByVal value As String)
            ' Writing it leaves the main and Pa postcodes as they were.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_DA_POSTCODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Partner_Da_Postcode.
    ''' </summary>
    <OrmRealDBName("Partner_Da_Postcode")>
    Private Property Partner_Da_Postcode_Out As String Implements I_DOCUMENTS.Partner_Da_Postcode
        Get
            Return Partner_Da_Postcode()
        End Get
        Set(ByVal value As String)
            Partner_Da_Postcode() = value
        End Set
    End Property

    ''' <summary>
    ''' Da city as text. PARTNER_DA_ID_CITIES is a separate key that this property does not set.
    ''' </summary>
    Public Overridable Property Partner_Da_City(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns PARTNER_DA_CITY as stored.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_DA_CITY)
        End Get
        Set(ByVal value As String)
            ' Stored as given, with no lookup of a city id.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_DA_CITY, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Partner_Da_City.
    ''' </summary>
    <OrmRealDBName("Partner_Da_City")>
    Private Property Partner_Da_City_Out As String Implements I_DOCUMENTS.Partner_Da_City
        Get
            Return Partner_Da_City()
        End Get
        Set(ByVal value As String)
            Partner_Da_City() = value
        End Set
    End Property

    ''' <summary>
    ''' Da state as text. PARTNER_DA_ID_STATES is a separate key that this property does not set.
    ''' </summary>
    Public Overridable Property Partner_Da_State(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns PARTNER_DA_STATE as stored.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_DA_STATE)
        End Get
        Set(ByVal value As String)
            ' Writing the Da state leaves the main and Pa states unchanged.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_DA_STATE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Partner_Da_State.
    ''' </summary>
    <OrmRealDBName("Partner_Da_State")>
    Private Property Partner_Da_State_Out As String Implements I_DOCUMENTS.Partner_Da_State
        Get
            Return Partner_Da_State()
        End Get
        Set(ByVal value As String)
            Partner_Da_State() = value
        End Set
    End Property

    ''' <summary>
    ''' Main partner name. Partner_Pa_Name and Partner_Da_Name are separate columns, and none is
    ''' filled from another.
    ''' </summary>
    Public Overridable Property Partner_Name(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Reads PARTNER_NAME. It is not composed from Partner_FirstName and Partner_Surname in
            ' the Properties region.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_NAME)
        End Get
        Set(ByVal value As String)
            ' Stored as given. Writing the name leaves PARTNER_CODE and ID_PARTNER untouched.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Partner_Name.
    ''' </summary>
    <OrmRealDBName("Partner_Name")>
    Private Property Partner_Name_Out As String Implements I_DOCUMENTS.Partner_Name
        Get
            Return Partner_Name()
        End Get
        Set(ByVal value As String)
            Partner_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Pa name under PARTNER_PA_NAME, set on its own like the other Pa values.
    ''' </summary>
    Public Overridable Property Partner_Pa_Name(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns the stored Pa name, with no fallback to Partner_Name.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_PA_NAME)
        End Get
        Set(ByVal value As String)
            ' Writing the Pa name leaves the main and Da names as they were.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_PA_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Partner_Pa_Name.
    ''' </summary>
    <OrmRealDBName("Partner_Pa_Name")>
    Private Property Partner_Pa_Name_Out As String Implements I_DOCUMENTS.Partner_Pa_Name
        Get
            Return Partner_Pa_Name()
        End Get
        Set(ByVal value As String)
            Partner_Pa_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Da name under PARTNER_DA_NAME, set on its own like the other Da values.
    ''' </summary>
    Public Overridable Property Partner_Da_Name(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns the stored Da name, with no fallback to Partner_Name.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_DA_NAME)
        End Get
        Set(ByVal value As String)
            ' Stored as given; the Pa and main names are not touched.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_DA_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Partner_Da_Name.
    ''' </summary>
    <OrmRealDBName("Partner_Da_Name")>
    Private Property Partner_Da_Name_Out As String Implements I_DOCUMENTS.Partner_Da_Name
        Get
            Return Partner_Da_Name()
        End Get
        Set(ByVal value As String)
            Partner_Da_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' platnost dokladu
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Date_Validity(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Date
        Get
            ' A date column of its own; nothing here derives it from a number of days.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_VALIDITY)
        End Get
        Set(ByVal value As Date)
            ' Writes DATE_VALIDITY only. The DATE_VALIDITY_DAYS key in ColumnNames stays
            ' unchanged.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_VALIDITY, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Date_Validity.
    ''' </summary>
    <OrmRealDBName("Date_Validity")>
    Private Property Date_Validity_Out As Date Implements I_DOCUMENTS.Date_Validity
        Get
            Return Date_Validity()
        End Get
        Set(ByVal value As Date)
            ' Interface writes carry the default arguments, so raiseDataChange is True.
            Date_Validity() = value
        End Set
    End Property

    ''' <summary>
    ''' Text under ORIGIN_NUMBER, reached through the interface as Original_Number.
    ''' </summary>
    Public Overridable Property Origin_Number(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Returns the stored text; External_Number is a separate key and is not consulted.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ORIGIN_NUMBER)
        End Get
        Set(ByVal value As String)
            ' Stored as given, with no check against any other document's number.
            SetFieldValue(value, DataTableName, ColumnNames.ORIGIN_NUMBER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Bridge for I_DOCUMENTS.Original_Number. The public property and the column are
    ''' Origin_Number and ORIGIN_NUMBER, and the attribute follows the public name.
    ''' </summary>
    <OrmRealDBName("Origin_Number")>
    Private Property Original_Number As String Implements I_DOCUMENTS.Original_Number
        Get
            ' The bridge name Original_Number differs from the public Origin_Number, but both
            ' reach the ORIGIN_NUMBER value.
            Return Origin_Number()
        End Get
        Set(ByVal value As String)
            ' Interface writes of Original_Number land in ORIGIN_NUMBER with the default
            ' arguments.
            Origin_Number() = value
        End Set
    End Property

    ''' <summary>
    ''' datum rezervacie
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Date_Reservation(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Date
        Get
            ' A date column of its own; nothing here derives it from a number of days.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_RESERVATION)
        End Get
        Set(ByVal value As Date)
            ' Writes DATE_RESERVATION only. DATE_RESERVATION_DAYS and RESERVATION_STATE are
            ' separate keys and stay unchanged.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_RESERVATION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Bridge for I_DOCUMENTS.Date_Reservation_Doc. The attribute and the column follow the
    ''' public name Date_Reservation.
    ''' </summary>
    <OrmRealDBName("Date_Reservation")>
    Private Property Date_Reservation_Doc As Date Implements I_DOCUMENTS.Date_Reservation_Doc
        Get
            ' The interface name Date_Reservation_Doc reads the same value as Date_Reservation()
            ' here.
            Return Date_Reservation()
        End Get
        Set(ByVal value As Date)
            ' Forwards with the defaults, so interface writes cannot pass a param value.
            Date_Reservation() = value
        End Set
    End Property

    ''' <summary>
    ''' GUID ext
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Guid_Ext(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            ' Kept as a string with no format check. It is a different value from
            ' Partner_Guid_Ext, which lives only in the Properties region.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.GUID_EXT)
        End Get
        Set(ByVal value As String)
            ' Stored as given under GUID_EXT. The keys GUID and GUID_OMEGA are separate and are
            ' not filled from this one.
            SetFieldValue(value, DataTableName, ColumnNames.GUID_EXT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Guid_Ext.
    ''' </summary>
    <OrmRealDBName("Guid_Ext")>
    Private Property Guid_Ext_Out As String Implements I_DOCUMENTS.Guid_Ext
        Get
            ' Forwards to the public getter; it is not the value read by the private
            ' Partner_Guid_Ext.
            Return Guid_Ext()
        End Get
        Set(ByVal value As String)
            Guid_Ext() = value
        End Set
    End Property

    ''' <summary>
    ''' Hmotnost dokladu zakazky
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Weight_Stock_Items(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
        Get
            ' Stored as given, not summed from Items.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.WEIGHT_STOCK_ITEMS)
        End Get
        Set(ByVal value As Decimal)
            ' Writes WEIGHT_STOCK_ITEMS as a Decimal, with no unit conversion and no check for
            ' negative values.
            SetFieldValue(value, DataTableName, ColumnNames.WEIGHT_STOCK_ITEMS, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Weight_Stock_Items.
    ''' </summary>
    <OrmRealDBName("Weight_Stock_Items")>
    Private Property Weight_Stock_Items_Out As Decimal Implements I_DOCUMENTS.Weight_Stock_Items
        Get
            ' Forwards to the Decimal getter; adding items does not change what this returns.
            Return Weight_Stock_Items()
        End Get
        Set(ByVal value As Decimal)
            Weight_Stock_Items() = value
        End Set
    End Property

    ''' <summary>
    ''' Indikuje, či partner je platiteľ 
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Partner_Vat_Payer(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Integer
        Get
            ' Integer rather than Boolean, stored as given with no range check.
            Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.PARTNER_VAT_PAYER)
        End Get
        Set(ByVal value As Integer)
            ' Stores the Integer as given, so 0, 1 and other values all pass through alike. The
            ' PARTNER_IS_UNPAYER key is a separate one.
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_VAT_PAYER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute follows the public name Partner_Vat_Payer.
    ''' </summary>
    <OrmRealDBName("Partner_Vat_Payer")>
    Private Property Partner_Vat_Payer_Out As Integer Implements I_DOCUMENTS.Partner_Vat_Payer
        Get
            ' Forwards to the Integer getter under the default arguments.
            Return Partner_Vat_Payer()
        End Get
        Set(ByVal value As Integer)
            Partner_Vat_Payer() = value
        End Set
    End Property

    ''' <summary>
    ''' datum nadobudnutia uctovna suma dph bola prepocitana podla zakonu DPH
    ''' </summary>
    ''' <param name="param"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Date_Vatrate(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Date
        Get
            ' Stored as given. This class does no VAT recalculation when the date changes.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_VATRATE)
        End Get
        Set(ByVal value As Date)
            ' Writes DATE_VATRATE only; Sum_Vat and Sum_Vat_Lc keep their stored values.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_VATRATE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute keeps the public name Date_Vatrate.
    ''' </summary>
    <OrmRealDBName("Date_Vatrate")>
    Private Property Date_Vatrate_Out As Date Implements I_DOCUMENTS.Date_Vatrate
        Get
            Return Date_Vatrate()
        End Get
        Set(ByVal value As Date)
            ' Interface writes pass through the Overridable Date_Vatrate, so a derived override
            ' also handles them.
            Date_Vatrate() = value
        End Set
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Implemented privately, so it can be reached only through I_DOCUMENTS. This member and
    ''' the rest of the region have no OrmRealDBName attribute and no param, raiseDataChange or
    ''' isFromUser arguments. Their store keys are string literals equal to the property name,
    ''' not ColumnNames members. They go through IOrmD's two-argument SetFieldValue, which takes
    ''' no table name.
    ''' </summary>
    Private Property Partner_Type As eDocPartnerType Implements I_DOCUMENTS.Partner_Type
        Get
            ' Reads only the backing field, never the field store. A value that reaches the
            ' store by any route other than this setter is not returned here until this setter
            ' runs. Every getter in this region works the same way.
            Return paPartner_Type
        End Get
        Set(ByVal value As eDocPartnerType)
            ' The value is kept as typed, eDocPartnerType; the store receives the same value
            ' through the two-argument SetFieldValue.
            paPartner_Type = value
            ' The backing field is assigned before the field store is written. If this call
            ' throws, the getter already returns the new value while the store still holds the
            ' old one. Every setter in this region uses the same order.
            CType(Me, IOrmD).SetFieldValue("Partner_Type", value)
        End Set
    End Property

    ''' <summary>
    ''' Private and bound to I_DOCUMENTS.Partner_Email, so code holding a D_DOCUMENTS reference must
    ''' cast to the interface to set it.
    ''' </summary>
    Private Property Partner_Email As String Implements I_DOCUMENTS.Partner_Email
        Get
            ' Returns Nothing on a new document, since paPartner_Email has no initializer.
            Return paPartner_Email
        End Get
        Set(ByVal value As String)
            paPartner_Email = value
            ' Stored and pushed on as given, with no format check. The same holds for the
            ' other partner contact values in this region.
            CType(Me, IOrmD).SetFieldValue("Partner_Email", value)
        End Set
    End Property

    ''' <summary>
    ''' First name and surname are two keys, "Partner_FirstName" and "Partner_Surname"; no combined
    ''' name is written to the store.
    ''' </summary>
    Private Property Partner_FirstName As String Implements I_DOCUMENTS.Partner_FirstName
        Get
            Return paPartner_FirstName
        End Get
        Set(ByVal value As String)
            paPartner_FirstName = value
            ' The key is the literal "Partner_FirstName", spelled exactly like the property with
            ' capital F and N, and not taken from ColumnNames.
            CType(Me, IOrmD).SetFieldValue("Partner_FirstName", value)
        End Set
    End Property

    Private Property Partner_Surname As String Implements I_DOCUMENTS.Partner_Surname
        Get
            ' Returns only the backing field, which holds the last surname set through the
            ' interface.
            Return paPartner_Surname
        End Get
        Set(ByVal value As String)
            paPartner_Surname = value
            ' Written under "Partner_Surname"; PARTNER_NAME is a different key and does not
            ' change.
            CType(Me, IOrmD).SetFieldValue("Partner_Surname", value)
        End Set
    End Property

    ''' <summary>
    ''' Reached only through I_DOCUMENTS.Partner_Telephone_Number; the class has no public telephone
    ''' member.
    ''' </summary>
    Private Property Partner_Telephone_Number As String Implements I_DOCUMENTS.Partner_Telephone_Number
        Get
            Return paPartner_Telephone_Number
        End Get
        Set(ByVal value As String)
            paPartner_Telephone_Number = value
            ' The key "Partner_Telephone_Number" matches the property name character for
            ' character, including the underscores.
            CType(Me, IOrmD).SetFieldValue("Partner_Telephone_Number", value)
        End Set
    End Property

    ''' <summary>
    ''' Public, unlike its neighbours in this region, so it can be set on a D_DOCUMENTS
    ''' reference without going through I_DOCUMENTS. It is separate from Partner_Vat_No_State,
    ''' Partner_Vat_No_Num, Partner_Reg and Partner_Tax; no one of these is checked against or
    ''' filled from another.
    ''' </summary>
    Public Property Partner_Vat_No As String Implements I_DOCUMENTS.Partner_Vat_No
        Get
            ' Returns the field even when Partner_Vat_No_State and Partner_Vat_No_Num have been
            ' set, since it is not rebuilt from them.
            Return paPartner_Vat_No
        End Get
        Set(ByVal value As String)
            paPartner_Vat_No = value
            ' Both the public and the interface route reach this setter, so either way the store
            ' receives the value under "Partner_Vat_No".
            CType(Me, IOrmD).SetFieldValue("Partner_Vat_No", value)
        End Set
    End Property

    Private Property Partner_Guid_Ext As String Implements I_DOCUMENTS.Partner_Guid_Ext
        Get
            ' Returns Nothing until the setter has run, whatever Guid_Ext holds.
            Return paPartner_Guid_Ext
        End Get
        Set(ByVal value As String)
            ' Not the document's Guid_Ext column. This value is stored under its own key,
            ' "Partner_Guid_Ext".
            paPartner_Guid_Ext = value
            CType(Me, IOrmD).SetFieldValue("Partner_Guid_Ext", value)
        End Set
    End Property

    Private Property Partner_Ean As String Implements I_DOCUMENTS.Partner_Ean
        Get
            ' Reads paPartnerEAN, the field whose name does not follow the property name.
            Return paPartnerEAN
        End Get
        Set(ByVal value As String)
            paPartnerEAN = value
            ' The field is named paPartnerEAN, but the key is "Partner_Ean". In every setter
            ' of this region the store key equals the property name, not the field name.
            CType(Me, IOrmD).SetFieldValue("Partner_Ean", value)
        End Set
    End Property

    ''' <summary>
    ''' Six Doc_Ia name and code pairs follow. Each value is set on its own, so setting
    ''' Doc_Ia_Name_1 leaves Doc_Ia_Code_1 as it was. The keys such as "Doc_Ia_Name_1" do not
    ''' share their text with ColumnNames.ID_IATREE_1_NAME.
    ''' </summary>
    Private Property Doc_Ia_Name_1 As String Implements I_DOCUMENTS.Doc_Ia_Name_1
        Get
            ' On a new document all twelve Doc_Ia values read Nothing, because none of their
            ' fields has an initializer.
            Return paDoc_Ia_Name_1
        End Get
        Set(ByVal value As String)
            paDoc_Ia_Name_1 = value
            ' The key "Doc_Ia_Name_1" is a different string from ID_IATREE_1_NAME and
            ' ID_IATREE_1_CODE, so a store lookup under one never finds the other.
            CType(Me, IOrmD).SetFieldValue("Doc_Ia_Name_1", value)
        End Set
    End Property

    Private Property Doc_Ia_Code_1 As String Implements I_DOCUMENTS.Doc_Ia_Code_1
        Get
            Return paDoc_Ia_Code_1
        End Get
        Set(ByVal value As String)
            paDoc_Ia_Code_1 = value
            ' Writes the code under "Doc_Ia_Code_1"; Doc_Ia_Name_1 keeps its previous value.
            CType(Me, IOrmD).SetFieldValue("Doc_Ia_Code_1", value)
        End Set
    End Property

    Private Property Doc_Ia_Name_2 As String Implements I_DOCUMENTS.Doc_Ia_Name_2
        Get
            Return paDoc_Ia_Name_2
        End Get
        Set(ByVal value As String)
            paDoc_Ia_Name_2 = value
            ' Pair 2 follows the same pattern: the field first, then the store under the literal
            ' key "Doc_Ia_Name_2".
            CType(Me, IOrmD).SetFieldValue("Doc_Ia_Name_2", value)
        End Set
    End Property

    Private Property Doc_Ia_Code_2 As String Implements I_DOCUMENTS.Doc_Ia_Code_2
        Get
            Return paDoc_Ia_Code_2
        End Get
        Set(ByVal value As String)
            paDoc_Ia_Code_2 = value
            CType(Me, IOrmD).SetFieldValue("Doc_Ia_Code_2", value)
        End Set
    End Property

    Private Property Doc_Ia_Name_3 As String Implements I_DOCUMENTS.Doc_Ia_Name_3
        Get
            Return paDoc_Ia_Name_3
        End Get
        Set(ByVal value As String)
            paDoc_Ia_Name_3 = value
            ' Pair 3 name, stored under "Doc_Ia_Name_3". The number in the key must match the
            ' field, or the store and the getter would refer to different pairs.
            CType(Me, IOrmD).SetFieldValue("Doc_Ia_Name_3", value)
        End Set
    End Property

    Private Property Doc_Ia_Code_3 As String Implements I_DOCUMENTS.Doc_Ia_Code_3
        Get
            Return paDoc_Ia_Code_3
        End Get
        Set(ByVal value As String)
            paDoc_Ia_Code_3 = value
            CType(Me, IOrmD).SetFieldValue("Doc_Ia_Code_3", value)
        End Set
    End Property

    Private Property Doc_Ia_Name_4 As String Implements I_DOCUMENTS.Doc_Ia_Name_4
        Get
            Return paDoc_Ia_Name_4
        End Get
        Set(ByVal value As String)
            paDoc_Ia_Name_4 = value
            ' Pair 4 name. A typo in this literal key would go unnoticed by the compiler, because
            ' the key is a string and not a ColumnNames member.
            CType(Me, IOrmD).SetFieldValue("Doc_Ia_Name_4", value)
        End Set
    End Property

    Private Property Doc_Ia_Code_4 As String Implements I_DOCUMENTS.Doc_Ia_Code_4
        Get
            Return paDoc_Ia_Code_4
        End Get
        Set(ByVal value As String)
            paDoc_Ia_Code_4 = value
            CType(Me, IOrmD).SetFieldValue("Doc_Ia_Code_4", value)
        End Set
    End Property

    Private Property Doc_Ia_Name_5 As String Implements I_DOCUMENTS.Doc_Ia_Name_5
        Get
            Return paDoc_Ia_Name_5
        End Get
        Set(ByVal value As String)
            paDoc_Ia_Name_5 = value
            ' Pair 5 name, written under "Doc_Ia_Name_5" after the field is assigned.
            CType(Me, IOrmD).SetFieldValue("Doc_Ia_Name_5", value)
        End Set
    End Property

    Private Property Doc_Ia_Code_5 As String Implements I_DOCUMENTS.Doc_Ia_Code_5
        Get
            Return paDoc_Ia_Code_5
        End Get
        Set(ByVal value As String)
            paDoc_Ia_Code_5 = value
            CType(Me, IOrmD).SetFieldValue("Doc_Ia_Code_5", value)
        End Set
    End Property

    Private Property Doc_Ia_Name_6 As String Implements I_DOCUMENTS.Doc_Ia_Name_6
        Get
            Return paDoc_Ia_Name_6
        End Get
        Set(ByVal value As String)
            paDoc_Ia_Name_6 = value
            CType(Me, IOrmD).SetFieldValue("Doc_Ia_Name_6", value)
        End Set
    End Property

    Private Property Doc_Ia_Code_6 As String Implements I_DOCUMENTS.Doc_Ia_Code_6
        Get
            Return paDoc_Ia_Code_6
        End Get
        Set(ByVal value As String)
            paDoc_Ia_Code_6 = value
            ' Last Doc_Ia code. There is no seventh pair, so a seventh level would need a new
            ' field, a new property and a new interface member.
            CType(Me, IOrmD).SetFieldValue("Doc_Ia_Code_6", value)
        End Set
    End Property

    ''' <summary>
    ''' The Doc_Transfer_Ia values form a set separate from Doc_Ia 1 to 6; setting one set
    ''' copies nothing into the other.
    ''' </summary>
    Private Property Doc_Transfer_Ia_Name_1 As String Implements I_DOCUMENTS.Doc_Transfer_Ia_Name_1
        Get
            ' Returns Nothing on a new document, like every other field in this region.
            Return paDoc_Transfer_Ia_Name_1
        End Get
        Set(ByVal value As String)
            paDoc_Transfer_Ia_Name_1 = value
            ' Written under "Doc_Transfer_Ia_Name_1". ID_TRANSFER_IATREE_1_NAME is a different
            ' string and is not used as the key.
            CType(Me, IOrmD).SetFieldValue("Doc_Transfer_Ia_Name_1", value)
        End Set
    End Property

    Private Property Doc_Transfer_Ia_Code_1 As String Implements I_DOCUMENTS.Doc_Transfer_Ia_Code_1
        Get
            Return paDoc_Transfer_Ia_Code_1
        End Get
        Set(ByVal value As String)
            paDoc_Transfer_Ia_Code_1 = value
            ' Transfer pair 1 code. Changing it leaves Doc_Ia_Code_1 untouched.
            CType(Me, IOrmD).SetFieldValue("Doc_Transfer_Ia_Code_1", value)
        End Set
    End Property

    Private Property Doc_Transfer_Ia_Name_2 As String Implements I_DOCUMENTS.Doc_Transfer_Ia_Name_2
        Get
            Return paDoc_Transfer_Ia_Name_2
        End Get
        Set(ByVal value As String)
            paDoc_Transfer_Ia_Name_2 = value
            CType(Me, IOrmD).SetFieldValue("Doc_Transfer_Ia_Name_2", value)
        End Set
    End Property

    Private Property Doc_Transfer_Ia_Code_2 As String Implements I_DOCUMENTS.Doc_Transfer_Ia_Code_2
        Get
            Return paDoc_Transfer_Ia_Code_2
        End Get
        Set(ByVal value As String)
            paDoc_Transfer_Ia_Code_2 = value
            CType(Me, IOrmD).SetFieldValue("Doc_Transfer_Ia_Code_2", value)
        End Set
    End Property

    Private Property Doc_Transfer_Ia_Name_3 As String Implements I_DOCUMENTS.Doc_Transfer_Ia_Name_3
        Get
            Return paDoc_Transfer_Ia_Name_3
        End Get
        Set(ByVal value As String)
            paDoc_Transfer_Ia_Name_3 = value
            ' Transfer pair 3 name, stored with the same field-then-store order as the rest of the
            ' region.
            CType(Me, IOrmD).SetFieldValue("Doc_Transfer_Ia_Name_3", value)
        End Set
    End Property

    Private Property Doc_Transfer_Ia_Code_3 As String Implements I_DOCUMENTS.Doc_Transfer_Ia_Code_3
        Get
            Return paDoc_Transfer_Ia_Code_3
        End Get
        Set(ByVal value As String)
            paDoc_Transfer_Ia_Code_3 = value
            CType(Me, IOrmD).SetFieldValue("Doc_Transfer_Ia_Code_3", value)
        End Set
    End Property

    Private Property Doc_Transfer_Ia_Name_4 As String Implements I_DOCUMENTS.Doc_Transfer_Ia_Name_4
        Get
            Return paDoc_Transfer_Ia_Name_4
        End Get
        Set(ByVal value As String)
            paDoc_Transfer_Ia_Name_4 = value
            CType(Me, IOrmD).SetFieldValue("Doc_Transfer_Ia_Name_4", value)
        End Set
    End Property

    Private Property Doc_Transfer_Ia_Code_4 As String Implements I_DOCUMENTS.Doc_Transfer_Ia_Code_4
        Get
            Return paDoc_Transfer_Ia_Code_4
        End Get
        Set(ByVal value As String)
            paDoc_Transfer_Ia_Code_4 = value
            ' Transfer pair 4 code under its literal key "Doc_Transfer_Ia_Code_4".
            CType(Me, IOrmD).SetFieldValue("Doc_Transfer_Ia_Code_4", value)
        End Set
    End Property

    Private Property Doc_Transfer_Ia_Name_5 As String Implements I_DOCUMENTS.Doc_Transfer_Ia_Name_5
        Get
            Return paDoc_Transfer_Ia_Name_5
        End Get
        Set(ByVal value As String)
            paDoc_Transfer_Ia_Name_5 = value
            CType(Me, IOrmD).SetFieldValue("Doc_Transfer_Ia_Name_5", value)
        End Set
    End Property

    Private Property Doc_Transfer_Ia_Code_5 As String Implements I_DOCUMENTS.Doc_Transfer_Ia_Code_5
        Get
            Return paDoc_Transfer_Ia_Code_5
        End Get
        Set(ByVal value As String)
            paDoc_Transfer_Ia_Code_5 = value
            CType(Me, IOrmD).SetFieldValue("Doc_Transfer_Ia_Code_5", value)
        End Set
    End Property

    Private Property Doc_Transfer_Ia_Name_6 As String Implements I_DOCUMENTS.Doc_Transfer_Ia_Name_6
        Get
            Return paDoc_Transfer_Ia_Name_6
        End Get
        Set(ByVal value As String)
            paDoc_Transfer_Ia_Name_6 = value
            CType(Me, IOrmD).SetFieldValue("Doc_Transfer_Ia_Name_6", value)
        End Set
    End Property

    Private Property Doc_Transfer_Ia_Code_6 As String Implements I_DOCUMENTS.Doc_Transfer_Ia_Code_6
        Get
            Return paDoc_Transfer_Ia_Code_6
        End Get
        Set(ByVal value As String)
            paDoc_Transfer_Ia_Code_6 = value
            ' Last transfer code. There is no seventh transfer pair.
            CType(Me, IOrmD).SetFieldValue("Doc_Transfer_Ia_Code_6", value)
        End Set
    End Property

    Private Property Partner_Billing_Place_Ean As String Implements I_DOCUMENTS.Partner_Billing_Place_Ean
        Get
            ' Reads paPartnerBillingPlaceEAN, whose name does not follow the
            ' Partner_Billing_Place_Ean property.
            Return paPartnerBillingPlaceEAN
        End Get
        Set(ByVal value As String)
            paPartnerBillingPlaceEAN = value
            ' The key "Partner_Billing_Place_Ean" is independent of Partner_Ean; the two are
            ' not filled from each other.
            CType(Me, IOrmD).SetFieldValue("Partner_Billing_Place_Ean", value)
        End Set
    End Property

    Private Property Partner_Da_Delivery_Place_Ean As String Implements I_DOCUMENTS.Partner_Da_Delivery_Place_Ean
        Get
            ' Returns only the backing field; the Partner_Da_* columns do not feed it.
            Return paPartnerDaDeliveryPlaceEAN
        End Get
        Set(ByVal value As String)
            paPartnerDaDeliveryPlaceEAN = value
            ' Independent of Partner_Ean and Partner_Billing_Place_Ean.
            CType(Me, IOrmD).SetFieldValue("Partner_Da_Delivery_Place_Ean", value)
        End Set
    End Property

    Private Property Stock_Predefined_Name As String Implements I_DOCUMENTS.Stock_Predefined_Name
        Get
            ' Returns the stored predefined stock name, or Nothing if the setter never ran.
            Return paStock_Predefined_Name
        End Get
        Set(ByVal value As String)
            paStock_Predefined_Name = value
            ' Written under "Stock_Predefined_Name". ColumnNames.ID_STOCKS_PREDEFINED is another
            ' string and is not used as the key.
            CType(Me, IOrmD).SetFieldValue("Stock_Predefined_Name", value)
        End Set
    End Property

    Private Property Stock_Predefined_Code As String Implements I_DOCUMENTS.Stock_Predefined_Code
        Get
            Return paStock_Predefined_Code
        End Get
        Set(ByVal value As String)
            paStock_Predefined_Code = value
            ' Name and code of the predefined stock are stored separately; setting one does
            ' not look up the other.
            CType(Me, IOrmD).SetFieldValue("Stock_Predefined_Code", value)
        End Set
    End Property

    Private Property Stock_Transfer_Code As String Implements I_DOCUMENTS.Stock_Transfer_Code
        Get
            ' Returns Nothing until the setter runs; it does not fall back to Transfer_Stock_Name.
            Return paStock_Transfer_Code
        End Get
        Set(ByVal value As String)
            paStock_Transfer_Code = value
            ' The store key is the literal "Stock_Transfer_Code", not
            ' ColumnNames.TRANSFER_STOCK_CODE, whose text has the two words the other way
            ' round. Changing either one leaves the other as it is.
            CType(Me, IOrmD).SetFieldValue("Stock_Transfer_Code", value)
        End Set
    End Property

    Private Property Lock As String Implements I_DOCUMENTS.Lock
        Get
            ' Returns the string last set through I_DOCUMENTS.Lock, whatever Is_Locked holds.
            Return paLock
        End Get
        Set(ByVal value As String)
            paLock = value
            ' A string kept in this region, separate from the Integer column Is_Locked above.
            ' Neither updates the other.
            CType(Me, IOrmD).SetFieldValue("Lock", value)
        End Set
    End Property

    Private Property User As String Implements I_DOCUMENTS.User
        Get
            ' Returns the stored text only, or Nothing on a new document.
            Return paUser
        End Get
        Set(ByVal value As String)
            paUser = value
            ' A string with no link to ColumnNames.ID_USER or ID_USER_CHANGED in this class.
            CType(Me, IOrmD).SetFieldValue("User", value)
        End Set
    End Property

    Private Property Doc_Description_Html As String Implements I_DOCUMENTS.Doc_Description_Html
        Get
            ' Returns the HTML text from the backing field, not the DESCRIPTION column.
            Return paDocDescriptionHtml
        End Get
        Set(ByVal value As String)
            paDocDescriptionHtml = value
            ' Kept apart from Description, which is the DESCRIPTION column. Setting either
            ' leaves the other unchanged, and nothing here converts between HTML and plain
            ' text.
            CType(Me, IOrmD).SetFieldValue("Doc_Description_Html", value)
        End Set
    End Property

    ''' <summary>
    ''' Leaves every field of this class at its default: strings Nothing, Partner_Type at the
    ''' enum's default value, and Items and Enclosures empty.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Use this form when the base needs both ids at creation. The empty New above makes the
    ''' language call the base's parameterless constructor instead.
    ''' </summary>
    Public Sub New(recordId As Long, recordIdMaster As Long)
        ' Only hands the two ids to the base; no field of this class is set from them.
        MyBase.New(recordId, recordIdMaster)
    End Sub

    ''' <summary>
    ''' Auto-property. It keeps its value only in a compiler-made field and, unlike the setters
    ''' above, writes nothing to the field store. It has no link to
    ''' ColumnNames.ID_DOCUMENT_TYPES in this class.
    ''' </summary>
    Public Property DocumentTypeId As Long Implements I_DOCUMENTS.DocumentTypeId

    ''' <summary>
    ''' The list is created once with the object and starts empty. ReadOnly stops the list from
    ''' being replaced, not its contents from changing, so enclosures are added by adding to
    ''' this list.
    ''' </summary>
    Public ReadOnly Property Enclosures As New List(Of I_iD_SHARED_ENCLOSURES) Implements I_DOCUMENTS.Enclosures

    ''' <summary>
    ''' Public, so it can be set on D_DOCUMENTS directly as well as through I_DOCUMENTS. Reading
    ''' still returns only the backing field.
    ''' </summary>
    Public Property Pv_Accept_Composites As String Implements I_DOCUMENTS.Pv_Accept_Composites
        Get
            ' Returns only the backing field, so it reads Nothing until the setter runs, whatever
            ' ColumnNames.PV_ACCEPT_COMPOSITES names in the store.
            Return paPv_Accept_Composites
        End Get
        Set(ByVal value As String)
            paPv_Accept_Composites = value
            ' The key "Pv_Accept_Composites" is a literal. ColumnNames.PV_ACCEPT_COMPOSITES
            ' holds the same words in upper case but is not referenced here, so changing that
            ' member does not change this key.
            CType(Me, IOrmD).SetFieldValue("Pv_Accept_Composites", value)
        End Set
    End Property

    ''' <summary>
    ''' Plain auto-property like DocumentTypeId. It has no link to ColumnNames.ID or to the
    ''' recordId given to the second constructor.
    ''' </summary>
    Public Property DocumentId As Long Implements I_DOCUMENTS.DocumentId

    ''' <summary>
    ''' Auto-properties, independent of Partner_Vat_No. Setting Partner_Vat_No does not split it
    ''' into these two, and setting these does not rebuild it. Nothing here writes them to the
    ''' field store, although ColumnNames lists PARTNER_VAT_NO_STATE and PARTNER_VAT_NO_NUM.
    ''' </summary>
    Public Property Partner_Vat_No_State As String Implements I_DOCUMENTS.Partner_Vat_No_State
    ''' <summary>
    ''' Starts as Nothing and keeps whatever a caller sets. A D_DOCUMENTS reference and an
    ''' I_DOCUMENTS reference both reach the same compiler-made field.
    ''' </summary>
    Public Property Partner_Vat_No_Num As String Implements I_DOCUMENTS.Partner_Vat_No_Num

    ''' <summary>
    ''' Returns the live list, not a copy, so a caller's Add, Remove or Clear changes this
    ''' document's items directly. The list is created with the object and never replaced, so
    ''' the result is never Nothing, though it may be empty.
    ''' </summary>
    Public ReadOnly Property Items As List(Of I_DOCUMENT_ITEMS) Implements I_DOCUMENTS.Items
        Get
            ' The field is declared below with an initializer, so it already exists before any
            ' call to this getter.
            Return paListDocumentItems
        End Get
    End Property

    ''' <summary>
    ''' Add Item to document 
    ''' </summary>
    ''' <remarks></remarks>
    Private paListDocumentItems As New List(Of I_DOCUMENT_ITEMS)

    ''' <summary>
    ''' Creates a D_DOCUMENT_ITEMS with its parameterless constructor and adds it before
    ''' returning it. The item is part of Items even if the caller never fills it in. Each call
    ''' adds one more item: three calls on a new document leave Items.Count at 3.
    ''' </summary>
    Public Function AddItem() As I_DOCUMENT_ITEMS Implements I_DOCUMENTS.AddItem
        ' A new D_DOCUMENT_ITEMS is made on each call. Nothing from this document, such as
        ' DocumentId, is copied into it here.
        Dim item As New D_DOCUMENT_ITEMS
        ' Appended at the end, so the new item's index equals Count before the call: the first
        ' AddItem on an empty document puts it at index 0.
        paListDocumentItems.Add(item)
        ' The caller receives the very object now held in Items, so changes to it show up in
        ' the list.
        Return item
    End Function

    ''' <summary>
    ''' Adds the given item as it is and returns the same reference. There is no check for
    ''' Nothing or for an item already listed. Passing Nothing adds a Nothing entry, and passing
    ''' the same item twice lists it twice. Any I_DOCUMENT_ITEMS implementation is accepted, not
    ''' only D_DOCUMENT_ITEMS.
    ''' </summary>
    Public Function AddItem(docItem As I_DOCUMENT_ITEMS) As I_DOCUMENT_ITEMS Implements I_DOCUMENTS.AddItem
        ' List.Add keeps insertion order, so items added through either overload appear in Items
        ' in the order of the calls.
        paListDocumentItems.Add(docItem)
        ' Returning the argument lets a caller add an item and keep working with it in one
        ' expression.
        Return docItem
    End Function
#End Region

    ''' <summary>
    ''' Column names of the DOCUMENTS table. Each member returns the bare name by default and
    ''' the table-qualified name when useTable is True. For example, DATE_DUE() gives "DATE_DUE"
    ''' and DATE_DUE(True) gives "DOCUMENTS.DATE_DUE". Every getter writes the "DOCUMENTS."
    ''' prefix out in full, so a change to DataTableName does not reach these values.
    ''' </summary>
    Public NotInheritable Class ColumnNames
        Private Const paTabeName As String = "DOCUMENTS"

        ''' <summary>
        ''' useTable is optional and defaults to False, so ID and ID() are the same call and
        ''' give "ID". The qualified "DOCUMENTS.ID" tells this column apart when another table
        ''' in the same statement has a column with the same name.
        ''' </summary>
        Public Shared ReadOnly Property ID(Optional useTable As Boolean = False) As String
            Get
                ' Any call with no argument, or with False, returns here, so ID and ID(False) both
                ' give "ID".
                If useTable = False Then Return "ID"
                ' Reached only when useTable is True, giving "DOCUMENTS.ID".
                Return "DOCUMENTS.ID"
            End Get
        End Property

        ''' <summary>
        ''' DOCUMENT_BASE_TYPE() gives "DOCUMENT_BASE_TYPE" and DOCUMENT_BASE_TYPE(True) gives
        ''' "DOCUMENTS.DOCUMENT_BASE_TYPE".
        ''' </summary>
        Public Shared ReadOnly Property DOCUMENT_BASE_TYPE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DOCUMENT_BASE_TYPE"
                Return "DOCUMENTS.DOCUMENT_BASE_TYPE"
            End Get
        End Property

        ''' <summary>
        ''' The key used by Date_Document and its bridge Issued. Editing this text moves where both
        ''' read and write.
        ''' </summary>
        Public Shared ReadOnly Property DATE_DOCUMENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_DOCUMENT"
                Return "DOCUMENTS.DATE_DOCUMENT"
            End Get
        End Property

        ''' <summary>
        ''' MARK(True) gives "DOCUMENTS.MARK"; the bare form is the plain "MARK".
        ''' </summary>
        Public Shared ReadOnly Property MARK(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "MARK"
                Return "DOCUMENTS.MARK"
            End Get
        End Property

        ''' <summary>
        ''' ID_MASTER(True) gives "DOCUMENTS.ID_MASTER". The recordIdMaster passed to the second
        ''' constructor goes only to the base.
        ''' </summary>
        Public Shared ReadOnly Property ID_MASTER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_MASTER"
                Return "DOCUMENTS.ID_MASTER"
            End Get
        End Property

        ''' <summary>
        ''' ID_USER_CHANGED() gives "ID_USER_CHANGED". It is kept apart from ID_USER and
        ''' ID_USER_DELETED.
        ''' </summary>
        Public Shared ReadOnly Property ID_USER_CHANGED(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_USER_CHANGED"
                Return "DOCUMENTS.ID_USER_CHANGED"
            End Get
        End Property

        Public Shared ReadOnly Property ID_USER_DELETED(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_USER_DELETED"
                Return "DOCUMENTS.ID_USER_DELETED"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Date_Changed. The qualified form "DOCUMENTS.DATE_CHANGED" is not what the
        ''' property passes, since DataTableName supplies the table.
        ''' </summary>
        Public Shared ReadOnly Property DATE_CHANGED(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_CHANGED"
                Return "DOCUMENTS.DATE_CHANGED"
            End Get
        End Property

        Public Shared ReadOnly Property DATE_DELETED(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_DELETED"
                Return "DOCUMENTS.DATE_DELETED"
            End Get
        End Property

        ''' <summary>
        ''' DATE_ACTUAL_FROM and DATE_ACTUAL_TO below follow the same pattern, each with its own
        ''' bare and qualified text.
        ''' </summary>
        Public Shared ReadOnly Property DATE_ACTUAL_FROM(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_ACTUAL_FROM"
                Return "DOCUMENTS.DATE_ACTUAL_FROM"
            End Get
        End Property

        Public Shared ReadOnly Property DATE_ACTUAL_TO(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_ACTUAL_TO"
                Return "DOCUMENTS.DATE_ACTUAL_TO"
            End Get
        End Property

        ''' <summary>
        ''' HISTORY_VERSION(True) gives "DOCUMENTS.HISTORY_VERSION".
        ''' </summary>
        Public Shared ReadOnly Property HISTORY_VERSION(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "HISTORY_VERSION"
                Return "DOCUMENTS.HISTORY_VERSION"
            End Get
        End Property

        ''' <summary>
        ''' ID_DOCUMENT_TYPES() gives "ID_DOCUMENT_TYPES". DocumentTypeId does not store its value
        ''' under this key.
        ''' </summary>
        Public Shared ReadOnly Property ID_DOCUMENT_TYPES(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_DOCUMENT_TYPES"
                Return "DOCUMENTS.ID_DOCUMENT_TYPES"
            End Get
        End Property

        ''' <summary>
        ''' DOCUMENT_TYPE_NAME(True) gives "DOCUMENTS.DOCUMENT_TYPE_NAME".
        ''' </summary>
        Public Shared ReadOnly Property DOCUMENT_TYPE_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DOCUMENT_TYPE_NAME"
                Return "DOCUMENTS.DOCUMENT_TYPE_NAME"
            End Get
        End Property

        ''' <summary>
        ''' Bare "DESCRIPTION_RTF". Description reads the plain DESCRIPTION key below, not this one.
        ''' </summary>
        Public Shared ReadOnly Property DESCRIPTION_RTF(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DESCRIPTION_RTF"
                Return "DOCUMENTS.DESCRIPTION_RTF"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Description. Renaming it changes where both Description and
        ''' Doc_Description read and write.
        ''' </summary>
        Public Shared ReadOnly Property DESCRIPTION(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DESCRIPTION"
                Return "DOCUMENTS.DESCRIPTION"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Introduction_Text; its RTF sibling follows as a separate member.
        ''' </summary>
        Public Shared ReadOnly Property INTRODUCTION_TEXT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "INTRODUCTION_TEXT"
                Return "DOCUMENTS.INTRODUCTION_TEXT"
            End Get
        End Property

        Public Shared ReadOnly Property INTRODUCTION_TEXT_RTF(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "INTRODUCTION_TEXT_RTF"
                Return "DOCUMENTS.INTRODUCTION_TEXT_RTF"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Final_Text, giving "FINAL_TEXT" bare and "DOCUMENTS.FINAL_TEXT"
        ''' qualified.
        ''' </summary>
        Public Shared ReadOnly Property FINAL_TEXT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "FINAL_TEXT"
                Return "DOCUMENTS.FINAL_TEXT"
            End Get
        End Property

        Public Shared ReadOnly Property FINAL_TEXT_RTF(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "FINAL_TEXT_RTF"
                Return "DOCUMENTS.FINAL_TEXT_RTF"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Delivery_Text.
        ''' </summary>
        Public Shared ReadOnly Property DELIVERY_TEXT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DELIVERY_TEXT"
                Return "DOCUMENTS.DELIVERY_TEXT"
            End Get
        End Property

        Public Shared ReadOnly Property DELIVERY_TEXT_RTF(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DELIVERY_TEXT_RTF"
                Return "DOCUMENTS.DELIVERY_TEXT_RTF"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Subject, "SUBJECT" when bare.
        ''' </summary>
        Public Shared ReadOnly Property SUBJECT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "SUBJECT"
                Return "DOCUMENTS.SUBJECT"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Date_Admission.
        ''' </summary>
        Public Shared ReadOnly Property DATE_ADMISSION(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_ADMISSION"
                Return "DOCUMENTS.DATE_ADMISSION"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Date_Due, for example DATE_DUE(True) gives "DOCUMENTS.DATE_DUE".
        ''' </summary>
        Public Shared ReadOnly Property DATE_DUE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_DUE"
                Return "DOCUMENTS.DATE_DUE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Date_Chargebility_Date. The "CHARGEBILITY" spelling here must match the
        ''' property for the stored value to be found under one name.
        ''' </summary>
        Public Shared ReadOnly Property DATE_CHARGEBILITY_DATE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_CHARGEBILITY_DATE"
                Return "DOCUMENTS.DATE_CHARGEBILITY_DATE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Date_Release.
        ''' </summary>
        Public Shared ReadOnly Property DATE_RELEASE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_RELEASE"
                Return "DOCUMENTS.DATE_RELEASE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Date_Exp_Realization.
        ''' </summary>
        Public Shared ReadOnly Property DATE_EXP_REALIZATION(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_EXP_REALIZATION"
                Return "DOCUMENTS.DATE_EXP_REALIZATION"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Date_Realization, kept apart from DATE_EXP_REALIZATION above.
        ''' </summary>
        Public Shared ReadOnly Property DATE_REALIZATION(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_REALIZATION"
                Return "DOCUMENTS.DATE_REALIZATION"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Date_Delivery_Date.
        ''' </summary>
        Public Shared ReadOnly Property DATE_DELIVERY_DATE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_DELIVERY_DATE"
                Return "DOCUMENTS.DATE_DELIVERY_DATE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Date_Recive and the Date_Receive bridge. Correcting the spelling here
        ''' alone would move that value to a new key.
        ''' </summary>
        Public Shared ReadOnly Property DATE_RECIVE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_RECIVE"
                Return "DOCUMENTS.DATE_RECIVE"
            End Get
        End Property

        ''' <summary>
        ''' DATE_DUE_DAYS(True) gives "DOCUMENTS.DATE_DUE_DAYS"; it is a different key from
        ''' DATE_DUE.
        ''' </summary>
        Public Shared ReadOnly Property DATE_DUE_DAYS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_DUE_DAYS"
                Return "DOCUMENTS.DATE_DUE_DAYS"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Transport_Type.
        ''' </summary>
        Public Shared ReadOnly Property TRANSPORT_TYPE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "TRANSPORT_TYPE"
                Return "DOCUMENTS.TRANSPORT_TYPE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Payment_Type.
        ''' </summary>
        Public Shared ReadOnly Property PAYMENT_TYPE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PAYMENT_TYPE"
                Return "DOCUMENTS.PAYMENT_TYPE"
            End Get
        End Property

        ''' <summary>
        ''' ID_STOCKS_PREDEFINED(True) gives "DOCUMENTS.ID_STOCKS_PREDEFINED".
        ''' </summary>
        Public Shared ReadOnly Property ID_STOCKS_PREDEFINED(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_STOCKS_PREDEFINED"
                Return "DOCUMENTS.ID_STOCKS_PREDEFINED"
            End Get
        End Property

        ''' <summary>
        ''' ID_DOCUMENT_STATES() gives "ID_DOCUMENT_STATES", distinct from the DOCUMENT_STATE text
        ''' key.
        ''' </summary>
        Public Shared ReadOnly Property ID_DOCUMENT_STATES(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_DOCUMENT_STATES"
                Return "DOCUMENTS.ID_DOCUMENT_STATES"
            End Get
        End Property

        ''' <summary>
        ''' First of six numbered members, ID_IATREE_1 to ID_IATREE_6, each returning its own number
        ''' in the text, for example ID_IATREE_3(True) gives "DOCUMENTS.ID_IATREE_3".
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_1(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_1"
                Return "DOCUMENTS.ID_IATREE_1"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_2(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_2"
                Return "DOCUMENTS.ID_IATREE_2"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_3(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_3"
                Return "DOCUMENTS.ID_IATREE_3"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_4(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_4"
                Return "DOCUMENTS.ID_IATREE_4"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_5(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_5"
                Return "DOCUMENTS.ID_IATREE_5"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_6(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_6"
                Return "DOCUMENTS.ID_IATREE_6"
            End Get
        End Property

        ''' <summary>
        ''' ID_CURR(True) gives "DOCUMENTS.ID_CURR".
        ''' </summary>
        Public Shared ReadOnly Property ID_CURR(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_CURR"
                Return "DOCUMENTS.ID_CURR"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Exchange_Rate and the Currency_Rate bridge.
        ''' </summary>
        Public Shared ReadOnly Property EXCHANGE_RATE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "EXCHANGE_RATE"
                Return "DOCUMENTS.EXCHANGE_RATE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Foreign_Currency_Name and the Curr bridge.
        ''' </summary>
        Public Shared ReadOnly Property FOREIGN_CURRENCY_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "FOREIGN_CURRENCY_NAME"
                Return "DOCUMENTS.FOREIGN_CURRENCY_NAME"
            End Get
        End Property

        Public Shared ReadOnly Property [SUM](Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "SUM"
                Return "DOCUMENTS.SUM"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Sum_Lc.
        ''' </summary>
        Public Shared ReadOnly Property SUM_LC(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "SUM_LC"
                Return "DOCUMENTS.SUM_LC"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Sum_Vat.
        ''' </summary>
        Public Shared ReadOnly Property SUM_VAT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "SUM_VAT"
                Return "DOCUMENTS.SUM_VAT"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Sum_Vat_Lc.
        ''' </summary>
        Public Shared ReadOnly Property SUM_VAT_LC(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "SUM_VAT_LC"
                Return "DOCUMENTS.SUM_VAT_LC"
            End Get
        End Property

        ''' <summary>
        ''' VAT() gives "VAT", a key separate from SUM_VAT.
        ''' </summary>
        Public Shared ReadOnly Property VAT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "VAT"
                Return "DOCUMENTS.VAT"
            End Get
        End Property

        ''' <summary>
        ''' VAT_LC(True) gives "DOCUMENTS.VAT_LC".
        ''' </summary>
        Public Shared ReadOnly Property VAT_LC(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "VAT_LC"
                Return "DOCUMENTS.VAT_LC"
            End Get
        End Property

        ''' <summary>
        ''' FIXED_EXCHANGE_RATE(True) gives "DOCUMENTS.FIXED_EXCHANGE_RATE", separate from
        ''' EXCHANGE_RATE.
        ''' </summary>
        Public Shared ReadOnly Property FIXED_EXCHANGE_RATE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "FIXED_EXCHANGE_RATE"
                Return "DOCUMENTS.FIXED_EXCHANGE_RATE"
            End Get
        End Property

        ''' <summary>
        ''' ID_TRANSFER_STOCK() gives "ID_TRANSFER_STOCK".
        ''' </summary>
        Public Shared ReadOnly Property ID_TRANSFER_STOCK(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_STOCK"
                Return "DOCUMENTS.ID_TRANSFER_STOCK"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Transfer_Stock_Name and the Stock_Transfer_Name_Out bridge.
        ''' </summary>
        Public Shared ReadOnly Property TRANSFER_STOCK_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "TRANSFER_STOCK_NAME"
                Return "DOCUMENTS.TRANSFER_STOCK_NAME"
            End Get
        End Property

        ''' <summary>
        ''' ID_TRANSFER_PAIR(True) gives "DOCUMENTS.ID_TRANSFER_PAIR".
        ''' </summary>
        Public Shared ReadOnly Property ID_TRANSFER_PAIR(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_PAIR"
                Return "DOCUMENTS.ID_TRANSFER_PAIR"
            End Get
        End Property

        ''' <summary>
        ''' First of six transfer members numbered 1 to 6, for example ID_TRANSFER_IATREE_2() gives
        ''' "ID_TRANSFER_IATREE_2".
        ''' </summary>
        Public Shared ReadOnly Property ID_TRANSFER_IATREE_1(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_1"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_1"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_2(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_2"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_2"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_3(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_3"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_3"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_4(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_4"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_4"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_5(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_5"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_5"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_6(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_6"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_6"
            End Get
        End Property

        ''' <summary>
        ''' ID_NS() gives "ID_NS".
        ''' </summary>
        Public Shared ReadOnly Property ID_NS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_NS"
                Return "DOCUMENTS.ID_NS"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Ns_Code.
        ''' </summary>
        Public Shared ReadOnly Property NS_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "NS_CODE"
                Return "DOCUMENTS.NS_CODE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Ns_Evid_Code.
        ''' </summary>
        Public Shared ReadOnly Property NS_EVID_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "NS_EVID_CODE"
                Return "DOCUMENTS.NS_EVID_CODE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Ns_Number.
        ''' </summary>
        Public Shared ReadOnly Property NS_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "NS_NUMBER"
                Return "DOCUMENTS.NS_NUMBER"
            End Get
        End Property

        ''' <summary>
        ''' PROFIT_LOCKING_FLAGS(True) gives "DOCUMENTS.PROFIT_LOCKING_FLAGS".
        ''' </summary>
        Public Shared ReadOnly Property PROFIT_LOCKING_FLAGS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PROFIT_LOCKING_FLAGS"
                Return "DOCUMENTS.PROFIT_LOCKING_FLAGS"
            End Get
        End Property

        ''' <summary>
        ''' PROFIT_VALUE and PROFIT_PERCENT below are two separate keys, and neither is computed
        ''' from the other here.
        ''' </summary>
        Public Shared ReadOnly Property PROFIT_VALUE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PROFIT_VALUE"
                Return "DOCUMENTS.PROFIT_VALUE"
            End Get
        End Property

        Public Shared ReadOnly Property PROFIT_PERCENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PROFIT_PERCENT"
                Return "DOCUMENTS.PROFIT_PERCENT"
            End Get
        End Property

        ''' <summary>
        ''' DISCOUNT_PERCENT and DISCOUNT_VALUE are separate keys; DISCOUNT_PERCENT(True) gives
        ''' "DOCUMENTS.DISCOUNT_PERCENT".
        ''' </summary>
        Public Shared ReadOnly Property DISCOUNT_PERCENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DISCOUNT_PERCENT"
                Return "DOCUMENTS.DISCOUNT_PERCENT"
            End Get
        End Property

        Public Shared ReadOnly Property DISCOUNT_VALUE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DISCOUNT_VALUE"
                Return "DOCUMENTS.DISCOUNT_VALUE"
            End Get
        End Property

        ''' <summary>
        ''' ID_RESERVATION_TEMP() gives "ID_RESERVATION_TEMP".
        ''' </summary>
        Public Shared ReadOnly Property ID_RESERVATION_TEMP(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_RESERVATION_TEMP"
                Return "DOCUMENTS.ID_RESERVATION_TEMP"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Account_Number.
        ''' </summary>
        Public Shared ReadOnly Property ACCOUNT_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ACCOUNT_NUMBER"
                Return "DOCUMENTS.ACCOUNT_NUMBER"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Variable_Symbol.
        ''' </summary>
        Public Shared ReadOnly Property VARIABLE_SYMBOL(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "VARIABLE_SYMBOL"
                Return "DOCUMENTS.VARIABLE_SYMBOL"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Specific_Symbol.
        ''' </summary>
        Public Shared ReadOnly Property SPECIFIC_SYMBOL(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "SPECIFIC_SYMBOL"
                Return "DOCUMENTS.SPECIFIC_SYMBOL"
            End Get
        End Property

        ''' <summary>
        ''' ID_LINKED_DOCUMENT(True) gives "DOCUMENTS.ID_LINKED_DOCUMENT".
        ''' </summary>
        Public Shared ReadOnly Property ID_LINKED_DOCUMENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_LINKED_DOCUMENT"
                Return "DOCUMENTS.ID_LINKED_DOCUMENT"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Bank_Code.
        ''' </summary>
        Public Shared ReadOnly Property BANK_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "BANK_CODE"
                Return "DOCUMENTS.BANK_CODE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Constant_Symbol.
        ''' </summary>
        Public Shared ReadOnly Property CONSTANT_SYMBOL(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "CONSTANT_SYMBOL"
                Return "DOCUMENTS.CONSTANT_SYMBOL"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_ADDRESS(True) gives "DOCUMENTS.PARTNER_ADDRESS".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_ADDRESS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_ADDRESS"
                Return "DOCUMENTS.PARTNER_ADDRESS"
            End Get
        End Property

        ''' <summary>
        ''' BANK_ACCOUNT_DATA() gives "BANK_ACCOUNT_DATA".
        ''' </summary>
        Public Shared ReadOnly Property BANK_ACCOUNT_DATA(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "BANK_ACCOUNT_DATA"
                Return "DOCUMENTS.BANK_ACCOUNT_DATA"
            End Get
        End Property

        ''' <summary>
        ''' DRAFT(True) gives "DOCUMENTS.DRAFT".
        ''' </summary>
        Public Shared ReadOnly Property DRAFT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DRAFT"
                Return "DOCUMENTS.DRAFT"
            End Get
        End Property

        ''' <summary>
        ''' The key behind External_Number.
        ''' </summary>
        Public Shared ReadOnly Property EXTERNAL_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "EXTERNAL_NUMBER"
                Return "DOCUMENTS.EXTERNAL_NUMBER"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Payment_Status.
        ''' </summary>
        Public Shared ReadOnly Property PAYMENT_STATUS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PAYMENT_STATUS"
                Return "DOCUMENTS.PAYMENT_STATUS"
            End Get
        End Property

        ''' <summary>
        ''' PAYMENT_EXCESS() gives "PAYMENT_EXCESS".
        ''' </summary>
        Public Shared ReadOnly Property PAYMENT_EXCESS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PAYMENT_EXCESS"
                Return "DOCUMENTS.PAYMENT_EXCESS"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Payment_Remaining.
        ''' </summary>
        Public Shared ReadOnly Property PAYMENT_REMAINING(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PAYMENT_REMAINING"
                Return "DOCUMENTS.PAYMENT_REMAINING"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Payment_Status_Lc.
        ''' </summary>
        Public Shared ReadOnly Property PAYMENT_STATUS_LC(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PAYMENT_STATUS_LC"
                Return "DOCUMENTS.PAYMENT_STATUS_LC"
            End Get
        End Property

        ''' <summary>
        ''' DOCUMENT_TYPE_ORDER(True) gives "DOCUMENTS.DOCUMENT_TYPE_ORDER".
        ''' </summary>
        Public Shared ReadOnly Property DOCUMENT_TYPE_ORDER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DOCUMENT_TYPE_ORDER"
                Return "DOCUMENTS.DOCUMENT_TYPE_ORDER"
            End Get
        End Property

        ''' <summary>
        ''' ID_BA_REGISTER() gives "ID_BA_REGISTER".
        ''' </summary>
        Public Shared ReadOnly Property ID_BA_REGISTER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_BA_REGISTER"
                Return "DOCUMENTS.ID_BA_REGISTER"
            End Get
        End Property

        ''' <summary>
        ''' DAYS_TO_DATE_DUE is a different key from both DATE_DUE and DATE_DUE_DAYS, despite the
        ''' similar words.
        ''' </summary>
        Public Shared ReadOnly Property DAYS_TO_DATE_DUE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DAYS_TO_DATE_DUE"
                Return "DOCUMENTS.DAYS_TO_DATE_DUE"
            End Get
        End Property

        ''' <summary>
        ''' DATE_EXPECTED_PAYMENT(True) gives "DOCUMENTS.DATE_EXPECTED_PAYMENT".
        ''' </summary>
        Public Shared ReadOnly Property DATE_EXPECTED_PAYMENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_EXPECTED_PAYMENT"
                Return "DOCUMENTS.DATE_EXPECTED_PAYMENT"
            End Get
        End Property

        ''' <summary>
        ''' DAYS_TO_EXPECTED_PAYMENT() gives "DAYS_TO_EXPECTED_PAYMENT".
        ''' </summary>
        Public Shared ReadOnly Property DAYS_TO_EXPECTED_PAYMENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DAYS_TO_EXPECTED_PAYMENT"
                Return "DOCUMENTS.DAYS_TO_EXPECTED_PAYMENT"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_IS_UNPAYER(True) gives "DOCUMENTS.PARTNER_IS_UNPAYER".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_IS_UNPAYER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_IS_UNPAYER"
                Return "DOCUMENTS.PARTNER_IS_UNPAYER"
            End Get
        End Property

        ''' <summary>
        ''' BANK_NAME() gives "BANK_NAME".
        ''' </summary>
        Public Shared ReadOnly Property BANK_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "BANK_NAME"
                Return "DOCUMENTS.BANK_NAME"
            End Get
        End Property

        ''' <summary>
        ''' ID_DOCUMENT_TYPES_BC(True) gives "DOCUMENTS.ID_DOCUMENT_TYPES_BC".
        ''' </summary>
        Public Shared ReadOnly Property ID_DOCUMENT_TYPES_BC(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_DOCUMENT_TYPES_BC"
                Return "DOCUMENTS.ID_DOCUMENT_TYPES_BC"
            End Get
        End Property

        ''' <summary>
        ''' ID_LINKED_DOCUMENT_SOURCE() gives "ID_LINKED_DOCUMENT_SOURCE".
        ''' </summary>
        Public Shared ReadOnly Property ID_LINKED_DOCUMENT_SOURCE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_LINKED_DOCUMENT_SOURCE"
                Return "DOCUMENTS.ID_LINKED_DOCUMENT_SOURCE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Commission.
        ''' </summary>
        Public Shared ReadOnly Property COMMISSION(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "COMMISSION"
                Return "DOCUMENTS.COMMISSION"
            End Get
        End Property

        ''' <summary>
        ''' ID_USER(True) gives "DOCUMENTS.ID_USER".
        ''' </summary>
        Public Shared ReadOnly Property ID_USER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_USER"
                Return "DOCUMENTS.ID_USER"
            End Get
        End Property

        ''' <summary>
        ''' ID_PARTNER_DA_FREE() gives "ID_PARTNER_DA_FREE".
        ''' </summary>
        Public Shared ReadOnly Property ID_PARTNER_DA_FREE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_PARTNER_DA_FREE"
                Return "DOCUMENTS.ID_PARTNER_DA_FREE"
            End Get
        End Property

        ''' <summary>
        ''' GUID(True) gives "DOCUMENTS.GUID", a different key from GUID_EXT.
        ''' </summary>
        Public Shared ReadOnly Property GUID(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "GUID"
                Return "DOCUMENTS.GUID"
            End Get
        End Property

        ''' <summary>
        ''' NEGATIVE_DEDUCTIONS_SUM() gives "NEGATIVE_DEDUCTIONS_SUM".
        ''' </summary>
        Public Shared ReadOnly Property NEGATIVE_DEDUCTIONS_SUM(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "NEGATIVE_DEDUCTIONS_SUM"
                Return "DOCUMENTS.NEGATIVE_DEDUCTIONS_SUM"
            End Get
        End Property

        ''' <summary>
        ''' SUM_VAT_WITHOUT_DEDUCTIONS(True) gives "DOCUMENTS.SUM_VAT_WITHOUT_DEDUCTIONS".
        ''' </summary>
        Public Shared ReadOnly Property SUM_VAT_WITHOUT_DEDUCTIONS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "SUM_VAT_WITHOUT_DEDUCTIONS"
                Return "DOCUMENTS.SUM_VAT_WITHOUT_DEDUCTIONS"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Iban.
        ''' </summary>
        Public Shared ReadOnly Property IBAN(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "IBAN"
                Return "DOCUMENTS.IBAN"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Swift.
        ''' </summary>
        Public Shared ReadOnly Property SWIFT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "SWIFT"
                Return "DOCUMENTS.SWIFT"
            End Get
        End Property

        ''' <summary>
        ''' ECR_FLAG() gives "ECR_FLAG".
        ''' </summary>
        Public Shared ReadOnly Property ECR_FLAG(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_FLAG"
                Return "DOCUMENTS.ECR_FLAG"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Total_Price_Calculation.
        ''' </summary>
        Public Shared ReadOnly Property TOTAL_PRICE_CALCULATION(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "TOTAL_PRICE_CALCULATION"
                Return "DOCUMENTS.TOTAL_PRICE_CALCULATION"
            End Get
        End Property

        ''' <summary>
        ''' COMMISSION_IDNS(True) gives "DOCUMENTS.COMMISSION_IDNS".
        ''' </summary>
        Public Shared ReadOnly Property COMMISSION_IDNS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "COMMISSION_IDNS"
                Return "DOCUMENTS.COMMISSION_IDNS"
            End Get
        End Property

        ''' <summary>
        ''' ID_NS_COMMISSION() gives "ID_NS_COMMISSION"; the two commission id keys differ in word
        ''' order and are separate.
        ''' </summary>
        Public Shared ReadOnly Property ID_NS_COMMISSION(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_NS_COMMISSION"
                Return "DOCUMENTS.ID_NS_COMMISSION"
            End Get
        End Property

        ''' <summary>
        ''' IST_ENABLED(True) gives "DOCUMENTS.IST_ENABLED".
        ''' </summary>
        Public Shared ReadOnly Property IST_ENABLED(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "IST_ENABLED"
                Return "DOCUMENTS.IST_ENABLED"
            End Get
        End Property

        ''' <summary>
        ''' IST_CHARGEABILITY_DATE is spelled "CHARGEABILITY", unlike DATE_CHARGEBILITY_DATE above.
        ''' </summary>
        Public Shared ReadOnly Property IST_CHARGEABILITY_DATE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "IST_CHARGEABILITY_DATE"
                Return "DOCUMENTS.IST_CHARGEABILITY_DATE"
            End Get
        End Property

        ''' <summary>
        ''' ID_IST_COMMERCE_TYPE() gives "ID_IST_COMMERCE_TYPE".
        ''' </summary>
        Public Shared ReadOnly Property ID_IST_COMMERCE_TYPE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IST_COMMERCE_TYPE"
                Return "DOCUMENTS.ID_IST_COMMERCE_TYPE"
            End Get
        End Property

        ''' <summary>
        ''' ID_IST_GEO_REGION(True) gives "DOCUMENTS.ID_IST_GEO_REGION".
        ''' </summary>
        Public Shared ReadOnly Property ID_IST_GEO_REGION(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IST_GEO_REGION"
                Return "DOCUMENTS.ID_IST_GEO_REGION"
            End Get
        End Property

        ''' <summary>
        ''' ID_IST_TRANSPORT_TYPES() gives "ID_IST_TRANSPORT_TYPES", separate from TRANSPORT_TYPE.
        ''' </summary>
        Public Shared ReadOnly Property ID_IST_TRANSPORT_TYPES(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IST_TRANSPORT_TYPES"
                Return "DOCUMENTS.ID_IST_TRANSPORT_TYPES"
            End Get
        End Property

        ''' <summary>
        ''' IST_EXCHANGE_RATE(True) gives "DOCUMENTS.IST_EXCHANGE_RATE".
        ''' </summary>
        Public Shared ReadOnly Property IST_EXCHANGE_RATE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "IST_EXCHANGE_RATE"
                Return "DOCUMENTS.IST_EXCHANGE_RATE"
            End Get
        End Property

        ''' <summary>
        ''' ID_IST_DELIVERY_TERMS() gives "ID_IST_DELIVERY_TERMS".
        ''' </summary>
        Public Shared ReadOnly Property ID_IST_DELIVERY_TERMS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IST_DELIVERY_TERMS"
                Return "DOCUMENTS.ID_IST_DELIVERY_TERMS"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Ns_Number_Partner.
        ''' </summary>
        Public Shared ReadOnly Property NS_NUMBER_PARTNER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "NS_NUMBER_PARTNER"
                Return "DOCUMENTS.NS_NUMBER_PARTNER"
            End Get
        End Property

        ''' <summary>
        ''' ID_IST_STATES(True) gives "DOCUMENTS.ID_IST_STATES".
        ''' </summary>
        Public Shared ReadOnly Property ID_IST_STATES(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IST_STATES"
                Return "DOCUMENTS.ID_IST_STATES"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Is_Locked.
        ''' </summary>
        Public Shared ReadOnly Property IS_LOCKED(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "IS_LOCKED"
                Return "DOCUMENTS.IS_LOCKED"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Document_State.
        ''' </summary>
        Public Shared ReadOnly Property DOCUMENT_STATE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DOCUMENT_STATE"
                Return "DOCUMENTS.DOCUMENT_STATE"
            End Get
        End Property

        ''' <summary>
        ''' DATE_USER_CHANGE() gives "DATE_USER_CHANGE", separate from DATE_CHANGED.
        ''' </summary>
        Public Shared ReadOnly Property DATE_USER_CHANGE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_USER_CHANGE"
                Return "DOCUMENTS.DATE_USER_CHANGE"
            End Get
        End Property

        ''' <summary>
        ''' LINKED_DOCUMENT_NS_NUMBER(True) gives "DOCUMENTS.LINKED_DOCUMENT_NS_NUMBER".
        ''' </summary>
        Public Shared ReadOnly Property LINKED_DOCUMENT_NS_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "LINKED_DOCUMENT_NS_NUMBER"
                Return "DOCUMENTS.LINKED_DOCUMENT_NS_NUMBER"
            End Get
        End Property

        ''' <summary>
        ''' ID_AUTO_SOURCE_DOCUMENT() gives "ID_AUTO_SOURCE_DOCUMENT".
        ''' </summary>
        Public Shared ReadOnly Property ID_AUTO_SOURCE_DOCUMENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_AUTO_SOURCE_DOCUMENT"
                Return "DOCUMENTS.ID_AUTO_SOURCE_DOCUMENT"
            End Get
        End Property

        ''' <summary>
        ''' ERROR_TYPE(True) gives "DOCUMENTS.ERROR_TYPE".
        ''' </summary>
        Public Shared ReadOnly Property ERROR_TYPE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ERROR_TYPE"
                Return "DOCUMENTS.ERROR_TYPE"
            End Get
        End Property

        ''' <summary>
        ''' IS_AUTO_CREATED() gives "IS_AUTO_CREATED".
        ''' </summary>
        Public Shared ReadOnly Property IS_AUTO_CREATED(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "IS_AUTO_CREATED"
                Return "DOCUMENTS.IS_AUTO_CREATED"
            End Get
        End Property

        ''' <summary>
        ''' COMMISSION_NSCODE(True) gives "DOCUMENTS.COMMISSION_NSCODE".
        ''' </summary>
        Public Shared ReadOnly Property COMMISSION_NSCODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "COMMISSION_NSCODE"
                Return "DOCUMENTS.COMMISSION_NSCODE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Reg.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_REG(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_REG"
                Return "DOCUMENTS.PARTNER_REG"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Tax.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_TAX(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_TAX"
                Return "DOCUMENTS.PARTNER_TAX"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_VAT_NO_NUM() gives "PARTNER_VAT_NO_NUM". The Partner_Vat_No_Num auto-property
        ''' does not write under it.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_VAT_NO_NUM(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_VAT_NO_NUM"
                Return "DOCUMENTS.PARTNER_VAT_NO_NUM"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_VAT_NO_STATE(True) gives "DOCUMENTS.PARTNER_VAT_NO_STATE".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_VAT_NO_STATE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_VAT_NO_STATE"
                Return "DOCUMENTS.PARTNER_VAT_NO_STATE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Center.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_CENTER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_CENTER"
                Return "DOCUMENTS.PARTNER_CENTER"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Department.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_DEPARTMENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_DEPARTMENT"
                Return "DOCUMENTS.PARTNER_DEPARTMENT"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Street.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_STREET(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_STREET"
                Return "DOCUMENTS.PARTNER_STREET"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Street_No.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_STREET_NO(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_STREET_NO"
                Return "DOCUMENTS.PARTNER_STREET_NO"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Postcode.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_POSTCODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_POSTCODE"
                Return "DOCUMENTS.PARTNER_POSTCODE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_City.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_CITY(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_CITY"
                Return "DOCUMENTS.PARTNER_CITY"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_ID_CITIES(True) gives "DOCUMENTS.PARTNER_ID_CITIES", separate from the
        ''' PARTNER_CITY text key.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_ID_CITIES(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_ID_CITIES"
                Return "DOCUMENTS.PARTNER_ID_CITIES"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_State.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_STATE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_STATE"
                Return "DOCUMENTS.PARTNER_STATE"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_ID_STATES() gives "PARTNER_ID_STATES".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_ID_STATES(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_ID_STATES"
                Return "DOCUMENTS.PARTNER_ID_STATES"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Pa_Street; the Pa members below mirror the main address set one
        ''' for one.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_PA_STREET(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_PA_STREET"
                Return "DOCUMENTS.PARTNER_PA_STREET"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Pa_Street_No.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_PA_STREET_NO(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_PA_STREET_NO"
                Return "DOCUMENTS.PARTNER_PA_STREET_NO"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Pa_Postcode.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_PA_POSTCODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_PA_POSTCODE"
                Return "DOCUMENTS.PARTNER_PA_POSTCODE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Pa_City.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_PA_CITY(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_PA_CITY"
                Return "DOCUMENTS.PARTNER_PA_CITY"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_PA_ID_CITIES(True) gives "DOCUMENTS.PARTNER_PA_ID_CITIES".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_PA_ID_CITIES(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_PA_ID_CITIES"
                Return "DOCUMENTS.PARTNER_PA_ID_CITIES"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Pa_State.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_PA_STATE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_PA_STATE"
                Return "DOCUMENTS.PARTNER_PA_STATE"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_PA_ID_STATES() gives "PARTNER_PA_ID_STATES".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_PA_ID_STATES(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_PA_ID_STATES"
                Return "DOCUMENTS.PARTNER_PA_ID_STATES"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Da_Street; the Da members mirror the Pa set.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_DA_STREET(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_DA_STREET"
                Return "DOCUMENTS.PARTNER_DA_STREET"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Da_Street_No.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_DA_STREET_NO(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_DA_STREET_NO"
                Return "DOCUMENTS.PARTNER_DA_STREET_NO"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Da_Postcode.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_DA_POSTCODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_DA_POSTCODE"
                Return "DOCUMENTS.PARTNER_DA_POSTCODE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Da_City.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_DA_CITY(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_DA_CITY"
                Return "DOCUMENTS.PARTNER_DA_CITY"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_DA_ID_CITIES(True) gives "DOCUMENTS.PARTNER_DA_ID_CITIES".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_DA_ID_CITIES(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_DA_ID_CITIES"
                Return "DOCUMENTS.PARTNER_DA_ID_CITIES"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Da_State.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_DA_STATE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_DA_STATE"
                Return "DOCUMENTS.PARTNER_DA_STATE"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_DA_ID_STATES() gives "PARTNER_DA_ID_STATES".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_DA_ID_STATES(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_DA_ID_STATES"
                Return "DOCUMENTS.PARTNER_DA_ID_STATES"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Name.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_NAME"
                Return "DOCUMENTS.PARTNER_NAME"
            End Get
        End Property

        ''' <summary>
        ''' ID_PARTNER(True) gives "DOCUMENTS.ID_PARTNER".
        ''' </summary>
        Public Shared ReadOnly Property ID_PARTNER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_PARTNER"
                Return "DOCUMENTS.ID_PARTNER"
            End Get
        End Property

        ''' <summary>
        ''' ID_PARTNER_PA_FREE() gives "ID_PARTNER_PA_FREE", the Pa counterpart of
        ''' ID_PARTNER_DA_FREE.
        ''' </summary>
        Public Shared ReadOnly Property ID_PARTNER_PA_FREE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_PARTNER_PA_FREE"
                Return "DOCUMENTS.ID_PARTNER_PA_FREE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Pa_Name.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_PA_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_PA_NAME"
                Return "DOCUMENTS.PARTNER_PA_NAME"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Da_Name.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_DA_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_DA_NAME"
                Return "DOCUMENTS.PARTNER_DA_NAME"
            End Get
        End Property

        ''' <summary>
        ''' First of six _FREE city and state keys for the main, Pa and Da sets. For example,
        ''' PARTNER_ID_CITIES_FREE(True) gives "DOCUMENTS.PARTNER_ID_CITIES_FREE".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_ID_CITIES_FREE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_ID_CITIES_FREE"
                Return "DOCUMENTS.PARTNER_ID_CITIES_FREE"
            End Get
        End Property

        Public Shared ReadOnly Property PARTNER_PA_ID_CITIES_FREE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_PA_ID_CITIES_FREE"
                Return "DOCUMENTS.PARTNER_PA_ID_CITIES_FREE"
            End Get
        End Property

        Public Shared ReadOnly Property PARTNER_DA_ID_CITIES_FREE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_DA_ID_CITIES_FREE"
                Return "DOCUMENTS.PARTNER_DA_ID_CITIES_FREE"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_ID_STATES_FREE() gives "PARTNER_ID_STATES_FREE".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_ID_STATES_FREE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_ID_STATES_FREE"
                Return "DOCUMENTS.PARTNER_ID_STATES_FREE"
            End Get
        End Property

        Public Shared ReadOnly Property PARTNER_DA_ID_STATES_FREE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_DA_ID_STATES_FREE"
                Return "DOCUMENTS.PARTNER_DA_ID_STATES_FREE"
            End Get
        End Property

        Public Shared ReadOnly Property PARTNER_PA_ID_STATES_FREE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_PA_ID_STATES_FREE"
                Return "DOCUMENTS.PARTNER_PA_ID_STATES_FREE"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_PA_ADDRESS(True) gives "DOCUMENTS.PARTNER_PA_ADDRESS".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_PA_ADDRESS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_PA_ADDRESS"
                Return "DOCUMENTS.PARTNER_PA_ADDRESS"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_PA_STREET_COMPLETE() gives "PARTNER_PA_STREET_COMPLETE", separate from
        ''' PARTNER_PA_STREET.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_PA_STREET_COMPLETE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_PA_STREET_COMPLETE"
                Return "DOCUMENTS.PARTNER_PA_STREET_COMPLETE"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_PA_DIFF and PARTNER_DA_DIFF are separate keys for the two sets.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_PA_DIFF(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_PA_DIFF"
                Return "DOCUMENTS.PARTNER_PA_DIFF"
            End Get
        End Property

        Public Shared ReadOnly Property PARTNER_DA_DIFF(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_DA_DIFF"
                Return "DOCUMENTS.PARTNER_DA_DIFF"
            End Get
        End Property

        ''' <summary>
        ''' The text is spelled "COMMISIONS" with one S before the I, and callers must use that
        ''' exact spelling.
        ''' </summary>
        Public Shared ReadOnly Property LINKED_COMMISIONS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "LINKED_COMMISIONS"
                Return "DOCUMENTS.LINKED_COMMISIONS"
            End Get
        End Property

        ''' <summary>
        ''' GUID_OMEGA(True) gives "DOCUMENTS.GUID_OMEGA".
        ''' </summary>
        Public Shared ReadOnly Property GUID_OMEGA(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "GUID_OMEGA"
                Return "DOCUMENTS.GUID_OMEGA"
            End Get
        End Property

        ''' <summary>
        ''' ICON_DOCUMENT_TYPE() gives "ICON_DOCUMENT_TYPE".
        ''' </summary>
        Public Shared ReadOnly Property ICON_DOCUMENT_TYPE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ICON_DOCUMENT_TYPE"
                Return "DOCUMENTS.ICON_DOCUMENT_TYPE"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_CONTACT_ID(True) gives "DOCUMENTS.PARTNER_CONTACT_ID".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_CONTACT_ID(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_CONTACT_ID"
                Return "DOCUMENTS.PARTNER_CONTACT_ID"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Date_Validity.
        ''' </summary>
        Public Shared ReadOnly Property DATE_VALIDITY(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_VALIDITY"
                Return "DOCUMENTS.DATE_VALIDITY"
            End Get
        End Property

        ''' <summary>
        ''' DATE_VALIDITY_DAYS() gives "DATE_VALIDITY_DAYS", separate from DATE_VALIDITY.
        ''' </summary>
        Public Shared ReadOnly Property DATE_VALIDITY_DAYS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_VALIDITY_DAYS"
                Return "DOCUMENTS.DATE_VALIDITY_DAYS"
            End Get
        End Property

        ''' <summary>
        ''' OMEGA_FIRM_ID(True) gives "DOCUMENTS.OMEGA_FIRM_ID".
        ''' </summary>
        Public Shared ReadOnly Property OMEGA_FIRM_ID(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "OMEGA_FIRM_ID"
                Return "DOCUMENTS.OMEGA_FIRM_ID"
            End Get
        End Property

        ''' <summary>
        ''' ID_BUSINESS_CYCLE() gives "ID_BUSINESS_CYCLE".
        ''' </summary>
        Public Shared ReadOnly Property ID_BUSINESS_CYCLE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_BUSINESS_CYCLE"
                Return "DOCUMENTS.ID_BUSINESS_CYCLE"
            End Get
        End Property

        ''' <summary>
        ''' IS_VAT_BY_PAYMENT(True) gives "DOCUMENTS.IS_VAT_BY_PAYMENT".
        ''' </summary>
        Public Shared ReadOnly Property IS_VAT_BY_PAYMENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "IS_VAT_BY_PAYMENT"
                Return "DOCUMENTS.IS_VAT_BY_PAYMENT"
            End Get
        End Property

        ''' <summary>
        ''' ID_PARTNER_OLD() gives "ID_PARTNER_OLD", separate from ID_PARTNER.
        ''' </summary>
        Public Shared ReadOnly Property ID_PARTNER_OLD(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_PARTNER_OLD"
                Return "DOCUMENTS.ID_PARTNER_OLD"
            End Get
        End Property

        ''' <summary>
        ''' EXPECTED_PAYMENT_DATE_LOCK(True) gives "DOCUMENTS.EXPECTED_PAYMENT_DATE_LOCK".
        ''' </summary>
        Public Shared ReadOnly Property EXPECTED_PAYMENT_DATE_LOCK(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "EXPECTED_PAYMENT_DATE_LOCK"
                Return "DOCUMENTS.EXPECTED_PAYMENT_DATE_LOCK"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Origin_Number and the Original_Number bridge.
        ''' </summary>
        Public Shared ReadOnly Property ORIGIN_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ORIGIN_NUMBER"
                Return "DOCUMENTS.ORIGIN_NUMBER"
            End Get
        End Property

        ''' <summary>
        ''' ADDITIONAL_COSTS_LC() gives "ADDITIONAL_COSTS_LC".
        ''' </summary>
        Public Shared ReadOnly Property ADDITIONAL_COSTS_LC(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ADDITIONAL_COSTS_LC"
                Return "DOCUMENTS.ADDITIONAL_COSTS_LC"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_NS_CODE(True) gives "DOCUMENTS.PARTNER_NS_CODE", separate from
        ''' NS_NUMBER_PARTNER.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_NS_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_NS_CODE"
                Return "DOCUMENTS.PARTNER_NS_CODE"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Date_Reservation and the Date_Reservation_Doc bridge.
        ''' </summary>
        Public Shared ReadOnly Property DATE_RESERVATION(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_RESERVATION"
                Return "DOCUMENTS.DATE_RESERVATION"
            End Get
        End Property

        ''' <summary>
        ''' DATE_RESERVATION_DAYS() gives "DATE_RESERVATION_DAYS".
        ''' </summary>
        Public Shared ReadOnly Property DATE_RESERVATION_DAYS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_RESERVATION_DAYS"
                Return "DOCUMENTS.DATE_RESERVATION_DAYS"
            End Get
        End Property

        ''' <summary>
        ''' COMMISSION_NAME(True) gives "DOCUMENTS.COMMISSION_NAME".
        ''' </summary>
        Public Shared ReadOnly Property COMMISSION_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "COMMISSION_NAME"
                Return "DOCUMENTS.COMMISSION_NAME"
            End Get
        End Property

        ''' <summary>
        ''' ID_LINKED_DOCUMENT_OLD() gives "ID_LINKED_DOCUMENT_OLD".
        ''' </summary>
        Public Shared ReadOnly Property ID_LINKED_DOCUMENT_OLD(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_LINKED_DOCUMENT_OLD"
                Return "DOCUMENTS.ID_LINKED_DOCUMENT_OLD"
            End Get
        End Property

        ''' <summary>
        ''' First of six _GUID_EVIDENCE keys numbered 1 to 6. For example,
        ''' ID_IATREE_4_GUID_EVIDENCE(True) gives "DOCUMENTS.ID_IATREE_4_GUID_EVIDENCE".
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_1_GUID_EVIDENCE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_1_GUID_EVIDENCE"
                Return "DOCUMENTS.ID_IATREE_1_GUID_EVIDENCE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_2_GUID_EVIDENCE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_2_GUID_EVIDENCE"
                Return "DOCUMENTS.ID_IATREE_2_GUID_EVIDENCE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_3_GUID_EVIDENCE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_3_GUID_EVIDENCE"
                Return "DOCUMENTS.ID_IATREE_3_GUID_EVIDENCE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_4_GUID_EVIDENCE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_4_GUID_EVIDENCE"
                Return "DOCUMENTS.ID_IATREE_4_GUID_EVIDENCE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_5_GUID_EVIDENCE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_5_GUID_EVIDENCE"
                Return "DOCUMENTS.ID_IATREE_5_GUID_EVIDENCE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_6_GUID_EVIDENCE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_6_GUID_EVIDENCE"
                Return "DOCUMENTS.ID_IATREE_6_GUID_EVIDENCE"
            End Get
        End Property

        ''' <summary>
        ''' The transfer _GUID_EVIDENCE members are declared from 6 down to 1, but each returns only
        ''' its own number.
        ''' </summary>
        Public Shared ReadOnly Property ID_TRANSFER_IATREE_6_GUID_EVIDENCE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_6_GUID_EVIDENCE"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_6_GUID_EVIDENCE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_5_GUID_EVIDENCE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_5_GUID_EVIDENCE"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_5_GUID_EVIDENCE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_4_GUID_EVIDENCE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_4_GUID_EVIDENCE"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_4_GUID_EVIDENCE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_3_GUID_EVIDENCE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_3_GUID_EVIDENCE"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_3_GUID_EVIDENCE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_2_GUID_EVIDENCE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_2_GUID_EVIDENCE"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_2_GUID_EVIDENCE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_1_GUID_EVIDENCE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_1_GUID_EVIDENCE"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_1_GUID_EVIDENCE"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_CODE() gives "PARTNER_CODE".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_CODE"
                Return "DOCUMENTS.PARTNER_CODE"
            End Get
        End Property

        ''' <summary>
        ''' PARTNERS_GROUP_NAME(True) gives "DOCUMENTS.PARTNERS_GROUP_NAME", with PARTNERS in the
        ''' plural.
        ''' </summary>
        Public Shared ReadOnly Property PARTNERS_GROUP_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNERS_GROUP_NAME"
                Return "DOCUMENTS.PARTNERS_GROUP_NAME"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Guid_Ext. It differs from the "Partner_Guid_Ext" literal used in the
        ''' Properties region.
        ''' </summary>
        Public Shared ReadOnly Property GUID_EXT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "GUID_EXT"
                Return "DOCUMENTS.GUID_EXT"
            End Get
        End Property

        ''' <summary>
        ''' ID_SOURCE_DOCUMENT() gives "ID_SOURCE_DOCUMENT".
        ''' </summary>
        Public Shared ReadOnly Property ID_SOURCE_DOCUMENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_SOURCE_DOCUMENT"
                Return "DOCUMENTS.ID_SOURCE_DOCUMENT"
            End Get
        End Property

        ''' <summary>
        ''' PV_ACCEPT_COMPOSITES(True) gives "DOCUMENTS.PV_ACCEPT_COMPOSITES". Its bare form differs
        ''' from the store key "Pv_Accept_Composites" only in letter case.
        ''' </summary>
        Public Shared ReadOnly Property PV_ACCEPT_COMPOSITES(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PV_ACCEPT_COMPOSITES"
                Return "DOCUMENTS.PV_ACCEPT_COMPOSITES"
            End Get
        End Property

        ''' <summary>
        ''' COMMISSIONS_DESC() gives "COMMISSIONS_DESC".
        ''' </summary>
        Public Shared ReadOnly Property COMMISSIONS_DESC(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "COMMISSIONS_DESC"
                Return "DOCUMENTS.COMMISSIONS_DESC"
            End Get
        End Property

        ''' <summary>
        ''' DATE_LAST_PAYMENT(True) gives "DOCUMENTS.DATE_LAST_PAYMENT".
        ''' </summary>
        Public Shared ReadOnly Property DATE_LAST_PAYMENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_LAST_PAYMENT"
                Return "DOCUMENTS.DATE_LAST_PAYMENT"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Weight_Stock_Items.
        ''' </summary>
        Public Shared ReadOnly Property WEIGHT_STOCK_ITEMS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "WEIGHT_STOCK_ITEMS"
                Return "DOCUMENTS.WEIGHT_STOCK_ITEMS"
            End Get
        End Property

        ''' <summary>
        ''' First of six ID_IATREE_n_NAME keys. For example, ID_IATREE_2_NAME() gives
        ''' "ID_IATREE_2_NAME", which differs from the "Doc_Ia_Name_2" literal.
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_1_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_1_NAME"
                Return "DOCUMENTS.ID_IATREE_1_NAME"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_2_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_2_NAME"
                Return "DOCUMENTS.ID_IATREE_2_NAME"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_3_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_3_NAME"
                Return "DOCUMENTS.ID_IATREE_3_NAME"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_4_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_4_NAME"
                Return "DOCUMENTS.ID_IATREE_4_NAME"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_5_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_5_NAME"
                Return "DOCUMENTS.ID_IATREE_5_NAME"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_6_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_6_NAME"
                Return "DOCUMENTS.ID_IATREE_6_NAME"
            End Get
        End Property

        ''' <summary>
        ''' DOCUMENTATION_AVAL(True) gives "DOCUMENTS.DOCUMENTATION_AVAL".
        ''' </summary>
        Public Shared ReadOnly Property DOCUMENTATION_AVAL(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DOCUMENTATION_AVAL"
                Return "DOCUMENTS.DOCUMENTATION_AVAL"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Partner_Vat_Payer.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_VAT_PAYER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_VAT_PAYER"
                Return "DOCUMENTS.PARTNER_VAT_PAYER"
            End Get
        End Property

        ''' <summary>
        ''' ID_DEVICE() gives "ID_DEVICE"; the DEVICE_* keys below are separate from it.
        ''' </summary>
        Public Shared ReadOnly Property ID_DEVICE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_DEVICE"
                Return "DOCUMENTS.ID_DEVICE"
            End Get
        End Property

        ''' <summary>
        ''' SERIAL_NUMBER_DEVICE(True) gives "DOCUMENTS.SERIAL_NUMBER_DEVICE".
        ''' </summary>
        Public Shared ReadOnly Property SERIAL_NUMBER_DEVICE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "SERIAL_NUMBER_DEVICE"
                Return "DOCUMENTS.SERIAL_NUMBER_DEVICE"
            End Get
        End Property

        Public Shared ReadOnly Property LOCATION_DEVICE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "LOCATION_DEVICE"
                Return "DOCUMENTS.LOCATION_DEVICE"
            End Get
        End Property

        ''' <summary>
        ''' DEVICE_NAME() gives "DEVICE_NAME".
        ''' </summary>
        Public Shared ReadOnly Property DEVICE_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DEVICE_NAME"
                Return "DOCUMENTS.DEVICE_NAME"
            End Get
        End Property

        Public Shared ReadOnly Property DEVICE_NS_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DEVICE_NS_NUMBER"
                Return "DOCUMENTS.DEVICE_NS_NUMBER"
            End Get
        End Property

        Public Shared ReadOnly Property DEVICE_PARTNER_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DEVICE_PARTNER_NAME"
                Return "DOCUMENTS.DEVICE_PARTNER_NAME"
            End Get
        End Property

        ''' <summary>
        ''' REPEATABLE_DOC_CREATE(True) gives "DOCUMENTS.REPEATABLE_DOC_CREATE".
        ''' </summary>
        Public Shared ReadOnly Property REPEATABLE_DOC_CREATE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "REPEATABLE_DOC_CREATE"
                Return "DOCUMENTS.REPEATABLE_DOC_CREATE"
            End Get
        End Property

        ''' <summary>
        ''' MONTHS_TO_REPEAT() gives "MONTHS_TO_REPEAT".
        ''' </summary>
        Public Shared ReadOnly Property MONTHS_TO_REPEAT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "MONTHS_TO_REPEAT"
                Return "DOCUMENTS.MONTHS_TO_REPEAT"
            End Get
        End Property

        Public Shared ReadOnly Property TYPE_MOVE_DATE_REPEAT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "TYPE_MOVE_DATE_REPEAT"
                Return "DOCUMENTS.TYPE_MOVE_DATE_REPEAT"
            End Get
        End Property

        ''' <summary>
        ''' First of several ECR_ keys, each with its own text. For example, ECR_UID(True) gives
        ''' "DOCUMENTS.ECR_UID".
        ''' </summary>
        Public Shared ReadOnly Property ECR_UID(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_UID"
                Return "DOCUMENTS.ECR_UID"
            End Get
        End Property

        Public Shared ReadOnly Property ECR_OKP(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_OKP"
                Return "DOCUMENTS.ECR_OKP"
            End Get
        End Property

        Public Shared ReadOnly Property ECR_ORIGINAL_DOCUMENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_ORIGINAL_DOCUMENT"
                Return "DOCUMENTS.ECR_ORIGINAL_DOCUMENT"
            End Get
        End Property

        Public Shared ReadOnly Property ECR_REPAIR(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_REPAIR"
                Return "DOCUMENTS.ECR_REPAIR"
            End Get
        End Property

        Public Shared ReadOnly Property ECR_RETURN(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_RETURN"
                Return "DOCUMENTS.ECR_RETURN"
            End Get
        End Property

        Public Shared ReadOnly Property ECR_INVALID_DOCUMENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_INVALID_DOCUMENT"
                Return "DOCUMENTS.ECR_INVALID_DOCUMENT"
            End Get
        End Property

        Public Shared ReadOnly Property ECR_PARAGON(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_PARAGON"
                Return "DOCUMENTS.ECR_PARAGON"
            End Get
        End Property

        ''' <summary>
        ''' ECR_PARAGON_NUMBER and ECR_PARAGON_DATE_TIME are separate keys next to ECR_PARAGON.
        ''' </summary>
        Public Shared ReadOnly Property ECR_PARAGON_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_PARAGON_NUMBER"
                Return "DOCUMENTS.ECR_PARAGON_NUMBER"
            End Get
        End Property

        Public Shared ReadOnly Property ECR_PARAGON_DATE_TIME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_PARAGON_DATE_TIME"
                Return "DOCUMENTS.ECR_PARAGON_DATE_TIME"
            End Get
        End Property

        Public Shared ReadOnly Property DEVICE_PARTNER_NS_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DEVICE_PARTNER_NS_NUMBER"
                Return "DOCUMENTS.DEVICE_PARTNER_NS_NUMBER"
            End Get
        End Property

        ''' <summary>
        ''' RESERVATION_STATE() gives "RESERVATION_STATE", separate from DOCUMENT_STATE.
        ''' </summary>
        Public Shared ReadOnly Property RESERVATION_STATE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "RESERVATION_STATE"
                Return "DOCUMENTS.RESERVATION_STATE"
            End Get
        End Property

        ''' <summary>
        ''' IS_FROM_STOCKTAKING(True) gives "DOCUMENTS.IS_FROM_STOCKTAKING".
        ''' </summary>
        Public Shared ReadOnly Property IS_FROM_STOCKTAKING(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "IS_FROM_STOCKTAKING"
                Return "DOCUMENTS.IS_FROM_STOCKTAKING"
            End Get
        End Property

        ''' <summary>
        ''' TRANSFER_STOCK_CODE() gives "TRANSFER_STOCK_CODE". The Stock_Transfer_Code setter stores
        ''' under "Stock_Transfer_Code", a different string.
        ''' </summary>
        Public Shared ReadOnly Property TRANSFER_STOCK_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "TRANSFER_STOCK_CODE"
                Return "DOCUMENTS.TRANSFER_STOCK_CODE"
            End Get
        End Property

        ''' <summary>
        ''' PARTNER_FLAG(True) gives "DOCUMENTS.PARTNER_FLAG".
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_FLAG(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "PARTNER_FLAG"
                Return "DOCUMENTS.PARTNER_FLAG"
            End Get
        End Property

        ''' <summary>
        ''' ORDERED_AMOUNT() gives "ORDERED_AMOUNT".
        ''' </summary>
        Public Shared ReadOnly Property ORDERED_AMOUNT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ORDERED_AMOUNT"
                Return "DOCUMENTS.ORDERED_AMOUNT"
            End Get
        End Property

        ''' <summary>
        ''' ECR_CASH_PAY, ECR_CARD_PAY and ECR_CHEQUE_PAY are three separate keys, and none is
        ''' summed into another here.
        ''' </summary>
        Public Shared ReadOnly Property ECR_CASH_PAY(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_CASH_PAY"
                Return "DOCUMENTS.ECR_CASH_PAY"
            End Get
        End Property

        Public Shared ReadOnly Property ECR_CARD_PAY(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_CARD_PAY"
                Return "DOCUMENTS.ECR_CARD_PAY"
            End Get
        End Property

        Public Shared ReadOnly Property ECR_CHEQUE_PAY(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_CHEQUE_PAY"
                Return "DOCUMENTS.ECR_CHEQUE_PAY"
            End Get
        End Property

        ''' <summary>
        ''' ID_NS_VAT_COUNTRY(True) gives "DOCUMENTS.ID_NS_VAT_COUNTRY".
        ''' </summary>
        Public Shared ReadOnly Property ID_NS_VAT_COUNTRY(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_NS_VAT_COUNTRY"
                Return "DOCUMENTS.ID_NS_VAT_COUNTRY"
            End Get
        End Property

        ''' <summary>
        ''' First of six ID_IATREE_n_CODE keys. For example, ID_IATREE_1_CODE() gives
        ''' "ID_IATREE_1_CODE", which differs from the "Doc_Ia_Code_1" literal.
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_1_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_1_CODE"
                Return "DOCUMENTS.ID_IATREE_1_CODE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_2_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_2_CODE"
                Return "DOCUMENTS.ID_IATREE_2_CODE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_3_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_3_CODE"
                Return "DOCUMENTS.ID_IATREE_3_CODE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_4_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_4_CODE"
                Return "DOCUMENTS.ID_IATREE_4_CODE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_5_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_5_CODE"
                Return "DOCUMENTS.ID_IATREE_5_CODE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_6_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_IATREE_6_CODE"
                Return "DOCUMENTS.ID_IATREE_6_CODE"
            End Get
        End Property

        ''' <summary>
        ''' First of six ID_TRANSFER_IATREE_n_NAME keys. ID_TRANSFER_IATREE_5_NAME(True) gives
        ''' "DOCUMENTS.ID_TRANSFER_IATREE_5_NAME".
        ''' </summary>
        Public Shared ReadOnly Property ID_TRANSFER_IATREE_1_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_1_NAME"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_1_NAME"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_2_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_2_NAME"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_2_NAME"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_3_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_3_NAME"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_3_NAME"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_4_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_4_NAME"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_4_NAME"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_5_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_5_NAME"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_5_NAME"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_6_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_6_NAME"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_6_NAME"
            End Get
        End Property

        ''' <summary>
        ''' First of six ID_TRANSFER_IATREE_n_CODE keys, each returning its own number in the text.
        ''' </summary>
        Public Shared ReadOnly Property ID_TRANSFER_IATREE_1_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_1_CODE"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_1_CODE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_2_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_2_CODE"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_2_CODE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_3_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_3_CODE"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_3_CODE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_4_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_4_CODE"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_4_CODE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_5_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_5_CODE"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_5_CODE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_TRANSFER_IATREE_6_CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_TRANSFER_IATREE_6_CODE"
                Return "DOCUMENTS.ID_TRANSFER_IATREE_6_CODE"
            End Get
        End Property

        ''' <summary>
        ''' ECR_DISABLE_PRINT() gives "ECR_DISABLE_PRINT".
        ''' </summary>
        Public Shared ReadOnly Property ECR_DISABLE_PRINT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ECR_DISABLE_PRINT"
                Return "DOCUMENTS.ECR_DISABLE_PRINT"
            End Get
        End Property

        ''' <summary>
        ''' IST_PARTNER_VAT_NO_NUM(True) gives "DOCUMENTS.IST_PARTNER_VAT_NO_NUM", separate from
        ''' PARTNER_VAT_NO_NUM.
        ''' </summary>
        Public Shared ReadOnly Property IST_PARTNER_VAT_NO_NUM(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "IST_PARTNER_VAT_NO_NUM"
                Return "DOCUMENTS.IST_PARTNER_VAT_NO_NUM"
            End Get
        End Property

        ''' <summary>
        ''' DEVICE_ID_PARTNER() gives "DEVICE_ID_PARTNER".
        ''' </summary>
        Public Shared ReadOnly Property DEVICE_ID_PARTNER(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DEVICE_ID_PARTNER"
                Return "DOCUMENTS.DEVICE_ID_PARTNER"
            End Get
        End Property

        ''' <summary>
        ''' NS_OSS(True) gives "DOCUMENTS.NS_OSS"; NS_OSS_DIRECTION is a separate key.
        ''' </summary>
        Public Shared ReadOnly Property NS_OSS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "NS_OSS"
                Return "DOCUMENTS.NS_OSS"
            End Get
        End Property

        Public Shared ReadOnly Property NS_OSS_DIRECTION(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "NS_OSS_DIRECTION"
                Return "DOCUMENTS.NS_OSS_DIRECTION"
            End Get
        End Property

        ''' <summary>
        ''' OSS_ENABLED_ON_ORIGINAL_NS() gives "OSS_ENABLED_ON_ORIGINAL_NS".
        ''' </summary>
        Public Shared ReadOnly Property OSS_ENABLED_ON_ORIGINAL_NS(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "OSS_ENABLED_ON_ORIGINAL_NS"
                Return "DOCUMENTS.OSS_ENABLED_ON_ORIGINAL_NS"
            End Get
        End Property

        ''' <summary>
        ''' TAX_TRANSFER_LIABILITY(True) gives "DOCUMENTS.TAX_TRANSFER_LIABILITY".
        ''' </summary>
        Public Shared ReadOnly Property TAX_TRANSFER_LIABILITY(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "TAX_TRANSFER_LIABILITY"
                Return "DOCUMENTS.TAX_TRANSFER_LIABILITY"
            End Get
        End Property

        ''' <summary>
        ''' MARGIN_PERCENT() gives "MARGIN_PERCENT", separate from PROFIT_PERCENT.
        ''' </summary>
        Public Shared ReadOnly Property MARGIN_PERCENT(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "MARGIN_PERCENT"
                Return "DOCUMENTS.MARGIN_PERCENT"
            End Get
        End Property

        ''' <summary>
        ''' ID_SENT_NOTIFICATION and DATE_SENT_NOTIFICATION are separate keys;
        ''' ID_SENT_NOTIFICATION(True) gives "DOCUMENTS.ID_SENT_NOTIFICATION".
        ''' </summary>
        Public Shared ReadOnly Property ID_SENT_NOTIFICATION(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "ID_SENT_NOTIFICATION"
                Return "DOCUMENTS.ID_SENT_NOTIFICATION"
            End Get
        End Property

        Public Shared ReadOnly Property DATE_SENT_NOTIFICATION(Optional useTable As Boolean = False) As String
            Get
                If useTable = False Then Return "DATE_SENT_NOTIFICATION"
                Return "DOCUMENTS.DATE_SENT_NOTIFICATION"
            End Get
        End Property

        ''' <summary>
        ''' The key behind Date_Vatrate and the last member of ColumnNames. DATE_VATRATE(True) gives
        ''' "DOCUMENTS.DATE_VATRATE".
        ''' </summary>
        Public Shared ReadOnly Property DATE_VATRATE(Optional useTable As Boolean = False) As String
            Get
                ' A call with no argument stops here and returns "DATE_VATRATE", the text that
                ' Date_Vatrate passes as its column.
                If useTable = False Then Return "DATE_VATRATE"
                Return "DOCUMENTS.DATE_VATRATE"
            End Get
        End Property
    End Class
End Class
