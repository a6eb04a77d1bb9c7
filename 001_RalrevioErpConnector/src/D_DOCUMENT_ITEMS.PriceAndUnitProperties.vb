' Exposes a document item's price, rounding, unit, reservation, discount and account columns as
' typed properties over row data held by the base ORM class. Each column has a public Overridable
' property that reads through GetFieldValue(Of T) and writes through SetFieldValue(Of T), using
' DataTableName and a ColumnNames constant. Each column also has a private property that
' implements the matching I_DOCUMENT_ITEMS member, carries an OrmRealDBName tag and calls the
' public property with Nothing, True and False. Interface callers therefore reach the same storage
' as class callers but cannot choose those three arguments.
#Region "Imports"


#End Region

Partial Public Class D_DOCUMENT_ITEMS
  Inherits OrmD_ExternaIdentifier
  Implements I_DOCUMENT_ITEMS

#Region "Polozky"

  ''' <summary>
  ''' Every public property in this class follows this template, so a new column means adding a
  ''' ColumnNames constant, a public property like this one and a private interface wrapper like the
  ''' one below it. The generic argument must match the property type, here eDocItemType, because
  ''' GetFieldValue and SetFieldValue are called with it.
  ''' </summary>
  Public Overridable Property Stock_Item_Type(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As eDocItemType

    Get
      ' The getter ignores param, raiseDataChange and isFromUser. A read such as
      ' Stock_Item_Type(someParam, False, True) returns exactly what Stock_Item_Type() returns.
      Return GetFieldValue(Of eDocItemType)(DataTableName, ColumnNames.STOCK_ITEM_TYPE)
    End Get

    Set(ByVal value As eDocItemType)
      ' All three optional arguments are passed unchanged to SetFieldValue, so their effect is
      ' decided there and not in this class.
      SetFieldValue(Of eDocItemType)(value, DataTableName, ColumnNames.STOCK_ITEM_TYPE, param, raiseDataChange, isFromUser)
    End Set

  End Property

  ''' <summary>
  ''' The interface member is called Item_Type, but it is backed by Stock_Item_Type. The
  ''' OrmRealDBName string names that public property rather than the interface member, so renaming
  ''' either side means updating this tag as well.
  ''' </summary>
  <OrmRealDBName("Stock_Item_Type")>
  Private Property I_DOCUMENT_ITEMS_Item_Type() As eDocItemType Implements I_DOCUMENT_ITEMS.Item_Type
    Get
      Return Stock_Item_Type(Nothing, True, False)
    End Get
    Set(ByVal value As eDocItemType)
      ' Writes go through the public Overridable property and not straight to SetFieldValue. Any
      ' derived class that overrides Stock_Item_Type therefore also intercepts writes made through
      ' I_DOCUMENT_ITEMS.
      Stock_Item_Type(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Cena/Jed s DPH LC"

  ''' <summary>
  ''' Stored and returned as Decimal with no rounding in this accessor. For example,
  ''' Unit_Price_Lc(Nothing, False) = 12.345D hands 12.345 to SetFieldValue with raiseDataChange
  ''' False and isFromUser False. The getter then returns whatever the row holds.
  ''' </summary>
  Public Overridable Property Unit_Price_Lc(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As Decimal

    Get
      Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.UNIT_PRICE_LC)
    End Get

    Set(ByVal value As Decimal)
      SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.UNIT_PRICE_LC, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Unit_Price_Lc")>
  Private Property I_DOCUMENT_ITEMS_Unit_Price_Lc As Decimal Implements I_DOCUMENT_ITEMS.Unit_Price_Lc
    Get
      ' The fixed arguments mean interface reads use the defaults, and interface writes always
      ' pass raiseDataChange True and isFromUser False.
      Return Unit_Price_Lc(Nothing, True, False)
    End Get
    Set(ByVal value As Decimal)
      Unit_Price_Lc(Nothing, True, False) = value
    End Set
  End Property


#End Region

#Region "Flags pre locknutie cien dokladovej polozky"

  ''' <summary>
  ''' Held as a plain Integer. This accessor does no bit handling or range checks, so any
  ''' combination of flags is composed by the caller and written as a single number.
  ''' </summary>
  Public Overridable Property Price_Locking_Flags(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
    Optional ByVal isFromUser As Boolean = False) As Integer

    Get
      Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.PRICE_LOCKING_FLAGS)
    End Get

    Set(ByVal value As Integer)
      SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.PRICE_LOCKING_FLAGS, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Price_Locking_Flags")>
  Private Property I_DOCUMENT_ITEMS_Price_Locking_Flags As Integer Implements I_DOCUMENT_ITEMS.Price_Locking_Flags
    Get
      Return Price_Locking_Flags(Nothing, True, False)
    End Get
    Set(ByVal value As Integer)
      Price_Locking_Flags(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Zaokruhovanie jednotkovej ceny"

  ''' <summary>
  ''' Unit price rounding is described by two separate columns, this type and
  ''' Unit_Price_Rounding_Number below. Setting one leaves the other untouched, so callers changing
  ''' the rounding rule normally set both.
  ''' </summary>
  Public Overridable Property Unit_Price_Rounding_Type(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As eRound_Type

    Get
      Return GetFieldValue(Of eRound_Type)(DataTableName, ColumnNames.UNIT_PRICE_ROUNDING_TYPE)
    End Get

    Set(ByVal value As eRound_Type)
      SetFieldValue(Of eRound_Type)(value, DataTableName, ColumnNames.UNIT_PRICE_ROUNDING_TYPE, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Unit_Price_Rounding_Type")>
  Private Property I_DOCUMENT_ITEMS_Unit_Price_Rounding_Type() As eRound_Type Implements I_DOCUMENT_ITEMS.Unit_Price_Rounding_Type
    Get
      Return Unit_Price_Rounding_Type(Nothing, True, False)
    End Get
    Set(ByVal value As eRound_Type)
      Unit_Price_Rounding_Type(Nothing, True, False) = value
    End Set
  End Property

  ''' <summary>
  ''' Typed as eRound_Number, so the value is converted through that enum by the generic field
  ''' accessors rather than stored as a raw number by this code.
  ''' </summary>
  Public Overridable Property Unit_Price_Rounding_Number(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As eRound_Number

    Get
      Return GetFieldValue(Of eRound_Number)(DataTableName, ColumnNames.UNIT_PRICE_ROUNDING_NUMBER)
    End Get

    Set(ByVal value As eRound_Number)
      SetFieldValue(Of eRound_Number)(value, DataTableName, ColumnNames.UNIT_PRICE_ROUNDING_NUMBER, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Unit_Price_Rounding_Number")>
  Private Property I_DOCUMENT_ITEMS_Unit_Price_Rounding_Number() As eRound_Number Implements I_DOCUMENT_ITEMS.Unit_Price_Rounding_Number
    Get
      Return Unit_Price_Rounding_Number(Nothing, True, False)
    End Get
    Set(ByVal value As eRound_Number)
      Unit_Price_Rounding_Number(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Summary rounding type"

  ''' <summary>
  ''' This pair for sums uses its own columns, SUM_ROUNDING_TYPE and SUM_ROUNDING_NUMBER,
  ''' independent of the unit-price rounding pair above. Changing the unit-price rounding does not
  ''' alter these values.
  ''' </summary>
  Public Overridable Property Sum_Rounding_Type(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As eRound_Type

    Get
      Return GetFieldValue(Of eRound_Type)(DataTableName, ColumnNames.SUM_ROUNDING_TYPE)
    End Get

    Set(ByVal value As eRound_Type)
      SetFieldValue(Of eRound_Type)(value, DataTableName, ColumnNames.SUM_ROUNDING_TYPE, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Sum_Rounding_Type")>
  Private Property I_DOCUMENT_ITEMS_Sum_Rounding_Type() As eRound_Type Implements I_DOCUMENT_ITEMS.Sum_Rounding_Type
    Get
      Return Sum_Rounding_Type(Nothing, True, False)
    End Get
    Set(ByVal value As eRound_Type)
      Sum_Rounding_Type(Nothing, True, False) = value
    End Set
  End Property

  ''' <summary>
  ''' Second half of the sum rounding pair. It reads and writes only SUM_ROUNDING_NUMBER.
  ''' </summary>
  Public Overridable Property Sum_Rounding_Number(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As eRound_Number

    Get
      Return GetFieldValue(Of eRound_Number)(DataTableName, ColumnNames.SUM_ROUNDING_NUMBER)
    End Get

    Set(ByVal value As eRound_Number)
      SetFieldValue(Of eRound_Number)(value, DataTableName, ColumnNames.SUM_ROUNDING_NUMBER, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Sum_Rounding_Number")>
  Private Property I_DOCUMENT_ITEMS_Sum_Rounding_Number() As eRound_Number Implements I_DOCUMENT_ITEMS.Sum_Rounding_Number
    Get
      Return Sum_Rounding_Number(Nothing, True, False)
    End Get
    Set(ByVal value As eRound_Number)
      Sum_Rounding_Number(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Jedn.mn›stvo"

  ''' <summary>
  ''' Decimal quantity column. The accessor applies no sign or zero checks, so negative or zero
  ''' amounts pass straight to SetFieldValue.
  ''' </summary>
  Public Overridable Property Amount_Unit(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As Decimal

    Get
      Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.AMOUNT_UNIT)
    End Get

    Set(ByVal value As Decimal)
      SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.AMOUNT_UNIT, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Amount_Unit")>
  Private Property I_DOCUMENT_ITEMS_Amount_Unit As Decimal Implements I_DOCUMENT_ITEMS.Amount_Unit
    Get
      Return Amount_Unit(Nothing, True, False)
    End Get
    Set(ByVal value As Decimal)
      Amount_Unit(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Unit_Price_Vat_Lc"

  ''' <summary>
  ''' The four unit price columns Unit_Price_Lc, Unit_Price_Vat_Lc, Unit_Price_Base_Lc and
  ''' Unit_Price_Base_Vat_Lc are read and written independently. Setting any one of them through
  ''' these accessors does not recompute the other three.
  ''' </summary>
  Public Overridable Property Unit_Price_Vat_Lc(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As Decimal

    Get
      Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.UNIT_PRICE_VAT_LC)
    End Get

    Set(ByVal value As Decimal)
      SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.UNIT_PRICE_VAT_LC, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Unit_Price_Vat_Lc")>
  Private Property I_DOCUMENT_ITEMS_Unit_Price_Vat_Lc As Decimal Implements I_DOCUMENT_ITEMS.Unit_Price_Vat_Lc
    Get
      Return Unit_Price_Vat_Lc(Nothing, True, False)
    End Get
    Set(ByVal value As Decimal)
      Unit_Price_Vat_Lc(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Unit_Price_Base_Lc"

  ''' <summary>
  ''' Same template as the other Decimal prices; only the ColumnNames constant differs.
  ''' </summary>
  Public Overridable Property Unit_Price_Base_Lc(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As Decimal

    Get
      Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.UNIT_PRICE_BASE_LC)
    End Get

    Set(ByVal value As Decimal)
      SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.UNIT_PRICE_BASE_LC, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Unit_Price_Base_Lc")>
  Private Property I_DOCUMENT_ITEMS_Unit_Price_Base_Lc As Decimal Implements I_DOCUMENT_ITEMS.Unit_Price_Base_Lc
    Get
      Return Unit_Price_Base_Lc(Nothing, True, False)
    End Get
    Set(ByVal value As Decimal)
      Unit_Price_Base_Lc(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Unit_Price_Base_Vat_Lc"

  ''' <summary>
  ''' Last of the four independent unit price columns. Its setter writes only
  ''' UNIT_PRICE_BASE_VAT_LC.
  ''' </summary>
  Public Overridable Property Unit_Price_Base_Vat_Lc(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As Decimal

    Get
      Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.UNIT_PRICE_BASE_VAT_LC)
    End Get

    Set(ByVal value As Decimal)
      SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.UNIT_PRICE_BASE_VAT_LC, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Unit_Price_Base_Vat_Lc")>
  Private Property I_DOCUMENT_ITEMS_Unit_Price_Base_Vat_Lc As Decimal Implements I_DOCUMENT_ITEMS.Unit_Price_Base_Vat_Lc
    Get
      Return Unit_Price_Base_Vat_Lc(Nothing, True, False)
    End Get
    Set(ByVal value As Decimal)
      Unit_Price_Base_Vat_Lc(Nothing, True, False) = value
    End Set
  End Property

#End Region


#Region "MESSure Unit"

  ''' <summary>
  ''' String column. The getter returns whatever GetFieldValue(Of String) yields for an empty field,
  ''' and this property does not turn that into Nothing or an empty string.
  ''' </summary>
  Public Overridable Property Measure_Unit_Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As String

    Get
      Return GetFieldValue(Of String)(DataTableName, ColumnNames.MEASURE_UNIT_NAME)
    End Get

    Set(ByVal value As String)
      SetFieldValue(Of String)(value, DataTableName, ColumnNames.MEASURE_UNIT_NAME, param, raiseDataChange, isFromUser)
    End Set

  End Property

  ''' <summary>
  ''' The interface member is Measure_Unit, and the private wrapper's name ends in _Code, yet both
  ''' go to the MEASURE_UNIT_NAME column through Measure_Unit_Name. Treat all three names as the
  ''' same stored value.
  ''' </summary>
  <OrmRealDBName("Measure_Unit_Name")>
  Private Property I_DOCUMENT_ITEMS_Measure_Unit_Code As String Implements I_DOCUMENT_ITEMS.Measure_Unit
    Get
      Return Measure_Unit_Name(Nothing, True, False)
    End Get
    Set(ByVal value As String)
      Measure_Unit_Name(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Stock_Items_Mu_Coefficient"

  ''' <summary>
  ''' Decimal coefficient stored as given. No division or conversion happens here, so a zero value
  ''' is not guarded against by this accessor.
  ''' </summary>
  Public Overridable Property Stock_Items_Mu_Coefficient(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As Decimal

    Get
      Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.STOCK_ITEMS_MU_COEFFICIENT)
    End Get

    Set(ByVal value As Decimal)
      SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.STOCK_ITEMS_MU_COEFFICIENT, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Stock_Items_Mu_Coefficient")>
  Private Property I_DOCUMENT_ITEMS_Stock_Items_Mu_Coefficient As Decimal Implements I_DOCUMENT_ITEMS.Stock_Items_Mu_Coefficient
    Get
      Return Stock_Items_Mu_Coefficient(Nothing, True, False)
    End Get
    Set(ByVal value As Decimal)
      Stock_Items_Mu_Coefficient(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Id_Linked_Item"

  ''' <summary>
  ''' Int64 reference to another item. The accessor only stores the number and does not check that
  ''' the referenced item exists.
  ''' </summary>
  Public Overridable Property Id_Linked_Item(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As Int64

    Get
      Return GetFieldValue(Of Int64)(DataTableName, ColumnNames.ID_LINKED_ITEM)
    End Get

    Set(ByVal value As Int64)
      SetFieldValue(Of Int64)(value, DataTableName, ColumnNames.ID_LINKED_ITEM, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Id_Linked_Item")>
  Private Property I_DOCUMENT_ITEMS_Id_Linked_Item As Int64 Implements I_DOCUMENT_ITEMS.Id_Linked_Item
    Get
      Return Id_Linked_Item(Nothing, True, False)
    End Get
    Set(ByVal value As Int64)
      Id_Linked_Item(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Cover_Is_Compulsory"

  ''' <summary>
  ''' Despite the yes/no style of the name, the column is read and written as an Integer. Interface
  ''' callers get the same Integer and not a Boolean.
  ''' </summary>
  Public Overridable Property Cover_Is_Compulsory(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As Integer

    Get
      Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.COVER_IS_COMPULSORY)
    End Get

    Set(ByVal value As Integer)
      SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.COVER_IS_COMPULSORY, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Cover_Is_Compulsory")>
  Private Property I_DOCUMENT_ITEMS_Cover_Is_Compulsory As Integer Implements I_DOCUMENT_ITEMS.Cover_Is_Compulsory
    Get
      Return Cover_Is_Compulsory(Nothing, True, False)
    End Get
    Set(ByVal value As Integer)
      Cover_Is_Compulsory(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Doc_Discount_Lc"

  ''' <summary>
  ''' Doc_Discount_Lc and Doc_Discount_Vat_Lc below are separate Decimal columns, and neither setter
  ''' derives the other.
  ''' </summary>
  Public Overridable Property Doc_Discount_Lc(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As Decimal

    Get
      Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.DOC_DISCOUNT_LC)
    End Get

    Set(ByVal value As Decimal)
      SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.DOC_DISCOUNT_LC, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Doc_Discount_Lc")>
  Private Property I_DOCUMENT_ITEMS_Doc_Discount_Lc As Decimal Implements I_DOCUMENT_ITEMS.Doc_Discount_Lc
    Get
      Return Doc_Discount_Lc(Nothing, True, False)
    End Get
    Set(ByVal value As Decimal)
      Doc_Discount_Lc(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Date_Reservation"

  ''' <summary>
  ''' Read through GetFieldValue(Of Date). Date is a value type, so callers get a Date value and
  ''' never Nothing from this getter.
  ''' </summary>
  Public Overridable Property Date_Reservation(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As Date

    Get
      Return GetFieldValue(Of Date)(DataTableName, ColumnNames.DATE_RESERVATION)
    End Get

    Set(ByVal value As Date)
      SetFieldValue(Of Date)(value, DataTableName, ColumnNames.DATE_RESERVATION, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Date_Reservation")>
  Private Property I_DOCUMENT_ITEMS_Date_Reservation As Date Implements I_DOCUMENT_ITEMS.Date_Reservation
    Get
      Return Date_Reservation(Nothing, True, False)
    End Get
    Set(ByVal value As Date)
      Date_Reservation(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Reservated_Amount"

  ''' <summary>
  ''' Decimal quantity kept apart from Amount_Unit and from Date_Reservation. Writing it here does
  ''' not touch either of those columns.
  ''' </summary>
  Public Overridable Property Reservated_Amount(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As Decimal

    Get
      Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.RESERVATED_AMOUNT)
    End Get

    Set(ByVal value As Decimal)
      SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.RESERVATED_AMOUNT, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Reservated_Amount")>
  Private Property I_DOCUMENT_ITEMS_Reservated_Amount As Decimal Implements I_DOCUMENT_ITEMS.Reservated_Amount
    Get
      Return Reservated_Amount(Nothing, True, False)
    End Get
    Set(ByVal value As Decimal)
      Reservated_Amount(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Doc_Discount_Vat_Lc"

  ''' <summary>
  ''' Pairs with Doc_Discount_Lc above. It writes only DOC_DISCOUNT_VAT_LC.
  ''' </summary>
  Public Overridable Property Doc_Discount_Vat_Lc(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As Decimal

    Get
      Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.DOC_DISCOUNT_VAT_LC)
    End Get

    Set(ByVal value As Decimal)
      SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.DOC_DISCOUNT_VAT_LC, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Doc_Discount_Vat_Lc")>
  Private Property I_DOCUMENT_ITEMS_Doc_Discount_Vat_Lc As Decimal Implements I_DOCUMENT_ITEMS.Doc_Discount_Vat_Lc
    Get
      Return Doc_Discount_Vat_Lc(Nothing, True, False)
    End Get
    Set(ByVal value As Decimal)
      Doc_Discount_Vat_Lc(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Stock_Item_Code"

  ''' <summary>
  ''' String code column. There is no trimming, length check or case change before the value reaches
  ''' SetFieldValue.
  ''' </summary>
  Public Overridable Property Stock_Item_Code(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
   Optional ByVal isFromUser As Boolean = False) As String

    Get
      Return GetFieldValue(Of String)(DataTableName, ColumnNames.STOCK_ITEM_CODE)
    End Get

    Set(ByVal value As String)
      SetFieldValue(Of String)(value, DataTableName, ColumnNames.STOCK_ITEM_CODE, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Stock_Item_Code")>
  Private Property I_DOCUMENT_ITEMS_Stock_Item_Code As String Implements I_DOCUMENT_ITEMS.Stock_Item_Code
    Get
      Return Stock_Item_Code(Nothing, True, False)
    End Get
    Set(ByVal value As String)
      Stock_Item_Code(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Account_Md_Syn"

  ''' <summary>
  ''' Account_Md_Syn and Account_Md_Anl below are two separate String columns. Each setter writes
  ''' only its own column, so callers that change one account part set the other themselves if
  ''' needed.
  ''' </summary>
  Public Overridable Property Account_Md_Syn(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
 Optional ByVal isFromUser As Boolean = False) As String

    Get
      Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_MD_SYN)
    End Get

    Set(ByVal value As String)
      SetFieldValue(Of String)(value, DataTableName, ColumnNames.ACCOUNT_MD_SYN, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Account_Md_Syn")>
  Private Property I_DOCUMENT_ITEMS_Account_Md_Syn As String Implements I_DOCUMENT_ITEMS.Account_Md_Syn
    Get
      Return Account_Md_Syn(Nothing, True, False)
    End Get
    Set(ByVal value As String)
      Account_Md_Syn(Nothing, True, False) = value
    End Set
  End Property

#End Region

#Region "Account_Md_Anl"

  ''' <summary>
  ''' Second account string, following the same unchanged pass-through to SetFieldValue as the other
  ''' String properties.
  ''' </summary>
  Public Overridable Property Account_Md_Anl(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True,
  Optional ByVal isFromUser As Boolean = False) As String

    Get
      Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_MD_ANL)
    End Get

    Set(ByVal value As String)
      SetFieldValue(Of String)(value, DataTableName, ColumnNames.ACCOUNT_MD_ANL, param, raiseDataChange, isFromUser)
    End Set

  End Property

  <OrmRealDBName("Account_Md_Anl")>
  Private Property I_DOCUMENT_ITEMS_Account_Md_Anl As String Implements I_DOCUMENT_ITEMS.Account_Md_Anl
    Get
      ' Like every wrapper in this class, the getter calls the public property with fixed
      ' arguments. Overriding Account_Md_Anl in a subclass therefore changes what the interface
      ' returns too.
      Return Account_Md_Anl(Nothing, True, False)
    End Get
    Set(ByVal value As String)
      Account_Md_Anl(Nothing, True, False) = value
    End Set
  End Property

#End Region


End Class
