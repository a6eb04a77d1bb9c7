''' <summary>
''' Data record for one row of STOCK_ITEMS. Column-backed properties keep no value of their own:
''' each reads and writes through GetFieldValue and SetFieldValue, keyed by DataTableName and a
''' ColumnNames entry. The nine lists and the two plain fields (VatRate, UseSerialNumber) live only
''' on the instance and are not tied to any column here. Because of &lt;Serializable&gt;, those
''' fields go into the serialized graph too. With binary serialization, every object placed in the
''' lists must be of a serializable type, or serialization throws.
''' </summary>
<Serializable>
Public Class D_STOCK_ITEMS
    Inherits OrmD_ExternaIdentifier

    Implements I_STOCK_ITEMS


    ''' <summary>
    ''' Every column-backed property has this shape. The getter ignores its three optional
    ''' parameters, and the setter passes them to SetFieldValue unchanged. A plain assignment uses
    ''' raiseDataChange = True and isFromUser = False. To set without raising a data change, write
    ''' item.Date_Changed(Nothing, False) = value. The OrmRealDBName text is "Date_Changed" and the
    ''' ColumnNames text is "DATE_CHANGED", which differ only in case. When renaming the column,
    ''' keep both pointing at the same name.
    ''' </summary>
    <OrmRealDBName("Date_Changed")>
    Public Overridable Property Date_Changed(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Date
        Get
            ' param, raiseDataChange and isFromUser have no effect on a read.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_CHANGED)
        End Get
        Set(ByVal value As Date)
            ' The argument order (value, table, column, param, raiseDataChange, isFromUser) is the
            ' same in every setter of this class except the Ia_Code ones.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_CHANGED, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Private, so only code holding an I_STOCK_ITEMS reference reaches it, and that code has no
    ''' way to pass param, raiseDataChange or isFromUser. The same private wrapper shape repeats for
    ''' every column-backed property below. Each one forwards to its public counterpart and adds no
    ''' storage of its own.
    ''' </summary>
    Private Property I_STOCK_ITEMS_Date_Changed As Date Implements I_STOCK_ITEMS.Date_Changed
        Get
            ' The call goes through the Overridable public property, so an override in a derived
            ' class also decides what interface callers read.
            Return Date_Changed()
        End Get
        Set(value As Date)
            ' The wrapper calls with an empty argument list, so a write through the interface can
            ' never suppress the data change. Code that needs item.Date_Changed(Nothing, False) =
            ' value must hold a D_STOCK_ITEMS reference rather than the interface.
            Date_Changed() = value
        End Set
    End Property

#Region " Const for tables and columns names "

    ''' <summary>
    ''' "Stock_Items" differs in case from DataTableName's "STOCK_ITEMS". They are separate values
    ''' and must not be swapped where a comparison is case-sensitive.
    ''' </summary>
    Public Shared ReadOnly Property UnitName As String
        Get
            ' No member of this class reads UnitName. Every getter and setter keys on
            ' DataTableName, so changing this text moves no field access.
            Return "Stock_Items"
        End Get
    End Property

    ''' <summary>
    ''' Every getter and setter in this class passes this name as the table key, so changing it
    ''' moves all of them together. The "STOCK_ITEMS." prefixes inside ColumnNames are written out
    ''' literally and do not follow this property.
    ''' </summary>
    Public Shared ReadOnly Property DataTableName As String
        Get
            ' Shared, so it can be read as D_STOCK_ITEMS.DataTableName without an instance. The
            ' instance getters and setters reach the same value through an unqualified reference.
            Return "STOCK_ITEMS"
        End Get
    End Property

    ''' <summary>
    ''' The override returns the shared name, so code holding this object as its base type sees the
    ''' same table name the field accessors use.
    ''' </summary>
    Public Overrides ReadOnly Property GetDataTableName() As String
        Get
            ' Qualifying with the class name binds this to the text declared in this class, even
            ' if a derived class declares its own Shared DataTableName with Shadows.
            Return D_STOCK_ITEMS.DataTableName
        End Get
    End Property


#End Region


    ''' <summary>
    ''' The attribute carries "Name" while the run-time key is ColumnNames.NAME(), which returns
    ''' "NAME". As with Date_Changed, the two differ only in case, and a rename must keep them in
    ''' step.
    ''' </summary>
    <OrmRealDBName("Name")>
    Public Overridable Property Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' ColumnNames.NAME is called without an argument, so useTable is False and the key is
            ' the bare "NAME" rather than "STOCK_ITEMS.NAME". The table goes in the separate
            ' DataTableName argument.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.NAME)
        End Get
        Set(value As String)
            ' VB ignores case, so inside this class an unqualified NAME would bind to this
            ' instance property Name. The ColumnNames qualifier is what selects the shared
            ' column-name entry.
            SetFieldValue(value, DataTableName, ColumnNames.NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes made through the interface land in the same field as the public Name, since
    ''' both go through GetFieldValue and SetFieldValue.
    ''' </summary>
    Private Property I_STOCK_ITEMS_Name As String Implements I_STOCK_ITEMS.Name
        Get
            Return Name()
        End Get
        Set(value As String)
            ' The empty parentheses take every optional default of Name, so SetFieldValue receives
            ' param as Nothing.
            Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Description maps to DESCRIPTION only. DESCRIPTION_RTF is listed in ColumnNames, but no
    ''' property in this class reads or writes it.
    ''' </summary>
    <OrmRealDBName("Description")>
    Public Overridable Property Description(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' No trimming or default substitution happens here. Whatever GetFieldValue(Of String)
            ' yields is returned unchanged.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.DESCRIPTION)
        End Get
        Set(value As String)
            ' The value is forwarded as given, so an empty string and Nothing reach SetFieldValue
            ' as different arguments.
            SetFieldValue(value, DataTableName, ColumnNames.DESCRIPTION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Forwards to the Overridable Description, so a derived override serves interface callers as
    ''' well.
    ''' </summary>
    Private Property I_STOCK_ITEMS_Description As String Implements I_STOCK_ITEMS.Description
        Get
            Return Description()
        End Get
        Set(value As String)
            Description() = value
        End Set
    End Property

    ''' <summary>
    ''' The stored value is returned as eStockItemsVariant. Any conversion from the column value to
    ''' the enum happens inside GetFieldValue, not here.
    ''' </summary>
    <OrmRealDBName("Type")>
    Public Overridable Property Type(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As eStockItemsVariant
        Get
            ' The type argument must stay eStockItemsVariant to match the property. If the
            ' property type changes, this call and the setter's parameter type must change with
            ' it.
            Return GetFieldValue(Of eStockItemsVariant)(DataTableName, ColumnNames.TYPE)
        End Get
        Set(value As eStockItemsVariant)
            ' The enum value is passed straight on. This setter does no range check, so a value
            ' outside the declared enum members is forwarded too.
            SetFieldValue(value, DataTableName, ColumnNames.TYPE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The interface exposes the same eStockItemsVariant type, so the wrapper does no conversion.
    ''' </summary>
    Private Property I_STOCK_ITEMS_Type As eStockItemsVariant Implements I_STOCK_ITEMS.Type
        Get
            Return Type()
        End Get
        Set(value As eStockItemsVariant)
            Type() = value
        End Set
    End Property

    ''' <summary>
    ''' NS_CODE and NS_NUMBER are the only Ns columns mapped here. NS_EVID_CODE and ID_NS appear in
    ''' ColumnNames with no property.
    ''' </summary>
    <OrmRealDBName("Ns_Code")>
    Public Overridable Property Ns_Code(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Reads NS_CODE by its bare name. Ns_Code and Ns_Number are read separately and never
            ' combined in this class.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.NS_CODE)
        End Get
        Set(value As String)
            ' Setting the code leaves Ns_Number as it was, and nothing here checks that the two
            ' values belong together.
            SetFieldValue(value, DataTableName, ColumnNames.NS_CODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Ns_Code As String Implements I_STOCK_ITEMS.Ns_Code
        Get
            Return Ns_Code()
        End Get
        Set(value As String)
            Ns_Code() = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a String, so leading zeros or separators in the number are passed to SetFieldValue
    ''' unchanged, unlike Plu, which is a Long.
    ''' </summary>
    <OrmRealDBName("Ns_Number")>
    Public Overridable Property Ns_Number(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.NS_NUMBER)
        End Get
        Set(value As String)
            ' This is independent of Partner_Ns_Number further down, which keys on the
            ' PARTNER_NS_NUMBER column.
            SetFieldValue(value, DataTableName, ColumnNames.NS_NUMBER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Ns_Number As String Implements I_STOCK_ITEMS.Ns_Number
        Get
            Return Ns_Number()
        End Get
        Set(value As String)
            Ns_Number() = value
        End Set
    End Property

    ''' <summary>
    ''' This is the Boolean column USE_SERIAL_NUMBER. The Integer UseSerialNumber property further
    ''' down is held only in memory. Neither one updates the other.
    ''' </summary>
    <OrmRealDBName("Use_Serial_Number")>
    Public Overridable Property Use_Serial_Number(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Boolean
        Get
            ' Any conversion from the stored value to Boolean happens inside GetFieldValue(Of
            ' Boolean). This getter adds none.
            Return GetFieldValue(Of Boolean)(DataTableName, ColumnNames.USE_SERIAL_NUMBER)
        End Get
        Set(value As Boolean)
            ' Writes the Boolean only. For example, assigning True here leaves UseSerialNumber at
            ' whatever Integer it held, which is 0 on a new instance.
            SetFieldValue(value, DataTableName, ColumnNames.USE_SERIAL_NUMBER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Use_Serial_Number As Boolean Implements I_STOCK_ITEMS.Use_Serial_Number
        Get
            Return Use_Serial_Number()
        End Get
        Set(value As Boolean)
            Use_Serial_Number() = value
        End Set
    End Property

    ''' <summary>
    ''' This id is stored on its own. It is not checked against StockItemGroups, and setting it adds
    ''' nothing to that list.
    ''' </summary>
    <OrmRealDBName("Id_Stock_Items_Group_Default")>
    Public Overridable Property Id_Stock_Items_Group_Default(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Long
        Get
            ' Returned as a Long with no check that it names an existing group. Whatever
            ' GetFieldValue(Of Long) yields passes through.
            Return GetFieldValue(Of Long)(DataTableName, ColumnNames.ID_STOCK_ITEMS_GROUP_DEFAULT)
        End Get
        Set(value As Long)
            ' The id goes to SetFieldValue without validation. Any Long, including 0 or a negative
            ' value, is accepted here.
            SetFieldValue(value, DataTableName, ColumnNames.ID_STOCK_ITEMS_GROUP_DEFAULT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Id_Stock_Items_Group_Default As Long Implements I_STOCK_ITEMS.Id_Stock_Items_Group_Default
        Get
            Return Id_Stock_Items_Group_Default()
        End Get
        Set(value As Long)
            Id_Stock_Items_Group_Default() = value
        End Set
    End Property

    ''' <summary>
    ''' This reads and writes COMMON_MU_AMOUNT only. COMMON_MU has no property here, and
    ''' Common_Mu_Name is a separate column. Nothing in this class keeps the amount and the unit in
    ''' step.
    ''' </summary>
    <OrmRealDBName("Common_Mu_Amount")>
    Public Overridable Property Common_Mu_Amount(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' Decimal keeps a value such as 0.1 exact, which a Double would not. This getter does
            ' no rounding to any column scale.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.COMMON_MU_AMOUNT)
        End Get
        Set(value As Decimal)
            ' For example, assigning 12.5 writes 12.5 to COMMON_MU_AMOUNT and leaves
            ' COMMON_MU_NAME as it was.
            SetFieldValue(value, DataTableName, ColumnNames.COMMON_MU_AMOUNT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Common_Mu_Amount As Decimal Implements I_STOCK_ITEMS.Common_Mu_Amount
        Get
            Return Common_Mu_Amount()
        End Get
        Set(value As Decimal)
            Common_Mu_Amount() = value
        End Set
    End Property

    ''' <summary>
    ''' The type is a plain Integer, not an enum. Nothing here checks its value or ties it to
    ''' Managerial_Price.
    ''' </summary>
    <OrmRealDBName("Managerial_Price_Type")>
    Public Overridable Property Managerial_Price_Type(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            ' Any Integer passes through, including negative ones. Nothing in this class maps the
            ' number to a name or an enum.
            Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.MANAGERIAL_PRICE_TYPE)
        End Get
        Set(value As Integer)
            ' The Integer is forwarded as is. No enum type constrains it at this point, so the
            ' caller must pass the numeric code the column expects.
            SetFieldValue(value, DataTableName, ColumnNames.MANAGERIAL_PRICE_TYPE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Managerial_Price_Type As Integer Implements I_STOCK_ITEMS.Managerial_Price_Type
        Get
            Return Managerial_Price_Type()
        End Get
        Set(value As Integer)
            Managerial_Price_Type() = value
        End Set
    End Property

    ''' <summary>
    ''' This price is stored as given. It is not recalculated when Managerial_Price_Type changes.
    ''' </summary>
    <OrmRealDBName("Managerial_Price")>
    Public Overridable Property Managerial_Price(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' A Decimal read with no rounding, and no reference to Managerial_Price_Type.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.MANAGERIAL_PRICE)
        End Get
        Set(value As Decimal)
            SetFieldValue(value, DataTableName, ColumnNames.MANAGERIAL_PRICE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Managerial_Price As Decimal Implements I_STOCK_ITEMS.Managerial_Price
        Get
            Return Managerial_Price()
        End Get
        Set(value As Decimal)
            Managerial_Price() = value
        End Set
    End Property

    ''' <summary>
    ''' This is the enum-typed VAT_RATE column. The String VatRate property further down is a
    ''' separate in-memory value, and setting one leaves the other unchanged.
    ''' </summary>
    <OrmRealDBName("Vat_Rate")>
    Public Overridable Property Vat_Rate(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As eVATRatesSYSType
        Get
            ' Returns the enum value itself. This class holds no mapping from it to a numeric
            ' percentage.
            Return GetFieldValue(Of eVATRatesSYSType)(DataTableName, ColumnNames.VAT_RATE)
        End Get
        Set(value As eVATRatesSYSType)
            ' As with Type, no range check on the enum value is done before it is forwarded.
            SetFieldValue(value, DataTableName, ColumnNames.VAT_RATE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' I_STOCK_ITEMS exposes both this enum member and the String VatRate. This wrapper serves only
    ''' the enum one.
    ''' </summary>
    Private Property I_STOCK_ITEMS_Vat_Rate As eVATRatesSYSType Implements I_STOCK_ITEMS.Vat_Rate
        Get
            Return Vat_Rate()
        End Get
        Set(value As eVATRatesSYSType)
            Vat_Rate() = value
        End Set
    End Property

    ''' <summary>
    ''' Date_Add and Date_Changed are separate columns. Neither is filled in automatically by this
    ''' class; each changes only when assigned.
    ''' </summary>
    <OrmRealDBName("Date_Add")>
    Public Overridable Property Date_Add(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Date
        Get
            ' How an empty column becomes a Date value is decided inside GetFieldValue, not here.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_ADD)
        End Get
        Set(value As Date)
            ' The value is written as given, including the time-of-day part of the Date. Nothing
            ' here truncates it to a calendar date.
            SetFieldValue(value, DataTableName, ColumnNames.DATE_ADD, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Date_Add As Date Implements I_STOCK_ITEMS.Date_Add
        Get
            Return Date_Add()
        End Get
        Set(value As Date)
            Date_Add() = value
        End Set
    End Property

    ''' <summary>
    ''' This holds the unit name as text in MEASURE_UNITS_DEFAULT_NAME. ID_MEASURE_UNITS_DEFAULT and
    ''' StockItemMeasureUnits are neither read nor updated when it is set.
    ''' </summary>
    <OrmRealDBName("Measure_Units_Default_Name")>
    Public Overridable Property Measure_Units_Default_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' The name comes back as stored text. Nothing here normalises it, so two items with
            ' the same unit may hold different spellings.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.MEASURE_UNITS_DEFAULT_NAME)
        End Get
        Set(value As String)
            ' The text is written alone. StockItemMeasureUnits keeps whatever entries it had.
            SetFieldValue(value, DataTableName, ColumnNames.MEASURE_UNITS_DEFAULT_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Measure_Units_Default_Name As String Implements I_STOCK_ITEMS.Measure_Units_Default_Name
        Get
            Return Measure_Units_Default_Name()
        End Get
        Set(value As String)
            Measure_Units_Default_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' This writes the plain INFO column only. INFO_RTF is a different column with no property in
    ''' this class.
    ''' </summary>
    <OrmRealDBName("Info")>
    Public Overridable Property Info(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Although the ColumnNames entry is declared as [INFO], the call site needs no
            ' brackets, and the key passed is the bare "INFO".
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.INFO)
        End Get
        Set(value As String)
            ' Writing INFO leaves INFO_RTF as it was, so the plain and formatted texts can
            ' disagree after this call.
            SetFieldValue(value, DataTableName, ColumnNames.INFO, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Info As String Implements I_STOCK_ITEMS.Info
        Get
            Return Info()
        End Get
        Set(value As String)
            Info() = value
        End Set
    End Property

    ''' <summary>
    ''' This maps to ID_DEFAULT_IMAGE. IMAGE_DEFAULT is a different column and is not touched here.
    ''' </summary>
    <OrmRealDBName("Id_Default_Image")>
    Public Overridable Property Id_Default_Image(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Long
        Get
            ' Reads ID_DEFAULT_IMAGE as a Long id. No image data is loaded by this getter.
            Return GetFieldValue(Of Long)(DataTableName, ColumnNames.ID_DEFAULT_IMAGE)
        End Get
        Set(value As Long)
            ' The id is written on its own. Nothing here checks it against any list held on this
            ' object.
            SetFieldValue(value, DataTableName, ColumnNames.ID_DEFAULT_IMAGE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Id_Default_Image As Long Implements I_STOCK_ITEMS.Id_Default_Image
        Get
            Return Id_Default_Image()
        End Get
        Set(value As Long)
            Id_Default_Image() = value
        End Set
    End Property

    ''' <summary>
    ''' Product_Code and Product_Code_Type are stored independently. Neither IS_DEFAULT_PRODUCT_CODE
    ''' nor StockItemCodes is updated from them.
    ''' </summary>
    <OrmRealDBName("Product_Code")>
    Public Overridable Property Product_Code(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Returned without any check of its format against Product_Code_Type.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PRODUCT_CODE)
        End Get
        Set(value As String)
            ' The code text is forwarded unchanged. StockItemCodes is not searched or updated.
            SetFieldValue(value, DataTableName, ColumnNames.PRODUCT_CODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Product_Code As String Implements I_STOCK_ITEMS.Product_Code
        Get
            Return Product_Code()
        End Get
        Set(value As String)
            Product_Code() = value
        End Set
    End Property

    ''' <summary>
    ''' The code type is free text, and nothing here checks it against Product_Code.
    ''' </summary>
    <OrmRealDBName("Product_Code_Type")>
    Public Overridable Property Product_Code_Type(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PRODUCT_CODE_TYPE)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.PRODUCT_CODE_TYPE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Like the other wrappers, it forwards with every default, so writes through the interface
    ''' always raise a data change.
    ''' </summary>
    Private Property I_STOCK_ITEMS_Product_Code_Type As String Implements I_STOCK_ITEMS.Product_Code_Type
        Get
            Return Product_Code_Type()
        End Get
        Set(value As String)
            Product_Code_Type() = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Long, so a PLU with leading zeros loses them.
    ''' </summary>
    <OrmRealDBName("Plu")>
    Public Overridable Property Plu(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Long
        Get
            ' A Long holds values up to 9,223,372,036,854,775,807, which is 19 digits, so a longer
            ' numeric code cannot be held by this property.
            Return GetFieldValue(Of Long)(DataTableName, ColumnNames.PLU)
        End Get
        Set(value As Long)
            ' A negative value is accepted, since this setter applies no range check.
            SetFieldValue(value, DataTableName, ColumnNames.PLU, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Plu As Long Implements I_STOCK_ITEMS.Plu
        Get
            Return Plu()
        End Get
        Set(value As Long)
            Plu() = value
        End Set
    End Property

    ''' <summary>
    ''' Each account comes as a Syn/Anl pair of separate string columns, with the same pattern for
    ''' Stock, Issue, Recive and Profit. No pair is checked or filled together here, so setting one
    ''' half leaves the other as it was.
    ''' </summary>
    <OrmRealDBName("Account_Stock_Syn")>
    Public Overridable Property Account_Stock_Syn(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Reads only the Syn half of the stock account. The Anl half comes from
            ' ACCOUNT_STOCK_ANL through Account_Stock_Anl.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_STOCK_SYN)
        End Get
        Set(value As String)
            ' The account text is forwarded without any format check.
            SetFieldValue(value, DataTableName, ColumnNames.ACCOUNT_STOCK_SYN, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Account_Stock_Syn As String Implements I_STOCK_ITEMS.Account_Stock_Syn
        Get
            Return Account_Stock_Syn()
        End Get
        Set(value As String)
            Account_Stock_Syn() = value
        End Set
    End Property

    ''' <summary>
    ''' The Anl counterpart of Account_Stock_Syn. Both are plain strings read by their own keys.
    ''' </summary>
    <OrmRealDBName("Account_Stock_Anl")>
    Public Overridable Property Account_Stock_Anl(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_STOCK_ANL)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.ACCOUNT_STOCK_ANL, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Account_Stock_Anl As String Implements I_STOCK_ITEMS.Account_Stock_Anl
        Get
            Return Account_Stock_Anl()
        End Get
        Set(value As String)
            Account_Stock_Anl() = value
        End Set
    End Property

    ''' <summary>
    ''' The issue pair has the same shape as the stock pair above: a Syn string here and an Anl
    ''' string next.
    ''' </summary>
    <OrmRealDBName("Account_Issue_Syn")>
    Public Overridable Property Account_Issue_Syn(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_ISSUE_SYN)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.ACCOUNT_ISSUE_SYN, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Account_Issue_Syn As String Implements I_STOCK_ITEMS.Account_Issue_Syn
        Get
            Return Account_Issue_Syn()
        End Get
        Set(value As String)
            Account_Issue_Syn() = value
        End Set
    End Property

    ''' <summary>
    ''' Reads ACCOUNT_ISSUE_ANL only. Account_Issue_Syn is unaffected by writes made here.
    ''' </summary>
    <OrmRealDBName("Account_Issue_Anl")>
    Public Overridable Property Account_Issue_Anl(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_ISSUE_ANL)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.ACCOUNT_ISSUE_ANL, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Account_Issue_Anl As String Implements I_STOCK_ITEMS.Account_Issue_Anl
        Get
            Return Account_Issue_Anl()
        End Get
        Set(value As String)
            Account_Issue_Anl() = value
        End Set
    End Property

    ''' <summary>
    ''' The property and column names are spelled Recive. Any code that looks columns up by name
    ''' must use this exact spelling.
    ''' </summary>
    <OrmRealDBName("Account_Recive_Syn")>
    Public Overridable Property Account_Recive_Syn(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' ColumnNames.ACCOUNT_RECIVE_SYN returns text with the same spelling, so the property
            ' name, the attribute text and the key stay aligned.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_RECIVE_SYN)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.ACCOUNT_RECIVE_SYN, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Account_Recive_Syn As String Implements I_STOCK_ITEMS.Account_Recive_Syn
        Get
            Return Account_Recive_Syn()
        End Get
        Set(value As String)
            Account_Recive_Syn() = value
        End Set
    End Property

    ''' <summary>
    ''' The Anl half of the Recive pair, keyed on ACCOUNT_RECIVE_ANL with the same spelling.
    ''' </summary>
    <OrmRealDBName("Account_Recive_Anl")>
    Public Overridable Property Account_Recive_Anl(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_RECIVE_ANL)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.ACCOUNT_RECIVE_ANL, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Account_Recive_Anl As String Implements I_STOCK_ITEMS.Account_Recive_Anl
        Get
            Return Account_Recive_Anl()
        End Get
        Set(value As String)
            Account_Recive_Anl() = value
        End Set
    End Property

    ''' <summary>
    ''' The profit pair is the last of the four Syn/Anl account pairs.
    ''' </summary>
    <OrmRealDBName("Account_Profit_Syn")>
    Public Overridable Property Account_Profit_Syn(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_PROFIT_SYN)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.ACCOUNT_PROFIT_SYN, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Account_Profit_Syn As String Implements I_STOCK_ITEMS.Account_Profit_Syn
        Get
            Return Account_Profit_Syn()
        End Get
        Set(value As String)
            Account_Profit_Syn() = value
        End Set
    End Property

    ''' <summary>
    ''' Reads ACCOUNT_PROFIT_ANL, separate from Account_Profit_Syn.
    ''' </summary>
    <OrmRealDBName("Account_Profit_Anl")>
    Public Overridable Property Account_Profit_Anl(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_PROFIT_ANL)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.ACCOUNT_PROFIT_ANL, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Account_Profit_Anl As String Implements I_STOCK_ITEMS.Account_Profit_Anl
        Get
            Return Account_Profit_Anl()
        End Get
        Set(value As String)
            Account_Profit_Anl() = value
        End Set
    End Property

    ''' <summary>
    ''' Default_Price, Default_Price_Vat and Vat_Rate are three independent columns. None is derived
    ''' from another in this class, so changing the price or the rate leaves the other price as
    ''' stored.
    ''' </summary>
    <OrmRealDBName("Default_Price")>
    Public Overridable Property Default_Price(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' No VAT is applied here. For example, a Default_Price of 100 is returned as 100
            ' whatever Vat_Rate holds.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.DEFAULT_PRICE)
        End Get
        Set(value As Decimal)
            ' DEFAULT_PRICE_TYPE, DEFAULT_PRICE_TYPE_ID, DEFAULT_PRICE_TYPE_ENUM,
            ' DEFAULT_PRICE_NAME and DEFAULT_PRICE_CURR are listed in ColumnNames but have no
            ' property here. This setter writes the amount alone.
            SetFieldValue(value, DataTableName, ColumnNames.DEFAULT_PRICE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Default_Price As Decimal Implements I_STOCK_ITEMS.Default_Price
        Get
            Return Default_Price()
        End Get
        Set(value As Decimal)
            Default_Price() = value
        End Set
    End Property

    ''' <summary>
    ''' The Ist_* properties (code, Dmj, weight, description, country code and name) are plain
    ''' columns. None is computed from another here.
    ''' </summary>
    <OrmRealDBName("Ist_Code")>
    Public Overridable Property Ist_Code(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Ist_Code is a String while Ist_Dmj and Ist_Weight are Decimal, so each member of the
            ' group is read with its own type argument.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.IST_CODE)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.IST_CODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Ist_Code As String Implements I_STOCK_ITEMS.Ist_Code
        Get
            Return Ist_Code()
        End Get
        Set(value As String)
            Ist_Code() = value
        End Set
    End Property

    <OrmRealDBName("Ist_Dmj")>
    Public Overridable Property Ist_Dmj(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' A Decimal read of IST_DMJ, returned without rounding.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.IST_DMJ)
        End Get
        Set(value As Decimal)
            SetFieldValue(value, DataTableName, ColumnNames.IST_DMJ, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Ist_Dmj As Decimal Implements I_STOCK_ITEMS.Ist_Dmj
        Get
            Return Ist_Dmj()
        End Get
        Set(value As Decimal)
            Ist_Dmj() = value
        End Set
    End Property

    ''' <summary>
    ''' Ist_Weight and Weight are separate columns. Setting one leaves the other unchanged.
    ''' </summary>
    <OrmRealDBName("Ist_Weight")>
    Public Overridable Property Ist_Weight(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' For example, Ist_Weight of 1.2 and Weight of 1.5 can both be stored, and nothing
            ' here reconciles them.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.IST_WEIGHT)
        End Get
        Set(value As Decimal)
            SetFieldValue(value, DataTableName, ColumnNames.IST_WEIGHT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Ist_Weight As Decimal Implements I_STOCK_ITEMS.Ist_Weight
        Get
            Return Ist_Weight()
        End Get
        Set(value As Decimal)
            Ist_Weight() = value
        End Set
    End Property

    <OrmRealDBName("Ist_Description")>
    Public Overridable Property Ist_Description(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' A plain String read of IST_DESCRIPTION. It is not tied to Description or Info.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.IST_DESCRIPTION)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.IST_DESCRIPTION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Ist_Description As String Implements I_STOCK_ITEMS.Ist_Description
        Get
            Return Ist_Description()
        End Get
        Set(value As String)
            Ist_Description() = value
        End Set
    End Property

    ''' <summary>
    ''' All supplier codes sit in one string column. This class does not split them or sync them
    ''' with StockItemPartners.
    ''' </summary>
    <OrmRealDBName("Supplier_Codes")>
    Public Overridable Property Supplier_Codes(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' This class defines no separator for the codes inside the string and does not check
            ' one.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.SUPPLIER_CODES)
        End Get
        Set(value As String)
            ' Assigning replaces the whole column value. There is no append, so adding a code
            ' means reading, editing and writing back the full string.
            SetFieldValue(value, DataTableName, ColumnNames.SUPPLIER_CODES, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Supplier_Codes As String Implements I_STOCK_ITEMS.Supplier_Codes
        Get
            Return Supplier_Codes()
        End Get
        Set(value As String)
            Supplier_Codes() = value
        End Set
    End Property

    ''' <summary>
    ''' Recycle_Rate_Per_Kg, Recycle_Tax and Weight are stored independently. The tax is not
    ''' computed from the rate and the weight here, so each must be set on its own.
    ''' </summary>
    <OrmRealDBName("Recycle_Rate_Per_Kg")>
    Public Overridable Property Recycle_Rate_Per_Kg(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' The rate is returned as stored. It is not multiplied by Weight here.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.RECYCLE_RATE_PER_KG)
        End Get
        Set(value As Decimal)
            ' For example, with Weight 2.5 and a rate of 0.10, Recycle_Tax keeps whatever it held.
            ' A caller wanting 0.25 there must assign it.
            SetFieldValue(value, DataTableName, ColumnNames.RECYCLE_RATE_PER_KG, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Recycle_Rate_Per_Kg As Decimal Implements I_STOCK_ITEMS.Recycle_Rate_Per_Kg
        Get
            Return Recycle_Rate_Per_Kg()
        End Get
        Set(value As Decimal)
            Recycle_Rate_Per_Kg() = value
        End Set
    End Property

    <OrmRealDBName("Recycle_Tax")>
    Public Overridable Property Recycle_Tax(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' Returned as stored, with no dependence on Recycle_Rate_Per_Kg or Weight.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.RECYCLE_TAX)
        End Get
        Set(value As Decimal)
            SetFieldValue(value, DataTableName, ColumnNames.RECYCLE_TAX, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Recycle_Tax As Decimal Implements I_STOCK_ITEMS.Recycle_Tax
        Get
            Return Recycle_Tax()
        End Get
        Set(value As Decimal)
            Recycle_Tax() = value
        End Set
    End Property

    <OrmRealDBName("Weight")>
    Public Overridable Property Weight(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' Reads the WEIGHT column, which neither Recycle_Tax nor Ist_Weight reads.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.WEIGHT)
        End Get
        Set(value As Decimal)
            SetFieldValue(value, DataTableName, ColumnNames.WEIGHT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Weight As Decimal Implements I_STOCK_ITEMS.Weight
        Get
            Return Weight()
        End Get
        Set(value As Decimal)
            Weight() = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Integer. No range or enum check is applied here.
    ''' </summary>
    <OrmRealDBName("Transfer_Of_Tax_Liability")>
    Public Overridable Property Transfer_Of_Tax_Liability(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            ' The Integer code is returned without translation into any named value.
            Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.TRANSFER_OF_TAX_LIABILITY)
        End Get
        Set(value As Integer)
            ' Any Integer is forwarded, since this setter has no enum parameter to constrain it.
            SetFieldValue(value, DataTableName, ColumnNames.TRANSFER_OF_TAX_LIABILITY, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Transfer_Of_Tax_Liability As Integer Implements I_STOCK_ITEMS.Transfer_Of_Tax_Liability
        Get
            Return Transfer_Of_Tax_Liability()
        End Get
        Set(value As Integer)
            Transfer_Of_Tax_Liability() = value
        End Set
    End Property

    ''' <summary>
    ''' Callers going through I_STOCK_ITEMS see this property as Partner_IdRecord. Renaming either
    ''' side requires updating the Implements clause.
    ''' </summary>
    <OrmRealDBName("Id_Partner_Device")>
    Public Overridable Property Id_Partner_Device(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Long
        Get
            ' A Long id with no check that a partner with this id exists.
            Return GetFieldValue(Of Long)(DataTableName, ColumnNames.ID_PARTNER_DEVICE)
        End Get
        Set(value As Long)
            SetFieldValue(value, DataTableName, ColumnNames.ID_PARTNER_DEVICE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Partner_IdRecord As Long Implements I_STOCK_ITEMS.Partner_IdRecord
        Get
            ' Interface reads of Partner_IdRecord end up here, so they return the
            ' ID_PARTNER_DEVICE value.
            Return Id_Partner_Device()
        End Get
        Set(value As Long)
            Id_Partner_Device() = value
        End Set
    End Property

    ''' <summary>
    ''' The device fields (serial number, location, partner name, partner id) are separate columns.
    ''' None of them is validated against another here.
    ''' </summary>
    <OrmRealDBName("Serial_Number_Device")>
    Public Overridable Property Serial_Number_Device(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' The serial number is a String, so its formatting is kept as given. It is separate
            ' from the Use_Serial_Number flag.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.SERIAL_NUMBER_DEVICE)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.SERIAL_NUMBER_DEVICE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Serial_Number_Device As String Implements I_STOCK_ITEMS.Serial_Number_Device
        Get
            Return Serial_Number_Device()
        End Get
        Set(value As String)
            Serial_Number_Device() = value
        End Set
    End Property


    <OrmRealDBName("Location_Device")>
    Public Overridable Property Location_Device(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' A plain String read of LOCATION_DEVICE.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.LOCATION_DEVICE)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.LOCATION_DEVICE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Location_Device As String Implements I_STOCK_ITEMS.Location_Device
        Get
            Return Location_Device()
        End Get
        Set(value As String)
            Location_Device() = value
        End Set
    End Property


    ''' <summary>
    ''' This stores the partner name as text. It is not looked up from Id_Partner_Device.
    ''' </summary>
    <OrmRealDBName("Partner_Name")>
    Public Overridable Property Partner_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' The name is returned as stored text, so it can differ from the current name of the
            ' partner with Id_Partner_Device.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_NAME)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Partner_Name As String Implements I_STOCK_ITEMS.Partner_Name
        Get
            Return Partner_Name()
        End Get
        Set(value As String)
            Partner_Name() = value
        End Set
    End Property

    <OrmRealDBName("Common_Mu_Name")>
    Public Overridable Property Common_Mu_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Read on its own, independently of Common_Mu_Amount.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.COMMON_MU_NAME)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.COMMON_MU_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Common_Mu_Name As String Implements I_STOCK_ITEMS.Common_Mu_Name
        Get
            Return Common_Mu_Name()
        End Get
        Set(value As String)
            Common_Mu_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Like Default_Price, this is read and written as stored, with no recalculation from Vat_Rate.
    ''' </summary>
    <OrmRealDBName("Default_Price_Vat")>
    Public Overridable Property Default_Price_Vat(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' For example, a stored value of 121 is returned as 121 even if Default_Price or
            ' Vat_Rate was changed afterwards.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.DEFAULT_PRICE_VAT)
        End Get
        Set(value As Decimal)
            SetFieldValue(value, DataTableName, ColumnNames.DEFAULT_PRICE_VAT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Default_Price_Vat As Decimal Implements I_STOCK_ITEMS.Default_Price_Vat
        Get
            Return Default_Price_Vat()
        End Get
        Set(value As Decimal)
            Default_Price_Vat() = value
        End Set
    End Property

    <OrmRealDBName("Partner_Ns_Number")>
    Public Overridable Property Partner_Ns_Number(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Keys on PARTNER_NS_NUMBER, a different column from the NS_NUMBER that Ns_Number
            ' uses.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PARTNER_NS_NUMBER)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.PARTNER_NS_NUMBER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Partner_Ns_Number As String Implements I_STOCK_ITEMS.Partner_Ns_Number
        Get
            Return Partner_Ns_Number()
        End Get
        Set(value As String)
            Partner_Ns_Number() = value
        End Set
    End Property


    ''' <summary>
    ''' Id_Iatree_N_Name implements Ia_Name_N on the interface, for N from 1 to 6. Only the name
    ''' columns are mapped. ID_IATREE_N has no property in this class, so the name is stored as
    ''' given rather than looked up.
    ''' </summary>
    <OrmRealDBName("Id_Iatree_1_Name")>
    Public Overridable Property Id_Iatree_1_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Reads ID_IATREE_1_NAME. Interface callers see it as Ia_Name_1 through the wrapper
            ' below.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ID_IATREE_1_NAME)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.ID_IATREE_1_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The interface name Ia_Name_1 differs from the property name, so renaming either side
    ''' requires updating this Implements clause.
    ''' </summary>
    Private Property I_STOCK_ITEMS_Ia_Name_1 As String Implements I_STOCK_ITEMS.Ia_Name_1
        Get
            Return Id_Iatree_1_Name()
        End Get
        Set(value As String)
            Id_Iatree_1_Name() = value
        End Set
    End Property

    <OrmRealDBName("Id_Iatree_2_Name")>
    Public Overridable Property Id_Iatree_2_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Keys on ID_IATREE_2_NAME. The same mapping rule applies for each N from 1 to 6.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ID_IATREE_2_NAME)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.ID_IATREE_2_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Maps Ia_Name_2 on the interface onto Id_Iatree_2_Name.
    ''' </summary>
    Private Property I_STOCK_ITEMS_Ia_Name_2 As String Implements I_STOCK_ITEMS.Ia_Name_2
        Get
            Return Id_Iatree_2_Name()
        End Get
        Set(value As String)
            Id_Iatree_2_Name() = value
        End Set
    End Property


    <OrmRealDBName("Id_Iatree_3_Name")>
    Public Overridable Property Id_Iatree_3_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Keys on ID_IATREE_3_NAME.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ID_IATREE_3_NAME)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.ID_IATREE_3_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Maps Ia_Name_3 onto Id_Iatree_3_Name.
    ''' </summary>
    Private Property I_STOCK_ITEMS_Ia_Name_3 As String Implements I_STOCK_ITEMS.Ia_Name_3
        Get
            Return Id_Iatree_3_Name()
        End Get
        Set(value As String)
            Id_Iatree_3_Name() = value
        End Set
    End Property


    <OrmRealDBName("Id_Iatree_4_Name")>
    Public Overridable Property Id_Iatree_4_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Keys on ID_IATREE_4_NAME.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ID_IATREE_4_NAME)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.ID_IATREE_4_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Maps Ia_Name_4 onto Id_Iatree_4_Name.
    ''' </summary>
    Private Property I_STOCK_ITEMS_Ia_Name_4 As String Implements I_STOCK_ITEMS.Ia_Name_4
        Get
            Return Id_Iatree_4_Name()
        End Get
        Set(value As String)
            Id_Iatree_4_Name() = value
        End Set
    End Property

    <OrmRealDBName("Id_Iatree_5_Name")>
    Public Overridable Property Id_Iatree_5_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Keys on ID_IATREE_5_NAME.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ID_IATREE_5_NAME)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.ID_IATREE_5_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Maps Ia_Name_5 onto Id_Iatree_5_Name.
    ''' </summary>
    Private Property I_STOCK_ITEMS_Ia_Name_5 As String Implements I_STOCK_ITEMS.Ia_Name_5
        Get
            Return Id_Iatree_5_Name()
        End Get
        Set(value As String)
            Id_Iatree_5_Name() = value
        End Set
    End Property

    <OrmRealDBName("Id_Iatree_6_Name")>
    Public Overridable Property Id_Iatree_6_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Keys on ID_IATREE_6_NAME, the last of the six name columns.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ID_IATREE_6_NAME)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.ID_IATREE_6_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Maps Ia_Name_6 onto Id_Iatree_6_Name.
    ''' </summary>
    Private Property I_STOCK_ITEMS_Ia_Name_6 As String Implements I_STOCK_ITEMS.Ia_Name_6
        Get
            Return Id_Iatree_6_Name()
        End Get
        Set(value As String)
            Id_Iatree_6_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Ist_Country_Code and Ist_Country_Name are separate columns. IST_COUNTRY has no property
    ''' here, and none of the three is derived from another.
    ''' </summary>
    <OrmRealDBName("Ist_Country_Code")>
    Public Overridable Property Ist_Country_Code(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' The code is returned as stored text, with no lookup of Ist_Country_Name.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.IST_COUNTRY_CODE)
        End Get
        Set(value As String)
            ' Writing a new code leaves Ist_Country_Name as it was, so the two can disagree until
            ' both are set.
            SetFieldValue(value, DataTableName, ColumnNames.IST_COUNTRY_CODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Ist_Country_Code As String Implements I_STOCK_ITEMS.Ist_Country_Code
        Get
            Return Ist_Country_Code()
        End Get
        Set(value As String)
            Ist_Country_Code() = value
        End Set
    End Property

    ''' <summary>
    ''' This is a String in DEFAULT_STOCK. It is neither ID_STOCKS_DEFAULT nor kept in step with it.
    ''' </summary>
    <OrmRealDBName("Default_Stock")>
    Public Overridable Property Default_Stock(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' A String read of DEFAULT_STOCK. No id is resolved here.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.DEFAULT_STOCK)
        End Get
        Set(value As String)
            ' The text is forwarded unchanged. ID_STOCKS_DEFAULT is not written.
            SetFieldValue(value, DataTableName, ColumnNames.DEFAULT_STOCK, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Default_Stock As String Implements I_STOCK_ITEMS.Default_Stock
        Get
            Return Default_Stock()
        End Get
        Set(value As String)
            Default_Stock() = value
        End Set
    End Property

    <OrmRealDBName("Ist_Country_Name")>
    Public Overridable Property Ist_Country_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Read on its own from IST_COUNTRY_NAME.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.IST_COUNTRY_NAME)
        End Get
        Set(value As String)
            SetFieldValue(value, DataTableName, ColumnNames.IST_COUNTRY_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Ist_Country_Name As String Implements I_STOCK_ITEMS.Ist_Country_Name
        Get
            Return Ist_Country_Name()
        End Get
        Set(value As String)
            Ist_Country_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' The alcohol excise tax, volume and percent are three plain Decimal columns. The tax is not
    ''' computed from the other two in this class.
    ''' </summary>
    <OrmRealDBName("Alcohol_Excise_Tax")>
    Public Overridable Property Alcohol_Excise_Tax(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' Returned as stored. For example, setting Alcohol_Volume to 0.7 and Alcohol_Percent
            ' to 40 leaves this at its earlier value until it is assigned too.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.ALCOHOL_EXCISE_TAX)
        End Get
        Set(value As Decimal)
            ' The tax amount is forwarded as given, with no check against volume or percent.
            SetFieldValue(value, DataTableName, ColumnNames.ALCOHOL_EXCISE_TAX, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Alcohol_Excise_Tax As Decimal Implements I_STOCK_ITEMS.Alcohol_Excise_Tax
        Get
            Return Alcohol_Excise_Tax()
        End Get
        Set(value As Decimal)
            Alcohol_Excise_Tax() = value
        End Set
    End Property

    <OrmRealDBName("Alcohol_Volume")>
    Public Overridable Property Alcohol_Volume(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' A Decimal read of ALCOHOL_VOLUME, independent of the other two alcohol columns.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.ALCOHOL_VOLUME)
        End Get
        Set(value As Decimal)
            SetFieldValue(value, DataTableName, ColumnNames.ALCOHOL_VOLUME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Alcohol_Volume As Decimal Implements I_STOCK_ITEMS.Alcohol_Volume
        Get
            Return Alcohol_Volume()
        End Get
        Set(value As Decimal)
            Alcohol_Volume() = value
        End Set
    End Property

    <OrmRealDBName("Alcohol_Percent")>
    Public Overridable Property Alcohol_Percent(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' A Decimal read of ALCOHOL_PERCENT. No range such as 0 to 100 is enforced here.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.ALCOHOL_PERCENT)
        End Get
        Set(value As Decimal)
            ' Any Decimal, including a negative one or one above 100, is forwarded unchanged.
            SetFieldValue(value, DataTableName, ColumnNames.ALCOHOL_PERCENT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_STOCK_ITEMS_Alcohol_Percent As Decimal Implements I_STOCK_ITEMS.Alcohol_Percent
        Get
            Return Alcohol_Percent()
        End Get
        Set(value As Decimal)
            Alcohol_Percent() = value
        End Set
    End Property

    ''' <summary>
    ''' Ia_Code_1 through Ia_Code_6 are Private, so they are reached only through I_STOCK_ITEMS.
    ''' They also differ from the other properties: their column name is a literal, since
    ''' ColumnNames has no entry for it, and their setter goes through IOrmD.
    ''' </summary>
    <OrmRealDBName("Ia_Code_1")>
    Private Property Ia_Code_1 As String Implements I_STOCK_ITEMS.Ia_Code_1
        Get
            ' The literal must match the one in the setter and the OrmRealDBName text. A rename
            ' has to change all three.
            Return GetFieldValue(Of String)(DataTableName, "Ia_Code_1")
        End Get
        Set(value As String)
            ' This uses the two-argument IOrmD.SetFieldValue(column, value), so no param,
            ' raiseDataChange or isFromUser is passed. No table name is passed either, unlike the
            ' other setters.
            DirectCast(Me, IOrmD).SetFieldValue("Ia_Code_1", value)
        End Set
    End Property

    ''' <summary>
    ''' Private and not Overridable, unlike the column properties above, so a derived class cannot
    ''' override how Ia_Code_2 is read or written.
    ''' </summary>
    <OrmRealDBName("Ia_Code_2")>
    Private Property Ia_Code_2 As String Implements I_STOCK_ITEMS.Ia_Code_2
        Get
            ' The key is the mixed-case literal "Ia_Code_2", while the other getters pass
            ' upper-case ColumnNames text such as "NAME". Whether case matters is decided by the
            ' field store.
            Return GetFieldValue(Of String)(DataTableName, "Ia_Code_2")
        End Get
        Set(value As String)
            ' As with Ia_Code_1, this write goes through the two-argument IOrmD.SetFieldValue, so
            ' the data-change flags used elsewhere are not passed.
            DirectCast(Me, IOrmD).SetFieldValue("Ia_Code_2", value)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as Ia_Code_1 and Ia_Code_2. The attribute, getter key and setter key must all
    ''' read "Ia_Code_3".
    ''' </summary>
    <OrmRealDBName("Ia_Code_3")>
    Private Property Ia_Code_3 As String Implements I_STOCK_ITEMS.Ia_Code_3
        Get
            ' Passes DataTableName on the read, while the matching setter passes only the column
            ' literal.
            Return GetFieldValue(Of String)(DataTableName, "Ia_Code_3")
        End Get
        Set(value As String)
            ' The DirectCast succeeds because IOrmD must be implemented by this object or its base
            ' for the code to compile as written. The setter relies on that interface's
            ' two-argument overload.
            DirectCast(Me, IOrmD).SetFieldValue("Ia_Code_3", value)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for index 4. Callers reach it only through I_STOCK_ITEMS.Ia_Code_4.
    ''' </summary>
    <OrmRealDBName("Ia_Code_4")>
    Private Property Ia_Code_4 As String Implements I_STOCK_ITEMS.Ia_Code_4
        Get
            ' Keyed on the literal "Ia_Code_4".
            Return GetFieldValue(Of String)(DataTableName, "Ia_Code_4")
        End Get
        Set(value As String)
            ' Writes through IOrmD with the literal "Ia_Code_4".
            DirectCast(Me, IOrmD).SetFieldValue("Ia_Code_4", value)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for index 5.
    ''' </summary>
    <OrmRealDBName("Ia_Code_5")>
    Private Property Ia_Code_5 As String Implements I_STOCK_ITEMS.Ia_Code_5
        Get
            ' Keyed on the literal "Ia_Code_5".
            Return GetFieldValue(Of String)(DataTableName, "Ia_Code_5")
        End Get
        Set(value As String)
            ' Writes through IOrmD with the literal "Ia_Code_5".
            DirectCast(Me, IOrmD).SetFieldValue("Ia_Code_5", value)
        End Set
    End Property

    ''' <summary>
    ''' The last of the six Ia_Code properties. Adding a seventh would need a new attribute, getter
    ''' literal, setter literal and Implements target.
    ''' </summary>
    <OrmRealDBName("Ia_Code_6")>
    Private Property Ia_Code_6 As String Implements I_STOCK_ITEMS.Ia_Code_6
        Get
            ' Keyed on the literal "Ia_Code_6".
            Return GetFieldValue(Of String)(DataTableName, "Ia_Code_6")
        End Get
        Set(value As String)
            ' Writes through IOrmD with the literal "Ia_Code_6".
            DirectCast(Me, IOrmD).SetFieldValue("Ia_Code_6", value)
        End Set
    End Property


    ''' <summary>
    ''' Creates a record with no id. The lists below are initialised after MyBase.New returns, so
    ''' anything the base constructor does runs before they exist.
    ''' </summary>
    Public Sub New()
        ' When an instance is rebuilt by binary deserialization, no constructor runs. The nine
        ' lists then come from the serialized stream rather than from their initialisers.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Both ids are handed to the base class unchanged. As with the parameterless constructor, the
    ''' list initialisers run only after the base constructor finishes.
    ''' </summary>
    Public Sub New(ByVal recordId As Long, ByVal recordIdMaster As Long)
        ' recordId and recordIdMaster are passed to the base in that order, so swapping the
        ' arguments at a call site would swap the two ids.
        MyBase.New(recordId, recordIdMaster)
    End Sub


    ''' <summary>
    ''' Each list is created once per instance and is never Nothing. ReadOnly only stops the list
    ''' from being replaced: Add, Remove and Clear still change the one instance every caller
    ''' shares. Changing a list does not go through SetFieldValue, so this class raises no data
    ''' change for it.
    ''' </summary>
    Private _StockItemBalance As New List(Of IStockItemBalance)
    ''' <summary>
    ''' Returns the field itself, not a copy. For example, after item.StockItemBalance.Add(x), a
    ''' second read of the property already contains x.
    ''' </summary>
    Public ReadOnly Property StockItemBalance As List(Of IStockItemBalance) Implements I_STOCK_ITEMS.StockItemBalance
        Get
            ' The same reference is returned on every call, so two callers iterating and adding at
            ' once share one List, which is not synchronised.
            Return _StockItemBalance
        End Get
    End Property

    ''' <summary>
    ''' Holds group entries only. Id_Stock_Items_Group_Default is neither read from nor written to
    ''' this list.
    ''' </summary>
    Private _StockItemGroups As New List(Of IStockItemGroup)()
    ''' <summary>
    ''' Implements the interface member directly, without a private wrapper, so class and interface
    ''' callers get the same list.
    ''' </summary>
    Public ReadOnly Property StockItemGroups As List(Of IStockItemGroup) Implements I_STOCK_ITEMS.StockItemGroups
        Get
            Return _StockItemGroups
        End Get
    End Property

    ''' <summary>
    ''' Starts empty on every new instance, and nothing in this class fills it.
    ''' </summary>
    Private _StockItemParams As New List(Of IStockItemParam)
    ''' <summary>
    ''' Callers may Add, Remove or Clear freely. The class keeps no count or index that would need
    ''' updating.
    ''' </summary>
    Public ReadOnly Property StockItemParams As List(Of IStockItemParam) Implements I_STOCK_ITEMS.StockItemParams
        Get
            Return _StockItemParams
        End Get
    End Property

    ''' <summary>
    ''' Starts empty. The element type is IStockItemAndServiceAccessory, so only objects
    ''' implementing that interface can be added.
    ''' </summary>
    Private _StockItemAccessories As New List(Of IStockItemAndServiceAccessory)
    ''' <summary>
    ''' The list itself cannot be replaced, but its contents belong to whichever caller changes
    ''' them.
    ''' </summary>
    Public ReadOnly Property StockItemAccessories As List(Of IStockItemAndServiceAccessory) Implements I_STOCK_ITEMS.StockItemAccessories
        Get
            Return _StockItemAccessories
        End Get
    End Property

    ''' <summary>
    ''' Starts empty. It holds I_iD_SHARED_ENCLOSURES entries and is not tied to Id_Default_Image.
    ''' </summary>
    Private _Enclosures As New List(Of I_iD_SHARED_ENCLOSURES)
    ''' <summary>
    ''' Returned by reference, like the other lists.
    ''' </summary>
    Public ReadOnly Property Enclosures As List(Of I_iD_SHARED_ENCLOSURES) Implements I_STOCK_ITEMS.Enclosures
        Get
            Return _Enclosures
        End Get
    End Property

    ''' <summary>
    ''' Starts empty. Its entries are not checked against this record's own id.
    ''' </summary>
    Private _StockItemAlternatives As New List(Of IStockItemAndServiceAlternative)
    ''' <summary>
    ''' Returned by reference. Changes are seen by every holder of this object.
    ''' </summary>
    Public ReadOnly Property StockItemAlternatives As List(Of IStockItemAndServiceAlternative) Implements I_STOCK_ITEMS.StockItemAlternatives
        Get
            Return _StockItemAlternatives
        End Get
    End Property

    ''' <summary>
    ''' Kept apart from Product_Code, Product_Code_Type and the CODES column; this class does not
    ''' sync them.
    ''' </summary>
    Private _StockItemCodes As New List(Of IStockItemCode)
    ''' <summary>
    ''' Returned by reference. Adding a code here writes nothing to PRODUCT_CODE.
    ''' </summary>
    Public ReadOnly Property StockItemCodes As List(Of IStockItemCode) Implements I_STOCK_ITEMS.StockItemCodes
        Get
            Return _StockItemCodes
        End Get
    End Property

    ''' <summary>
    ''' Kept apart from Supplier_Codes and the partner and device columns above; this class does not
    ''' sync them.
    ''' </summary>
    Private _StockItemPartners As New List(Of IStockItemPartner)
    ''' <summary>
    ''' Returned by reference. Adding a partner here leaves Id_Partner_Device and Partner_Name as
    ''' they were.
    ''' </summary>
    Public ReadOnly Property StockItemPartners As List(Of IStockItemPartner) Implements I_STOCK_ITEMS.StockItemPartners
        Get
            Return _StockItemPartners
        End Get
    End Property

    ''' <summary>
    ''' Kept apart from Measure_Units_Default_Name and Common_Mu_Amount; this class does not sync
    ''' them.
    ''' </summary>
    Private _StockItemMeasureUnits As New List(Of IStockItemMeasureUnit)
    ''' <summary>
    ''' Returned by reference. Adding a unit here does not change MEASURE_UNITS_DEFAULT_NAME or
    ''' COMMON_MU_AMOUNT.
    ''' </summary>
    Public ReadOnly Property StockItemMeasureUnits As List(Of IStockItemMeasureUnit) Implements I_STOCK_ITEMS.StockItemMeasureUnits
        Get
            Return _StockItemMeasureUnits
        End Get
    End Property

    ''' <summary>
    ''' A string held only in memory and not mapped to any column. It is distinct from the enum
    ''' Vat_Rate, and setting one leaves the other unchanged.
    ''' </summary>
    Private _VatRate As String
    ''' <summary>
    ''' Implements the interface member directly. It starts as Nothing on a new instance, since the
    ''' field has no initialiser.
    ''' </summary>
    Public Property VatRate As String Implements I_STOCK_ITEMS.VatRate
        Get
            Return _VatRate
        End Get
        Set(value As String)
            ' Stores the reference as given, Nothing included, with no trimming or format check
            ' and no data-change notification.
            _VatRate = value
        End Set
    End Property

    ''' <summary>
    ''' An Integer held only in memory and not mapped to any column. It is distinct from the Boolean
    ''' Use_Serial_Number, and nothing here converts between them.
    ''' </summary>
    Private _UseSerialNumber As Integer
    ''' <summary>
    ''' Implements the interface member directly and starts at 0 on a new instance.
    ''' </summary>
    Public Property UseSerialNumber As Integer Implements I_STOCK_ITEMS.UseSerialNumber
        Get
            Return _UseSerialNumber
        End Get
        Set(value As Integer)
            ' Any Integer is stored, including negative values. No data change is raised, because
            ' SetFieldValue is not called.
            _UseSerialNumber = value
        End Set
    End Property


    ''' <summary>
    ''' Column name strings for STOCK_ITEMS. With no argument, each property returns the bare name;
    ''' with useTable = True it returns the table-qualified name. For example, NAME() gives "NAME"
    ''' and NAME(True) gives "STOCK_ITEMS.NAME". The list covers more columns than the outer class
    ''' maps. Only entries used in a getter or setter above are read or written by this class.
    ''' </summary>
    Public NotInheritable Class ColumnNames

#Region " Const for tables and columns names "

        ''' <summary>
        ''' Each property below spells the "STOCK_ITEMS." prefix literally rather than building it
        ''' from this constant. A table rename has to change every entry, this constant and
        ''' DataTableName together.
        ''' </summary>
        Private Const paTabeName As String = "STOCK_ITEMS"

        ''' <summary>
        ''' No property in this class reads ID through ColumnNames. This class hands recordId to the
        ''' base constructor rather than writing this column itself.
        ''' </summary>
        Public Shared ReadOnly Property ID(Optional useTable As Boolean = False) As String
            Get
                ' useTable defaults to False, so property calls without an argument get the
                ' unqualified name. Use the qualified form where the same column name can come
                ' from another table in a query.
                If Not useTable Then Return "ID" Else Return "STOCK_ITEMS.ID"
            End Get
        End Property

        ''' <summary>
        ''' Not mapped by any property here. recordIdMaster is passed to the base constructor
        ''' instead.
        ''' </summary>
        Public Shared ReadOnly Property ID_MASTER(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_MASTER" Else Return "STOCK_ITEMS.ID_MASTER"
            End Get
        End Property

        ''' <summary>
        ''' No getter or setter here writes ID_USER_CHANGED, so assigning Date_Changed leaves this
        ''' column alone.
        ''' </summary>
        Public Shared ReadOnly Property ID_USER_CHANGED(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_USER_CHANGED" Else Return "STOCK_ITEMS.ID_USER_CHANGED"
            End Get
        End Property

        ''' <summary>
        ''' ID_USER_DELETED and DATE_DELETED have no property in this class.
        ''' </summary>
        Public Shared ReadOnly Property ID_USER_DELETED(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_USER_DELETED" Else Return "STOCK_ITEMS.ID_USER_DELETED"
            End Get
        End Property

        ''' <summary>
        ''' The only entry in this group used above, as the key for Date_Changed. DATE_CHANGED(True)
        ''' gives "STOCK_ITEMS.DATE_CHANGED".
        ''' </summary>
        Public Shared ReadOnly Property DATE_CHANGED(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DATE_CHANGED" Else Return "STOCK_ITEMS.DATE_CHANGED"
            End Get
        End Property

        ''' <summary>
        ''' Unmapped in this class.
        ''' </summary>
        Public Shared ReadOnly Property DATE_DELETED(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DATE_DELETED" Else Return "STOCK_ITEMS.DATE_DELETED"
            End Get
        End Property

        ''' <summary>
        ''' DATE_ACTUAL_FROM and DATE_ACTUAL_TO have no property here. For example,
        ''' DATE_ACTUAL_FROM(True) gives "STOCK_ITEMS.DATE_ACTUAL_FROM".
        ''' </summary>
        Public Shared ReadOnly Property DATE_ACTUAL_FROM(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DATE_ACTUAL_FROM" Else Return "STOCK_ITEMS.DATE_ACTUAL_FROM"
            End Get
        End Property

        Public Shared ReadOnly Property DATE_ACTUAL_TO(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DATE_ACTUAL_TO" Else Return "STOCK_ITEMS.DATE_ACTUAL_TO"
            End Get
        End Property

        ''' <summary>
        ''' Unmapped. HISTORY_VERSION(True) gives "STOCK_ITEMS.HISTORY_VERSION".
        ''' </summary>
        Public Shared ReadOnly Property HISTORY_VERSION(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "HISTORY_VERSION" Else Return "STOCK_ITEMS.HISTORY_VERSION"
            End Get
        End Property

        ''' <summary>
        ''' CODE has no property here. The Ia_Code_N and Product_Code properties use other keys.
        ''' </summary>
        Public Shared ReadOnly Property CODE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "CODE" Else Return "STOCK_ITEMS.CODE"
            End Get
        End Property

        ''' <summary>
        ''' The key for Name. NAME_PARSED further down is a separate entry with no property.
        ''' </summary>
        Public Shared ReadOnly Property NAME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "NAME" Else Return "STOCK_ITEMS.NAME"
            End Get
        End Property

        ''' <summary>
        ''' The key for Description. DESCRIPTION_RTF is its own entry.
        ''' </summary>
        Public Shared ReadOnly Property DESCRIPTION(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DESCRIPTION" Else Return "STOCK_ITEMS.DESCRIPTION"
            End Get
        End Property

        ''' <summary>
        ''' The key for the Type property, which reads the value as eStockItemsVariant.
        ''' </summary>
        Public Shared ReadOnly Property TYPE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "TYPE" Else Return "STOCK_ITEMS.TYPE"
            End Get
        End Property

        ''' <summary>
        ''' MARK and INACTIVE are listed without a property in this class.
        ''' </summary>
        Public Shared ReadOnly Property MARK(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "MARK" Else Return "STOCK_ITEMS.MARK"
            End Get
        End Property

        Public Shared ReadOnly Property INACTIVE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "INACTIVE" Else Return "STOCK_ITEMS.INACTIVE"
            End Get
        End Property

        ''' <summary>
        ''' GUARANTY and GUARANTY_UNIT are separate columns, and neither is mapped here.
        ''' </summary>
        Public Shared ReadOnly Property GUARANTY(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "GUARANTY" Else Return "STOCK_ITEMS.GUARANTY"
            End Get
        End Property

        Public Shared ReadOnly Property GUARANTY_UNIT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "GUARANTY_UNIT" Else Return "STOCK_ITEMS.GUARANTY_UNIT"
            End Get
        End Property

        ''' <summary>
        ''' The key for Ns_Code.
        ''' </summary>
        Public Shared ReadOnly Property NS_CODE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "NS_CODE" Else Return "STOCK_ITEMS.NS_CODE"
            End Get
        End Property

        ''' <summary>
        ''' The key for Ns_Number. PARTNER_NS_NUMBER and DEFAULT_STOCK_ITEM_NS_NUMBER are other
        ''' columns.
        ''' </summary>
        Public Shared ReadOnly Property NS_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "NS_NUMBER" Else Return "STOCK_ITEMS.NS_NUMBER"
            End Get
        End Property

        ''' <summary>
        ''' NS_EVID_CODE and ID_NS have no property here.
        ''' </summary>
        Public Shared ReadOnly Property NS_EVID_CODE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "NS_EVID_CODE" Else Return "STOCK_ITEMS.NS_EVID_CODE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_NS(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_NS" Else Return "STOCK_ITEMS.ID_NS"
            End Get
        End Property

        ''' <summary>
        ''' COVER is unmapped. RETURNABLE_COVER and ID_STOCK_ITEM_COVER_DEFAULT are also listed
        ''' without properties.
        ''' </summary>
        Public Shared ReadOnly Property COVER(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "COVER" Else Return "STOCK_ITEMS.COVER"
            End Get
        End Property

        ''' <summary>
        ''' ID_PARENT and the three TREE_ entries have no property in this class, so nothing here
        ''' reads or writes tree position.
        ''' </summary>
        Public Shared ReadOnly Property ID_PARENT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_PARENT" Else Return "STOCK_ITEMS.ID_PARENT"
            End Get
        End Property

        Public Shared ReadOnly Property TREE_PARENTS(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "TREE_PARENTS" Else Return "STOCK_ITEMS.TREE_PARENTS"
            End Get
        End Property

        ''' <summary>
        ''' TREE_LEVEL(True) gives "STOCK_ITEMS.TREE_LEVEL".
        ''' </summary>
        Public Shared ReadOnly Property TREE_LEVEL(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "TREE_LEVEL" Else Return "STOCK_ITEMS.TREE_LEVEL"
            End Get
        End Property

        Public Shared ReadOnly Property TREE_ORDINAL(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "TREE_ORDINAL" Else Return "STOCK_ITEMS.TREE_ORDINAL"
            End Get
        End Property

        ''' <summary>
        ''' The key for the Boolean Use_Serial_Number. The Integer UseSerialNumber has no column.
        ''' </summary>
        Public Shared ReadOnly Property USE_SERIAL_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "USE_SERIAL_NUMBER" Else Return "STOCK_ITEMS.USE_SERIAL_NUMBER"
            End Get
        End Property

        ''' <summary>
        ''' USE_BATCH_NUMBERING and BATCH_NUMBERING_MODE are listed without a property here.
        ''' </summary>
        Public Shared ReadOnly Property USE_BATCH_NUMBERING(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "USE_BATCH_NUMBERING" Else Return "STOCK_ITEMS.USE_BATCH_NUMBERING"
            End Get
        End Property

        Public Shared ReadOnly Property BATCH_NUMBERING_MODE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "BATCH_NUMBERING_MODE" Else Return "STOCK_ITEMS.BATCH_NUMBERING_MODE"
            End Get
        End Property

        ''' <summary>
        ''' MONITOR_EXPIRATION and the expiration entries below are unmapped in this class.
        ''' </summary>
        Public Shared ReadOnly Property MONITOR_EXPIRATION(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "MONITOR_EXPIRATION" Else Return "STOCK_ITEMS.MONITOR_EXPIRATION"
            End Get
        End Property

        ''' <summary>
        ''' The USUAL_EXPIRATION and RECOMMENDED_EXPIRATION entries each split VALUE and MU into two
        ''' columns. None of the four is mapped.
        ''' </summary>
        Public Shared ReadOnly Property USUAL_EXPIRATION_VALUE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "USUAL_EXPIRATION_VALUE" Else Return "STOCK_ITEMS.USUAL_EXPIRATION_VALUE"
            End Get
        End Property

        Public Shared ReadOnly Property USUAL_EXPIRATION_MU(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "USUAL_EXPIRATION_MU" Else Return "STOCK_ITEMS.USUAL_EXPIRATION_MU"
            End Get
        End Property

        Public Shared ReadOnly Property RECOMMENDED_EXPIRATION_MU(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "RECOMMENDED_EXPIRATION_MU" Else Return "STOCK_ITEMS.RECOMMENDED_EXPIRATION_MU"
            End Get
        End Property

        Public Shared ReadOnly Property RECOMMENDED_EXPIRATION_VALUE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "RECOMMENDED_EXPIRATION_VALUE" Else Return "STOCK_ITEMS.RECOMMENDED_EXPIRATION_VALUE"
            End Get
        End Property

        ''' <summary>
        ''' IS_COMPOSITE, ID_MAIN_ALTERNATIVE and CAN_CHANGE_COMPOSITE_AMOUNT have no property here.
        ''' StockItemAlternatives is held in memory only.
        ''' </summary>
        Public Shared ReadOnly Property IS_COMPOSITE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IS_COMPOSITE" Else Return "STOCK_ITEMS.IS_COMPOSITE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_MAIN_ALTERNATIVE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_MAIN_ALTERNATIVE" Else Return "STOCK_ITEMS.ID_MAIN_ALTERNATIVE"
            End Get
        End Property

        Public Shared ReadOnly Property CAN_CHANGE_COMPOSITE_AMOUNT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "CAN_CHANGE_COMPOSITE_AMOUNT" Else Return "STOCK_ITEMS.CAN_CHANGE_COMPOSITE_AMOUNT"
            End Get
        End Property

        ''' <summary>
        ''' The key for Id_Stock_Items_Group_Default.
        ''' </summary>
        Public Shared ReadOnly Property ID_STOCK_ITEMS_GROUP_DEFAULT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_STOCK_ITEMS_GROUP_DEFAULT" Else Return "STOCK_ITEMS.ID_STOCK_ITEMS_GROUP_DEFAULT"
            End Get
        End Property

        ''' <summary>
        ''' DEFAULT_STOCK_ITEM and DEFAULT_SERVICE have no property in this class.
        ''' </summary>
        Public Shared ReadOnly Property DEFAULT_STOCK_ITEM(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEFAULT_STOCK_ITEM" Else Return "STOCK_ITEMS.DEFAULT_STOCK_ITEM"
            End Get
        End Property

        Public Shared ReadOnly Property DEFAULT_SERVICE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEFAULT_SERVICE" Else Return "STOCK_ITEMS.DEFAULT_SERVICE"
            End Get
        End Property

        ''' <summary>
        ''' Unmapped. Measure_Units_Default_Name uses MEASURE_UNITS_DEFAULT_NAME instead.
        ''' </summary>
        Public Shared ReadOnly Property ID_MEASURE_UNITS_DEFAULT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_MEASURE_UNITS_DEFAULT" Else Return "STOCK_ITEMS.ID_MEASURE_UNITS_DEFAULT"
            End Get
        End Property

        Public Shared ReadOnly Property ID_STOCK_ITEM_COVER_DEFAULT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_STOCK_ITEM_COVER_DEFAULT" Else Return "STOCK_ITEMS.ID_STOCK_ITEM_COVER_DEFAULT"
            End Get
        End Property

        ''' <summary>
        ''' Unmapped, so setting Name does not write NAME_PARSED through this class.
        ''' </summary>
        Public Shared ReadOnly Property NAME_PARSED(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "NAME_PARSED" Else Return "STOCK_ITEMS.NAME_PARSED"
            End Get
        End Property

        ''' <summary>
        ''' ID_STOCK_ITEM_MU_DEFAULT is listed without a property.
        ''' </summary>
        Public Shared ReadOnly Property ID_STOCK_ITEM_MU_DEFAULT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_STOCK_ITEM_MU_DEFAULT" Else Return "STOCK_ITEMS.ID_STOCK_ITEM_MU_DEFAULT"
            End Get
        End Property


        ''' <summary>
        ''' USE_TRACEABILITY is unmapped here.
        ''' </summary>
        Public Shared ReadOnly Property USE_TRACEABILITY(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "USE_TRACEABILITY" Else Return "STOCK_ITEMS.USE_TRACEABILITY"
            End Get
        End Property

        ''' <summary>
        ''' Unmapped. Default_Stock uses the String column DEFAULT_STOCK.
        ''' </summary>
        Public Shared ReadOnly Property ID_STOCKS_DEFAULT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_STOCKS_DEFAULT" Else Return "STOCK_ITEMS.ID_STOCKS_DEFAULT"
            End Get
        End Property

        ''' <summary>
        ''' The key for Common_Mu_Amount.
        ''' </summary>
        Public Shared ReadOnly Property COMMON_MU_AMOUNT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "COMMON_MU_AMOUNT" Else Return "STOCK_ITEMS.COMMON_MU_AMOUNT"
            End Get
        End Property

        ''' <summary>
        ''' COMMON_MU(True) gives "STOCK_ITEMS.COMMON_MU". It is distinct from COMMON_MU_NAME
        ''' further down.
        ''' </summary>
        Public Shared ReadOnly Property COMMON_MU(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "COMMON_MU" Else Return "STOCK_ITEMS.COMMON_MU"
            End Get
        End Property

        ''' <summary>
        ''' The key for Managerial_Price_Type.
        ''' </summary>
        Public Shared ReadOnly Property MANAGERIAL_PRICE_TYPE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "MANAGERIAL_PRICE_TYPE" Else Return "STOCK_ITEMS.MANAGERIAL_PRICE_TYPE"
            End Get
        End Property

        ''' <summary>
        ''' The key for Managerial_Price.
        ''' </summary>
        Public Shared ReadOnly Property MANAGERIAL_PRICE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "MANAGERIAL_PRICE" Else Return "STOCK_ITEMS.MANAGERIAL_PRICE"
            End Get
        End Property

        ''' <summary>
        ''' The key for the enum Vat_Rate. The String VatRate has no column.
        ''' </summary>
        Public Shared ReadOnly Property VAT_RATE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "VAT_RATE" Else Return "STOCK_ITEMS.VAT_RATE"
            End Get
        End Property

        ''' <summary>
        ''' The key for Date_Add.
        ''' </summary>
        Public Shared ReadOnly Property DATE_ADD(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DATE_ADD" Else Return "STOCK_ITEMS.DATE_ADD"
            End Get
        End Property

        ''' <summary>
        ''' The key for Measure_Units_Default_Name.
        ''' </summary>
        Public Shared ReadOnly Property MEASURE_UNITS_DEFAULT_NAME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "MEASURE_UNITS_DEFAULT_NAME" Else Return "STOCK_ITEMS.MEASURE_UNITS_DEFAULT_NAME"
            End Get
        End Property

        ''' <summary>
        ''' IMAGE_DEFAULT is not the column behind Id_Default_Image, which uses ID_DEFAULT_IMAGE.
        ''' </summary>
        Public Shared ReadOnly Property IMAGE_DEFAULT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IMAGE_DEFAULT" Else Return "STOCK_ITEMS.IMAGE_DEFAULT"
            End Get
        End Property

        ''' <summary>
        ''' GROUP_NAMES is unmapped. StockItemGroups is an in-memory list, not this column.
        ''' </summary>
        Public Shared ReadOnly Property GROUP_NAMES(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "GROUP_NAMES" Else Return "STOCK_ITEMS.GROUP_NAMES"
            End Get
        End Property

        ''' <summary>
        ''' DESCRIPTION_RTF has no property in this class.
        ''' </summary>
        Public Shared ReadOnly Property DESCRIPTION_RTF(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DESCRIPTION_RTF" Else Return "STOCK_ITEMS.DESCRIPTION_RTF"
            End Get
        End Property

        ''' <summary>
        ''' INFO_RTF(True) gives "STOCK_ITEMS.INFO_RTF".
        ''' </summary>
        Public Shared ReadOnly Property INFO_RTF(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "INFO_RTF" Else Return "STOCK_ITEMS.INFO_RTF"
            End Get
        End Property

        ''' <summary>
        ''' The brackets only escape the identifier. The returned text is "INFO" without brackets.
        ''' </summary>
        Public Shared ReadOnly Property [INFO](Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "INFO" Else Return "STOCK_ITEMS.INFO"
            End Get
        End Property

        ''' <summary>
        ''' DRAFT is unmapped here.
        ''' </summary>
        Public Shared ReadOnly Property DRAFT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DRAFT" Else Return "STOCK_ITEMS.DRAFT"
            End Get
        End Property

        ''' <summary>
        ''' ID_RESMAN_ITEMS and RES_MAN_PERIOD have no property in this class.
        ''' </summary>
        Public Shared ReadOnly Property ID_RESMAN_ITEMS(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_RESMAN_ITEMS" Else Return "STOCK_ITEMS.ID_RESMAN_ITEMS"
            End Get
        End Property

        ''' <summary>
        ''' The key for Id_Default_Image.
        ''' </summary>
        Public Shared ReadOnly Property ID_DEFAULT_IMAGE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_DEFAULT_IMAGE" Else Return "STOCK_ITEMS.ID_DEFAULT_IMAGE"
            End Get
        End Property

        Public Shared ReadOnly Property RES_MAN_PERIOD(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "RES_MAN_PERIOD" Else Return "STOCK_ITEMS.RES_MAN_PERIOD"
            End Get
        End Property

        ''' <summary>
        ''' The key for Product_Code.
        ''' </summary>
        Public Shared ReadOnly Property PRODUCT_CODE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "PRODUCT_CODE" Else Return "STOCK_ITEMS.PRODUCT_CODE"
            End Get
        End Property

        ''' <summary>
        ''' The key for Product_Code_Type.
        ''' </summary>
        Public Shared ReadOnly Property PRODUCT_CODE_TYPE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "PRODUCT_CODE_TYPE" Else Return "STOCK_ITEMS.PRODUCT_CODE_TYPE"
            End Get
        End Property

        ''' <summary>
        ''' ABC_RATING_PROFIT, ABC_RATING_SUM and XYZ_RATING are listed without properties.
        ''' </summary>
        Public Shared ReadOnly Property ABC_RATING_PROFIT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ABC_RATING_PROFIT" Else Return "STOCK_ITEMS.ABC_RATING_PROFIT"
            End Get
        End Property

        Public Shared ReadOnly Property ABC_RATING_SUM(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ABC_RATING_SUM" Else Return "STOCK_ITEMS.ABC_RATING_SUM"
            End Get
        End Property

        ''' <summary>
        ''' The key for Plu. PLU(True) gives "STOCK_ITEMS.PLU".
        ''' </summary>
        Public Shared ReadOnly Property PLU(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "PLU" Else Return "STOCK_ITEMS.PLU"
            End Get
        End Property

        Public Shared ReadOnly Property XYZ_RATING(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "XYZ_RATING" Else Return "STOCK_ITEMS.XYZ_RATING"
            End Get
        End Property

        ''' <summary>
        ''' As with INFO, the brackets only escape the identifier, and the returned text is "CODES".
        ''' </summary>
        Public Shared ReadOnly Property [CODES](Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "CODES" Else Return "STOCK_ITEMS.CODES"
            End Get
        End Property

        ''' <summary>
        ''' The key for Account_Stock_Syn.
        ''' </summary>
        Public Shared ReadOnly Property ACCOUNT_STOCK_SYN(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ACCOUNT_STOCK_SYN" Else Return "STOCK_ITEMS.ACCOUNT_STOCK_SYN"
            End Get
        End Property

        ''' <summary>
        ''' The key for Account_Stock_Anl.
        ''' </summary>
        Public Shared ReadOnly Property ACCOUNT_STOCK_ANL(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ACCOUNT_STOCK_ANL" Else Return "STOCK_ITEMS.ACCOUNT_STOCK_ANL"
            End Get
        End Property

        ''' <summary>
        ''' The key for Account_Issue_Syn.
        ''' </summary>
        Public Shared ReadOnly Property ACCOUNT_ISSUE_SYN(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ACCOUNT_ISSUE_SYN" Else Return "STOCK_ITEMS.ACCOUNT_ISSUE_SYN"
            End Get
        End Property

        ''' <summary>
        ''' The key for Account_Issue_Anl.
        ''' </summary>
        Public Shared ReadOnly Property ACCOUNT_ISSUE_ANL(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ACCOUNT_ISSUE_ANL" Else Return "STOCK_ITEMS.ACCOUNT_ISSUE_ANL"
            End Get
        End Property

        ''' <summary>
        ''' The Recive spelling here must match the column name exactly, since it is returned as
        ''' given.
        ''' </summary>
        Public Shared ReadOnly Property ACCOUNT_RECIVE_SYN(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ACCOUNT_RECIVE_SYN" Else Return "STOCK_ITEMS.ACCOUNT_RECIVE_SYN"
            End Get
        End Property

        ''' <summary>
        ''' The key for Account_Recive_Anl, spelled the same way as its Syn partner.
        ''' </summary>
        Public Shared ReadOnly Property ACCOUNT_RECIVE_ANL(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ACCOUNT_RECIVE_ANL" Else Return "STOCK_ITEMS.ACCOUNT_RECIVE_ANL"
            End Get
        End Property

        ''' <summary>
        ''' GUID has no property in this class.
        ''' </summary>
        Public Shared ReadOnly Property GUID(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "GUID" Else Return "STOCK_ITEMS.GUID"
            End Get
        End Property

        ''' <summary>
        ''' The key for Account_Profit_Syn.
        ''' </summary>
        Public Shared ReadOnly Property ACCOUNT_PROFIT_SYN(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ACCOUNT_PROFIT_SYN" Else Return "STOCK_ITEMS.ACCOUNT_PROFIT_SYN"
            End Get
        End Property

        ''' <summary>
        ''' The key for Account_Profit_Anl.
        ''' </summary>
        Public Shared ReadOnly Property ACCOUNT_PROFIT_ANL(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ACCOUNT_PROFIT_ANL" Else Return "STOCK_ITEMS.ACCOUNT_PROFIT_ANL"
            End Get
        End Property

        ''' <summary>
        ''' The key for Default_Price. The DEFAULT_PRICE_ entries that follow are unmapped.
        ''' </summary>
        Public Shared ReadOnly Property DEFAULT_PRICE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEFAULT_PRICE" Else Return "STOCK_ITEMS.DEFAULT_PRICE"
            End Get
        End Property

        Public Shared ReadOnly Property DEFAULT_PRICE_TYPE_ENUM(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEFAULT_PRICE_TYPE_ENUM" Else Return "STOCK_ITEMS.DEFAULT_PRICE_TYPE_ENUM"
            End Get
        End Property

        Public Shared ReadOnly Property DEFAULT_PRICE_NAME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEFAULT_PRICE_NAME" Else Return "STOCK_ITEMS.DEFAULT_PRICE_NAME"
            End Get
        End Property

        ''' <summary>
        ''' ID_PRICING_CATALOG_ROW has no property here.
        ''' </summary>
        Public Shared ReadOnly Property ID_PRICING_CATALOG_ROW(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_PRICING_CATALOG_ROW" Else Return "STOCK_ITEMS.ID_PRICING_CATALOG_ROW"
            End Get
        End Property

        Public Shared ReadOnly Property DEFAULT_PRICE_CURR(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEFAULT_PRICE_CURR" Else Return "STOCK_ITEMS.DEFAULT_PRICE_CURR"
            End Get
        End Property


        ''' <summary>
        ''' The key for Ist_Code.
        ''' </summary>
        Public Shared ReadOnly Property IST_CODE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IST_CODE" Else Return "STOCK_ITEMS.IST_CODE"
            End Get
        End Property

        ''' <summary>
        ''' The key for Ist_Dmj.
        ''' </summary>
        Public Shared ReadOnly Property IST_DMJ(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IST_DMJ" Else Return "STOCK_ITEMS.IST_DMJ"
            End Get
        End Property

        ''' <summary>
        ''' The key for Ist_Weight.
        ''' </summary>
        Public Shared ReadOnly Property IST_WEIGHT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IST_WEIGHT" Else Return "STOCK_ITEMS.IST_WEIGHT"
            End Get
        End Property

        ''' <summary>
        ''' IST_COUNTRY has no mapped property. The class maps IST_COUNTRY_CODE and IST_COUNTRY_NAME
        ''' instead.
        ''' </summary>
        Public Shared ReadOnly Property IST_COUNTRY(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IST_COUNTRY" Else Return "STOCK_ITEMS.IST_COUNTRY"
            End Get
        End Property

        ''' <summary>
        ''' The key for Ist_Description.
        ''' </summary>
        Public Shared ReadOnly Property IST_DESCRIPTION(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IST_DESCRIPTION" Else Return "STOCK_ITEMS.IST_DESCRIPTION"
            End Get
        End Property

        ''' <summary>
        ''' ALLOW_CHANGE_DOC is unmapped.
        ''' </summary>
        Public Shared ReadOnly Property ALLOW_CHANGE_DOC(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ALLOW_CHANGE_DOC" Else Return "STOCK_ITEMS.ALLOW_CHANGE_DOC"
            End Get
        End Property


        ''' <summary>
        ''' The key for Supplier_Codes. SUPPLIER_CODE, singular, is a different entry further down.
        ''' </summary>
        Public Shared ReadOnly Property SUPPLIER_CODES(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "SUPPLIER_CODES" Else Return "STOCK_ITEMS.SUPPLIER_CODES"
            End Get
        End Property

        ''' <summary>
        ''' The key for Recycle_Rate_Per_Kg.
        ''' </summary>
        Public Shared ReadOnly Property RECYCLE_RATE_PER_KG(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "RECYCLE_RATE_PER_KG" Else Return "STOCK_ITEMS.RECYCLE_RATE_PER_KG"
            End Get
        End Property

        ''' <summary>
        ''' The key for Recycle_Tax.
        ''' </summary>
        Public Shared ReadOnly Property RECYCLE_TAX(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "RECYCLE_TAX" Else Return "STOCK_ITEMS.RECYCLE_TAX"
            End Get
        End Property

        ''' <summary>
        ''' LOCKING_FLAGS has no property in this class.
        ''' </summary>
        Public Shared ReadOnly Property LOCKING_FLAGS(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "LOCKING_FLAGS" Else Return "STOCK_ITEMS.LOCKING_FLAGS"
            End Get
        End Property

        ''' <summary>
        ''' DEFAULT_PRICE_TYPE and DEFAULT_PRICE_TYPE_ID are unmapped, like DEFAULT_PRICE_TYPE_ENUM
        ''' above.
        ''' </summary>
        Public Shared ReadOnly Property DEFAULT_PRICE_TYPE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEFAULT_PRICE_TYPE" Else Return "STOCK_ITEMS.DEFAULT_PRICE_TYPE"
            End Get
        End Property

        Public Shared ReadOnly Property DEFAULT_PRICE_TYPE_ID(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEFAULT_PRICE_TYPE_ID" Else Return "STOCK_ITEMS.DEFAULT_PRICE_TYPE_ID"
            End Get
        End Property

        ''' <summary>
        ''' The key for Weight. Inside the outer class the ColumnNames qualifier keeps this apart
        ''' from the Weight property, since VB ignores case.
        ''' </summary>
        Public Shared ReadOnly Property WEIGHT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "WEIGHT" Else Return "STOCK_ITEMS.WEIGHT"
            End Get
        End Property

        ''' <summary>
        ''' The key for Transfer_Of_Tax_Liability.
        ''' </summary>
        Public Shared ReadOnly Property TRANSFER_OF_TAX_LIABILITY(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "TRANSFER_OF_TAX_LIABILITY" Else Return "STOCK_ITEMS.TRANSFER_OF_TAX_LIABILITY"
            End Get
        End Property

        ''' <summary>
        ''' The key for Id_Partner_Device, which the interface sees as Partner_IdRecord.
        ''' </summary>
        Public Shared ReadOnly Property ID_PARTNER_DEVICE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_PARTNER_DEVICE" Else Return "STOCK_ITEMS.ID_PARTNER_DEVICE"
            End Get
        End Property


        ''' <summary>
        ''' The key for Serial_Number_Device.
        ''' </summary>
        Public Shared ReadOnly Property SERIAL_NUMBER_DEVICE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "SERIAL_NUMBER_DEVICE" Else Return "STOCK_ITEMS.SERIAL_NUMBER_DEVICE"
            End Get
        End Property

        ''' <summary>
        ''' The key for Location_Device.
        ''' </summary>
        Public Shared ReadOnly Property LOCATION_DEVICE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "LOCATION_DEVICE" Else Return "STOCK_ITEMS.LOCATION_DEVICE"
            End Get
        End Property

        ''' <summary>
        ''' The key for Partner_Name.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_NAME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "PARTNER_NAME" Else Return "STOCK_ITEMS.PARTNER_NAME"
            End Get
        End Property

        ''' <summary>
        ''' The key for Common_Mu_Name.
        ''' </summary>
        Public Shared ReadOnly Property COMMON_MU_NAME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "COMMON_MU_NAME" Else Return "STOCK_ITEMS.COMMON_MU_NAME"
            End Get
        End Property

        ''' <summary>
        ''' CLIENT_CODES and RIVAL_CODES have no property in this class.
        ''' </summary>
        Public Shared ReadOnly Property CLIENT_CODES(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "CLIENT_CODES" Else Return "STOCK_ITEMS.CLIENT_CODES"
            End Get
        End Property

        Public Shared ReadOnly Property RIVAL_CODES(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "RIVAL_CODES" Else Return "STOCK_ITEMS.RIVAL_CODES"
            End Get
        End Property

        ''' <summary>
        ''' The CLIENT_, RIVAL_ and SUPPLIER_ name entries from here to CLIENT_PARTNER_NAMES are all
        ''' unmapped.
        ''' </summary>
        Public Shared ReadOnly Property CLIENT_SI_NAMES(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "CLIENT_SI_NAMES" Else Return "STOCK_ITEMS.CLIENT_SI_NAMES"
            End Get
        End Property

        Public Shared ReadOnly Property RIVAL_SI_NAMES(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "RIVAL_SI_NAMES" Else Return "STOCK_ITEMS.RIVAL_SI_NAMES"
            End Get
        End Property

        Public Shared ReadOnly Property SUPPLIER_SI_NAMES(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "SUPPLIER_SI_NAMES" Else Return "STOCK_ITEMS.SUPPLIER_SI_NAMES"
            End Get
        End Property

        Public Shared ReadOnly Property SUPPLIER_PARTNER_NAMES(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "SUPPLIER_PARTNER_NAMES" Else Return "STOCK_ITEMS.SUPPLIER_PARTNER_NAMES"
            End Get
        End Property

        Public Shared ReadOnly Property RIVAL_PARTNER_NAMES(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "RIVAL_PARTNER_NAMES" Else Return "STOCK_ITEMS.RIVAL_PARTNER_NAMES"
            End Get
        End Property

        Public Shared ReadOnly Property CLIENT_PARTNER_NAMES(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "CLIENT_PARTNER_NAMES" Else Return "STOCK_ITEMS.CLIENT_PARTNER_NAMES"
            End Get
        End Property

        ''' <summary>
        ''' The key for Default_Price_Vat.
        ''' </summary>
        Public Shared ReadOnly Property DEFAULT_PRICE_VAT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEFAULT_PRICE_VAT" Else Return "STOCK_ITEMS.DEFAULT_PRICE_VAT"
            End Get
        End Property

        ''' <summary>
        ''' The key for Partner_Ns_Number.
        ''' </summary>
        Public Shared ReadOnly Property PARTNER_NS_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "PARTNER_NS_NUMBER" Else Return "STOCK_ITEMS.PARTNER_NS_NUMBER"
            End Get
        End Property

        ''' <summary>
        ''' COMPOSITES_MOVEMENT_SUBITEMS and DOCUMENTATION_AVAL are listed without properties.
        ''' </summary>
        Public Shared ReadOnly Property COMPOSITES_MOVEMENT_SUBITEMS(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "COMPOSITES_MOVEMENT_SUBITEMS" Else Return "STOCK_ITEMS.COMPOSITES_MOVEMENT_SUBITEMS"
            End Get
        End Property

        Public Shared ReadOnly Property DOCUMENTATION_AVAL(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DOCUMENTATION_AVAL" Else Return "STOCK_ITEMS.DOCUMENTATION_AVAL"
            End Get
        End Property

        ''' <summary>
        ''' The ID_IATREE_N id columns have no mapped property in this class. Only the
        ''' ID_IATREE_N_NAME columns are read and written.
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_1(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_1" Else Return "STOCK_ITEMS.ID_IATREE_1"
            End Get
        End Property

        ''' <summary>
        ''' Unmapped, like ID_IATREE_1. ID_IATREE_2(True) gives "STOCK_ITEMS.ID_IATREE_2".
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_2(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_2" Else Return "STOCK_ITEMS.ID_IATREE_2"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_3(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_3" Else Return "STOCK_ITEMS.ID_IATREE_3"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_4(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_4" Else Return "STOCK_ITEMS.ID_IATREE_4"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_5(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_5" Else Return "STOCK_ITEMS.ID_IATREE_5"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_6(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_6" Else Return "STOCK_ITEMS.ID_IATREE_6"
            End Get
        End Property

        ''' <summary>
        ''' The key for Id_Iatree_1_Name. This and the next five entries are the ones the Ia_Name_N
        ''' wrappers reach.
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_1_NAME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_1_NAME" Else Return "STOCK_ITEMS.ID_IATREE_1_NAME"
            End Get
        End Property

        ''' <summary>
        ''' The key for Id_Iatree_2_Name.
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_2_NAME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_2_NAME" Else Return "STOCK_ITEMS.ID_IATREE_2_NAME"
            End Get
        End Property

        ''' <summary>
        ''' The key for Id_Iatree_3_Name.
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_3_NAME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_3_NAME" Else Return "STOCK_ITEMS.ID_IATREE_3_NAME"
            End Get
        End Property


        ''' <summary>
        ''' The key for Id_Iatree_4_Name.
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_4_NAME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_4_NAME" Else Return "STOCK_ITEMS.ID_IATREE_4_NAME"
            End Get
        End Property


        ''' <summary>
        ''' The key for Id_Iatree_5_Name.
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_5_NAME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_5_NAME" Else Return "STOCK_ITEMS.ID_IATREE_5_NAME"
            End Get
        End Property


        ''' <summary>
        ''' The key for Id_Iatree_6_Name.
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_6_NAME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_6_NAME" Else Return "STOCK_ITEMS.ID_IATREE_6_NAME"
            End Get
        End Property


        ''' <summary>
        ''' DEFAULT_DEVICE has no property in this class.
        ''' </summary>
        Public Shared ReadOnly Property DEFAULT_DEVICE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEFAULT_DEVICE" Else Return "STOCK_ITEMS.DEFAULT_DEVICE"
            End Get
        End Property

        ''' <summary>
        ''' The key for Ist_Country_Code.
        ''' </summary>
        Public Shared ReadOnly Property IST_COUNTRY_CODE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IST_COUNTRY_CODE" Else Return "STOCK_ITEMS.IST_COUNTRY_CODE"
            End Get
        End Property

        ''' <summary>
        ''' The key for Default_Stock.
        ''' </summary>
        Public Shared ReadOnly Property DEFAULT_STOCK(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEFAULT_STOCK" Else Return "STOCK_ITEMS.DEFAULT_STOCK"
            End Get
        End Property


        ''' <summary>
        ''' Unmapped, and distinct from SUPPLIER_CODES, which Supplier_Codes uses.
        ''' </summary>
        Public Shared ReadOnly Property SUPPLIER_CODE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "SUPPLIER_CODE" Else Return "STOCK_ITEMS.SUPPLIER_CODE"
            End Get
        End Property


        ''' <summary>
        ''' SUPPLIER_PRICE through PRICE_CATALOG_CODE have no property in this class.
        ''' </summary>
        Public Shared ReadOnly Property SUPPLIER_PRICE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "SUPPLIER_PRICE" Else Return "STOCK_ITEMS.SUPPLIER_PRICE"
            End Get
        End Property

        Public Shared ReadOnly Property SUPPLIER_STOCK_ITEM_CODE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "SUPPLIER_STOCK_ITEM_CODE" Else Return "STOCK_ITEMS.SUPPLIER_STOCK_ITEM_CODE"
            End Get
        End Property


        Public Shared ReadOnly Property SUPPLIER_STOCK_ITEM_NAME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "SUPPLIER_STOCK_ITEM_NAME" Else Return "STOCK_ITEMS.SUPPLIER_STOCK_ITEM_NAME"
            End Get
        End Property


        Public Shared ReadOnly Property SUPPLIER_MEASURE_UNIT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "SUPPLIER_MEASURE_UNIT" Else Return "STOCK_ITEMS.SUPPLIER_MEASURE_UNIT"
            End Get
        End Property


        Public Shared ReadOnly Property PRICE_CATALOG_CODE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "PRICE_CATALOG_CODE" Else Return "STOCK_ITEMS.PRICE_CATALOG_CODE"
            End Get
        End Property

        ''' <summary>
        ''' The key for Ist_Country_Name.
        ''' </summary>
        Public Shared ReadOnly Property IST_COUNTRY_NAME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IST_COUNTRY_NAME" Else Return "STOCK_ITEMS.IST_COUNTRY_NAME"
            End Get
        End Property

        ''' <summary>
        ''' DEFAULT_STOCK_ITEM_NS_NUMBER is unmapped here.
        ''' </summary>
        Public Shared ReadOnly Property DEFAULT_STOCK_ITEM_NS_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEFAULT_STOCK_ITEM_NS_NUMBER" Else Return "STOCK_ITEMS.DEFAULT_STOCK_ITEM_NS_NUMBER"
            End Get
        End Property

        ''' <summary>
        ''' RETURNABLE_COVER has no property in this class.
        ''' </summary>
        Public Shared ReadOnly Property RETURNABLE_COVER(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "RETURNABLE_COVER" Else Return "STOCK_ITEMS.RETURNABLE_COVER"
            End Get
        End Property

        ''' <summary>
        ''' The key for Alcohol_Excise_Tax.
        ''' </summary>
        Public Shared ReadOnly Property ALCOHOL_EXCISE_TAX(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ALCOHOL_EXCISE_TAX" Else Return "STOCK_ITEMS.ALCOHOL_EXCISE_TAX"
            End Get
        End Property

        ''' <summary>
        ''' The key for Alcohol_Volume.
        ''' </summary>
        Public Shared ReadOnly Property ALCOHOL_VOLUME(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ALCOHOL_VOLUME" Else Return "STOCK_ITEMS.ALCOHOL_VOLUME"
            End Get
        End Property

        ''' <summary>
        ''' The key for Alcohol_Percent.
        ''' </summary>
        Public Shared ReadOnly Property ALCOHOL_PERCENT(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ALCOHOL_PERCENT" Else Return "STOCK_ITEMS.ALCOHOL_PERCENT"
            End Get
        End Property

        ''' <summary>
        ''' Unmapped, so setting Product_Code does not write IS_DEFAULT_PRODUCT_CODE through this
        ''' class.
        ''' </summary>
        Public Shared ReadOnly Property IS_DEFAULT_PRODUCT_CODE(Optional useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IS_DEFAULT_PRODUCT_CODE" Else Return "STOCK_ITEMS.IS_DEFAULT_PRODUCT_CODE"
            End Get
        End Property


#End Region

    End Class

End Class
