' Exposes one row of the DOCUMENT_ITEMS table as typed properties. Each public property reads
' through the inherited GetFieldValue and writes through SetFieldValue, keyed by the shared
' DataTableName and a ColumnNames constant, so no property keeps its own copy of the value. Every
' public property is Overridable and takes three optional arguments that only its setter uses. A
' private twin of each property implements the matching I_DOCUMENT_ITEMS member by calling the
' public one with default arguments, so interface callers always get the same behaviour as a bare
' call. The region at the end holds price, discount, VAT and supplier values as plain fields, kept
' outside the table-backed store.
<Serializable>
Partial Public Class D_DOCUMENT_ITEMS
    Inherits OrmD_ExternaIdentifier
    Implements I_DOCUMENT_ITEMS

    ''' <summary>
    ''' Plain instance field outside the column store, so it is not read or written through
    ''' GetFieldValue or SetFieldValue and holds 0 until assigned.
    ''' </summary>
    Dim _ParentId As Long

#Region "SQLCommads"

    ''' <summary>
    ''' Shared name returning "Document_Items", a value separate from DataTableName that differs
    ''' from it in case; none of the field accessors here use it.
    ''' </summary>
    Public Shared ReadOnly Property UnitName As String
        Get
            Return "Document_Items"
        End Get
    End Property

    ''' <summary>
    ''' Every accessor passes this as the table key, so changing the returned text moves all reads
    ''' and writes of the properties below to another table at once.
    ''' </summary>
    Public Shared ReadOnly Property DataTableName As String
        Get
            Return "DOCUMENT_ITEMS"
        End Get
    End Property

    ''' <summary>
    ''' Instance override of the base member, returning the same shared text, so code that only
    ''' holds the base type resolves the same table the static accessors use.
    ''' </summary>
    Public Overrides ReadOnly Property GetDataTableName() As String
        Get
            Return DataTableName
        End Get
    End Property

    ''' <summary>
    ''' Its parameters are all optional, so record.Stock_Items_Name(x) reads or writes the name,
    ''' with x passed on as param. The OrmRealDBName
    ''' text and the ColumnNames constant are written separately, so renaming one does not
    ''' rename the other.
    ''' </summary>
    <OrmRealDBName("Stock_Items_Name")>
    Public Overridable Property Stock_Items_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' The read passes only table and column, so param, raiseDataChange and isFromUser have
            ' no effect on it: Stock_Items_Name(5) returns the same string as Stock_Items_Name().
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.STOCK_ITEMS_NAME)
        End Get
        Set(ByVal value As String)
            ' All three optional arguments reach SetFieldValue here, e.g.
            ' record.Stock_Items_Name(Nothing, False) = "A" stores "A" and passes raiseDataChange
            ' False along.
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.STOCK_ITEMS_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Private, so it can be reached only through an I_DOCUMENT_ITEMS reference; the empty argument
    ''' list means interface writes always use param Nothing, raiseDataChange True and isFromUser
    ''' False.
    ''' </summary>
    Private Property I_DOCUMENT_ITEMS_Stock_Items_Name As String Implements I_DOCUMENT_ITEMS.Stock_Items_Name
        Get
            ' Calls the Overridable public property, so a subclass override of Stock_Items_Name
            ' also serves interface reads.
            Return Stock_Items_Name()
        End Get
        Set(value As String)
            Stock_Items_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' ID_STOCKS
    ''' </summary>
    <OrmRealDBName("Id_Stocks")>
    Public Overridable Property Id_Stocks(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Long
        Get
            ' Read as Long through the generic overload, so the value the store holds for this
            ' column is returned as a 64-bit integer.
            Return GetFieldValue(Of Long)(DataTableName, ColumnNames.ID_STOCKS)
        End Get
        Set(ByVal value As Long)
            ' Same forwarding as the other setters, with the value boxed as Long; the setter
            ' passes the value on to SetFieldValue without checking it.
            SetFieldValue(Of Long)(value, DataTableName, ColumnNames.ID_STOCKS, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Interface twin for Id_Stocks; writes through it take the default flags, like every other
    ''' twin in this class.
    ''' </summary>
    Private Property I_DOCUMENT_ITEMS_Id_Stocks As Long Implements I_DOCUMENT_ITEMS.Id_Stocks
        Get
            Return Id_Stocks()
        End Get
        Set(value As Long)
            Id_Stocks() = value
        End Set
    End Property

    ''' <summary>
    ''' STOCK_NAME
    ''' </summary>
    <OrmRealDBName("Stock_Name")>
    Public Overridable Property Stock_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Text column read with the same table key, so Stock_Name and Stock_Items_Name are
            ' distinct columns of the same row.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.STOCK_NAME)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.STOCK_NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Stock_Name As String Implements I_DOCUMENT_ITEMS.Stock_Name
        Get
            Return Stock_Name()
        End Get
        Set(value As String)
            Stock_Name() = value
        End Set
    End Property

    ''' <summary>
    ''' PLU
    ''' </summary>
    <OrmRealDBName("Plu")>
    Public Overridable Property Plu(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Long
        Get
            ' PLU is read as Long, not String, so interface callers get a number.
            Return GetFieldValue(Of Long)(DataTableName, ColumnNames.PLU)
        End Get
        Set(ByVal value As Long)
            ' A value such as record.Plu() = 42 goes to SetFieldValue with param Nothing,
            ' raiseDataChange True, isFromUser False.
            SetFieldValue(Of Long)(value, DataTableName, ColumnNames.PLU, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Plu As Long Implements I_DOCUMENT_ITEMS.Plu
        Get
            Return Plu()
        End Get
        Set(value As Long)
            Plu() = value
        End Set
    End Property

    ''' <summary>
    ''' ORDINAL
    ''' </summary>
    <OrmRealDBName("Ordinal")>
    Public Overridable Property Ordinal(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            ' Integer rather than Long, unlike the identifier columns.
            Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.ORDINAL)
        End Get
        Set(ByVal value As Integer)
            ' The setter passes the value on without range checks, so ordering or uniqueness of
            ' ordinals is not kept here.
            SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.ORDINAL, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Ordinal As Integer Implements I_DOCUMENT_ITEMS.Ordinal
        Get
            Return Ordinal()
        End Get
        Set(value As Integer)
            Ordinal() = value
        End Set
    End Property

    ''' <summary>
    ''' IS_COMPOSITE
    ''' </summary>
    <OrmRealDBName("Is_Composite")>
    Public Overridable Property Is_Composite(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            ' Held as Integer rather than Boolean, so callers compare numbers; this property sets
            ' no allowed range.
            Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.IS_COMPOSITE)
        End Get
        Set(ByVal value As Integer)
            SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.IS_COMPOSITE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Interface callers also see the Integer type, so a conversion to a flag has to happen in the
    ''' caller.
    ''' </summary>
    Private Property I_DOCUMENT_ITEMS_Is_Composite As Integer Implements I_DOCUMENT_ITEMS.Is_Composite
        Get
            Return Is_Composite()
        End Get
        Set(value As Integer)
            Is_Composite() = value
        End Set
    End Property

    ''' <summary>
    ''' DATE_MANUFACTURE
    ''' </summary>
    <OrmRealDBName("Date_Manufacture")>
    Public Overridable Property Date_Manufacture(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Date
        Get
            ' Date is a value type, so this getter's declared type cannot be Nothing.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_MANUFACTURE)
        End Get
        Set(ByVal value As Date)
            SetFieldValue(Of Date)(value, DataTableName, ColumnNames.DATE_MANUFACTURE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Date_Manufacture As Date Implements I_DOCUMENT_ITEMS.Date_Manufacture
        Get
            Return Date_Manufacture()
        End Get
        Set(value As Date)
            Date_Manufacture() = value
        End Set
    End Property

    ''' <summary>
    ''' DATE_EXPIRATION
    ''' </summary>
    <OrmRealDBName("Date_Expiration")>
    Public Overridable Property Date_Expiration(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Date
        Get
            ' A separate column from Date_Expiration_For_Buyer below; the two are read and written
            ' independently, with no ordering between them kept here.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_EXPIRATION)
        End Get
        Set(ByVal value As Date)
            SetFieldValue(Of Date)(value, DataTableName, ColumnNames.DATE_EXPIRATION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Date_Expiration As Date Implements I_DOCUMENT_ITEMS.Date_Expiration
        Get
            Return Date_Expiration()
        End Get
        Set(value As Date)
            Date_Expiration() = value
        End Set
    End Property

    ''' <summary>
    ''' SERIAL_NUMBER
    ''' </summary>
    <OrmRealDBName("Serial_Number")>
    Public Overridable Property Serial_Number(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Serial number kept as String, so leading zeros or letters are stored as given.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.SERIAL_NUMBER)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.SERIAL_NUMBER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Serial_Number As String Implements I_DOCUMENT_ITEMS.Serial_Number
        Get
            Return Serial_Number()
        End Get
        Set(value As String)
            Serial_Number() = value
        End Set
    End Property

    ''' <summary>
    ''' PROPERTIES_TEXT
    ''' </summary>
    <OrmRealDBName("Properties_Text")>
    Public Overridable Property Properties_Text(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Free-text column, independent of the six Property_Value_Name columns further down.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PROPERTIES_TEXT)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.PROPERTIES_TEXT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Properties_Text As String Implements I_DOCUMENT_ITEMS.Properties_Text
        Get
            Return Properties_Text()
        End Get
        Set(value As String)
            Properties_Text() = value
        End Set
    End Property

    ''' <summary>
    ''' USER_AMOUNT
    ''' </summary>
    <OrmRealDBName("User_Amount")>
    Public Overridable Property User_Amount(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' Decimal read, so amounts keep exact decimal digits rather than binary floating-point
            ' rounding.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.USER_AMOUNT)
        End Get
        Set(ByVal value As Decimal)
            ' The value is forwarded unchanged; no scale or rounding is applied before
            ' SetFieldValue.
            SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.USER_AMOUNT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_User_Amount As Decimal Implements I_DOCUMENT_ITEMS.User_Amount
        Get
            Return User_Amount()
        End Get
        Set(value As Decimal)
            User_Amount() = value
        End Set
    End Property

    ''' <summary>
    ''' DESCRIPTION
    ''' </summary>
    <OrmRealDBName("Description")>
    Public Overridable Property Description(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.DESCRIPTION)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.DESCRIPTION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Description As String Implements I_DOCUMENT_ITEMS.Description
        Get
            Return Description()
        End Get
        Set(value As String)
            Description() = value
        End Set
    End Property

    ''' <summary>
    ''' PRICE_ISSUED_STOCK
    ''' </summary>
    <OrmRealDBName("Price_Issued_Stock")>
    Public Overridable Property Price_Issued_Stock(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' Unit-level issued price, read separately from Price_Issued_Stock_Sum; nothing here
            ' recomputes one from the other.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.PRICE_ISSUED_STOCK)
        End Get
        Set(ByVal value As Decimal)
            SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.PRICE_ISSUED_STOCK, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Price_Issued_Stock As Decimal Implements I_DOCUMENT_ITEMS.Price_Issued_Stock
        Get
            Return Price_Issued_Stock()
        End Get
        Set(value As Decimal)
            Price_Issued_Stock() = value
        End Set
    End Property

    ''' <summary>
    ''' DATE_EXPIRATION_FOR_BUYER
    ''' </summary>
    <OrmRealDBName("Date_Expiration_For_Buyer")>
    Public Overridable Property Date_Expiration_For_Buyer(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Date
        Get
            ' Read from its own column; nothing here derives it from Date_Expiration.
            Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_EXPIRATION_FOR_BUYER)
        End Get
        Set(ByVal value As Date)
            SetFieldValue(Of Date)(value, DataTableName, ColumnNames.DATE_EXPIRATION_FOR_BUYER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Date_Expiration_For_Buyer As Date Implements I_DOCUMENT_ITEMS.Date_Expiration_For_Buyer
        Get
            Return Date_Expiration_For_Buyer()
        End Get
        Set(value As Date)
            Date_Expiration_For_Buyer() = value
        End Set
    End Property

    ''' <summary>
    ''' ID_STOCK_ITEMS
    ''' </summary>
    <OrmRealDBName("Id_Stock_Items")>
    Public Overridable Property Id_Stock_Items(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Long
        Get
            ' Another Long identifier column on the same row, distinct from Id_Stocks.
            Return GetFieldValue(Of Long)(DataTableName, ColumnNames.ID_STOCK_ITEMS)
        End Get
        Set(ByVal value As Long)
            SetFieldValue(Of Long)(value, DataTableName, ColumnNames.ID_STOCK_ITEMS, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Id_Stock_Items As Long Implements I_DOCUMENT_ITEMS.Id_Stock_Items
        Get
            Return Id_Stock_Items()
        End Get
        Set(value As Long)
            Id_Stock_Items() = value
        End Set
    End Property

    ''' <summary>
    ''' PRICE_ISSUED_STOCK_SUM
    ''' </summary>
    <OrmRealDBName("Price_Issued_Stock_Sum")>
    Public Overridable Property Price_Issued_Stock_Sum(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' Stored sum, not computed from Price_Issued_Stock and an amount, so updating one
            ' leaves the other as it was.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.PRICE_ISSUED_STOCK_SUM)
        End Get
        Set(ByVal value As Decimal)
            SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.PRICE_ISSUED_STOCK_SUM, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Price_Issued_Stock_Sum As Decimal Implements I_DOCUMENT_ITEMS.Price_Issued_Stock_Sum
        Get
            Return Price_Issued_Stock_Sum()
        End Get
        Set(value As Decimal)
            Price_Issued_Stock_Sum() = value
        End Set
    End Property

    ''' <summary>
    ''' PRICE_MANAGER_SUM
    ''' </summary>
    <OrmRealDBName("Price_Manager_Sum")>
    Public Overridable Property Price_Manager_Sum(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            ' Stored sum for the manager price column; the private paPrice_Manager field below is
            ' a separate value this property neither reads nor updates.
            Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.PRICE_MANAGER_SUM)
        End Get
        Set(ByVal value As Decimal)
            SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.PRICE_MANAGER_SUM, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Price_Manager_Sum As Decimal Implements I_DOCUMENT_ITEMS.Price_Manager_Sum
        Get
            Return Price_Manager_Sum()
        End Get
        Set(value As Decimal)
            Price_Manager_Sum() = value
        End Set
    End Property

    ''' <summary>
    ''' PROPERTY_VALUE_NAME_1
    ''' </summary>
    <OrmRealDBName("Property_Value_Name_1")>
    Public Overridable Property Property_Value_Name_1(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PROPERTY_VALUE_NAME_1)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.PROPERTY_VALUE_NAME_1, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The interface member is named Value_Name_1 while the class property is
    ''' Property_Value_Name_1, so renaming either side needs this Implements clause kept in step.
    ''' </summary>
    Private Property I_DOCUMENT_ITEMS_Value_Name_1 As String Implements I_DOCUMENT_ITEMS.Value_Name_1
        Get
            ' Called with defaults like the other twins; the same mapping pattern repeats for
            ' slots 2 to 6.
            Return Property_Value_Name_1()
        End Get
        Set(value As String)
            Property_Value_Name_1() = value
        End Set
    End Property

    ''' <summary>
    ''' PROPERTY_VALUE_NAME_2
    ''' </summary>
    <OrmRealDBName("Property_Value_Name_2")>
    Public Overridable Property Property_Value_Name_2(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Slots 1 to 6 are separate String columns with no shared indexer; each slot number is
            ' fixed by its ColumnNames constant.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PROPERTY_VALUE_NAME_2)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.PROPERTY_VALUE_NAME_2, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Value_Name_2 As String Implements I_DOCUMENT_ITEMS.Value_Name_2
        Get
            Return Property_Value_Name_2()
        End Get
        Set(value As String)
            Property_Value_Name_2() = value
        End Set
    End Property

    ''' <summary>
    ''' PROPERTY_VALUE_NAME_3
    ''' </summary>
    <OrmRealDBName("Property_Value_Name_3")>
    Public Overridable Property Property_Value_Name_3(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PROPERTY_VALUE_NAME_3)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.PROPERTY_VALUE_NAME_3, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Value_Name_3 As String Implements I_DOCUMENT_ITEMS.Value_Name_3
        Get
            Return Property_Value_Name_3()
        End Get
        Set(value As String)
            Property_Value_Name_3() = value
        End Set
    End Property

    ''' <summary>
    ''' PROPERTY_VALUE_NAME_4
    ''' </summary>
    <OrmRealDBName("Property_Value_Name_4")>
    Public Overridable Property Property_Value_Name_4(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PROPERTY_VALUE_NAME_4)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.PROPERTY_VALUE_NAME_4, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Value_Name_4 As String Implements I_DOCUMENT_ITEMS.Value_Name_4
        Get
            Return Property_Value_Name_4()
        End Get
        Set(value As String)
            Property_Value_Name_4() = value
        End Set
    End Property

    ''' <summary>
    ''' PROPERTY_VALUE_NAME_5
    ''' </summary>
    <OrmRealDBName("Property_Value_Name_5")>
    Public Overridable Property Property_Value_Name_5(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PROPERTY_VALUE_NAME_5)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.PROPERTY_VALUE_NAME_5, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Value_Name_5 As String Implements I_DOCUMENT_ITEMS.Value_Name_5
        Get
            Return Property_Value_Name_5()
        End Get
        Set(value As String)
            Property_Value_Name_5() = value
        End Set
    End Property

    ''' <summary>
    ''' PROPERTY_VALUE_NAME_6
    ''' </summary>
    <OrmRealDBName("Property_Value_Name_6")>
    Public Overridable Property Property_Value_Name_6(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Last of the six slots; adding a seventh needs a column constant, this property, and
            ' a matching interface member with its private twin.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.PROPERTY_VALUE_NAME_6)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.PROPERTY_VALUE_NAME_6, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_DOCUMENT_ITEMS_Value_Name_6 As String Implements I_DOCUMENT_ITEMS.Value_Name_6
        Get
            Return Property_Value_Name_6()
        End Get
        Set(value As String)
            Property_Value_Name_6() = value
        End Set
    End Property

#End Region

    #Region "Properties"
    ''' <summary>
    ''' Plain Decimal fields, defaulting to 0, that live on the instance rather than in the column
    ''' store, so writes to them do not go through SetFieldValue.
    ''' </summary>
    Private paUnit_Price_Base As Decimal
    Private paUnit_Price_Base_Vat As Decimal
    Private paUnit_Discount_Percent As Decimal
    Private paUnit_Discount As Decimal
    Private paUnit_Discount_Vat As Decimal
    Private paUnit_Price As Decimal
    ''' <summary>
    ''' Unit price paired with a VAT counterpart, the same base-and-VAT pairing used for the base
    ''' price and the discount fields.
    ''' </summary>
    Private paUnit_Price_Vat As Decimal
    ''' <summary>
    ''' Line sum and its VAT form, kept independent of the stored Price_Issued_Stock_Sum and
    ''' Price_Manager_Sum columns.
    ''' </summary>
    Private paSum As Decimal
    Private paSum_Vat As Decimal
    Private paPrice_Manager As Decimal
    ''' <summary>
    ''' VAT rate held as a code string, not a numeric rate; it defaults to Nothing until assigned.
    ''' </summary>
    Private paVat_Rate_SysCode As String
    ''' <summary>
    ''' Long field defaulting to 0 until assigned.
    ''' </summary>
    Private paId_Item_Ancestor As Long
    Private paSupplier_Code As String

    ''' <summary>
    ''' Supplier-side text fields, defaulting to Nothing, held alongside the local Stock_Items_Name
    ''' and Stock_Name columns without being synchronised with them.
    ''' </summary>
    Private paSupplier_Stock_Item_Code As String
    Private paPrice_Catalog_Code As String
    Private paSupplier_Stock_Item_Name As String
    Private paSupplier_Measure_Unit As String
    #End Region
End Class
