' Maps one document-item record onto named columns and typed properties through the ORM base class
' OrmD_ExternaIdentifier. The nested ColumnNames class turns each column of the DOCUMENT_ITEMS
' table into a string, either bare or prefixed with the table name, for use wherever a column must
' be named. Parameterized overridable properties read and write the record through GetFieldValue
' and SetFieldValue, keyed by DataTableName and a bare column name. Private twins marked with
' OrmRealDBName fulfil I_DOCUMENT_ITEMS by forwarding to them with fixed arguments. A further
' group of interface properties keeps each value in a backing field and also pushes every
' assignment into the record by a literal name through IOrmD.
Imports Ralrevio.Erp.Orm

Partial Public Class D_DOCUMENT_ITEMS
  Inherits OrmD_ExternaIdentifier
  Implements I_DOCUMENT_ITEMS

#Region "Declare Variables"
#End Region


  Partial Public NotInheritable Class ColumnNames
    ''' <summary>
    ''' Prefix joined to a column name when useTable is True. Changing it changes every qualified
    ''' name this class returns, but none of the bare names.
    ''' </summary>
    Private Const paTabeName As String = "DOCUMENT_ITEMS"

    ''' <summary>
    ''' Each ColumnNames property has the same shape. With useTable False, the default, it returns
    ''' the bare column name; with True it returns the name qualified by the table. For example,
    ''' ID() gives "ID" and ID(True) gives "DOCUMENT_ITEMS.ID". Bare names fit where the table is
    ''' already known, as in the record accessors below; qualified ones keep a column unambiguous
    ''' when several tables appear together.
    ''' </summary>
    Public Shared ReadOnly Property ID(Optional useTable As Boolean = False) As String

      Get
        ' The early return handles the default case, so the concatenation below runs only when a
        ' qualified name is asked for.
        If Not useTable Then
          Return "ID"
        End If
        ' The qualified form is built by plain concatenation with a dot, with no quoting or
        ' bracketing of either the table or the column part.
        Return paTabeName & "." & "ID"
      End Get
    End Property

    Public Shared ReadOnly Property MARK(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "MARK"
        End If
        Return paTabeName & "." & "MARK"
      End Get
    End Property
    ''' <summary>
    ''' Square brackets here only escape the identifier in Visual Basic. The strings returned carry
    ''' no brackets.
    ''' </summary>
    Public Shared ReadOnly Property [ID_DOCUMENTS](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_DOCUMENTS"
        End If
        Return paTabeName & "." & "ID_DOCUMENTS"
      End Get
    End Property
    Public Shared ReadOnly Property [STOCK_ITEMS_NAME](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "STOCK_ITEMS_NAME"
        End If
        Return paTabeName & "." & "STOCK_ITEMS_NAME"
      End Get
    End Property
    Public Shared ReadOnly Property [ID_STOCKS](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_STOCKS"
        End If
        Return paTabeName & "." & "ID_STOCKS"
      End Get
    End Property
    Public Shared ReadOnly Property [ID_STOCK_ITEMS_MU](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_STOCK_ITEMS_MU"
        End If
        Return paTabeName & "." & "ID_STOCK_ITEMS_MU"
      End Get
    End Property
    Public Shared ReadOnly Property [UNIT_PRICE](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_PRICE"
        End If
        Return paTabeName & "." & "UNIT_PRICE"
      End Get
    End Property
    Public Shared ReadOnly Property [AMOUNT](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "AMOUNT"
        End If
        Return paTabeName & "." & "AMOUNT"
      End Get
    End Property
    ''' <summary>
    ''' SUM is returned as its literal text in both forms. For example, SUM(True) gives
    ''' "DOCUMENT_ITEMS.SUM", and SUM() gives "SUM".
    ''' </summary>
    Public Shared ReadOnly Property [SUM](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "SUM"
        End If
        Return paTabeName & "." & "SUM"
      End Get
    End Property
    Public Shared ReadOnly Property [STOCK_NAME](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "STOCK_NAME"
        End If
        Return paTabeName & "." & "STOCK_NAME"
      End Get
    End Property
    Public Shared ReadOnly Property [IS_CONCEPT](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "IS_CONCEPT"
        End If
        Return paTabeName & "." & "IS_CONCEPT"
      End Get
    End Property
    Public Shared ReadOnly Property [EAN](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "EAN"
        End If
        Return paTabeName & "." & "EAN"
      End Get
    End Property
    Public Shared ReadOnly Property [PLU](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PLU"
        End If
        Return paTabeName & "." & "PLU"
      End Get
    End Property
    Public Shared ReadOnly Property [ORDINAL](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ORDINAL"
        End If
        Return paTabeName & "." & "ORDINAL"
      End Get
    End Property
    Public Shared ReadOnly Property [IS_COMPOSITE](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "IS_COMPOSITE"
        End If
        Return paTabeName & "." & "IS_COMPOSITE"
      End Get
    End Property
    Public Shared ReadOnly Property [ID_COMPOSITE_PARENT](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_COMPOSITE_PARENT"
        End If
        Return paTabeName & "." & "ID_COMPOSITE_PARENT"
      End Get
    End Property
    ''' <summary>
    ''' ID_VALUE_1 through ID_VALUE_6 follow the same pattern. They differ only by the trailing
    ''' digit, in both the bare and the qualified name.
    ''' </summary>
    Public Shared ReadOnly Property [ID_VALUE_1](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_VALUE_1"
        End If
        Return paTabeName & "." & "ID_VALUE_1"
      End Get
    End Property
    Public Shared ReadOnly Property [ID_VALUE_2](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_VALUE_2"
        End If
        Return paTabeName & "." & "ID_VALUE_2"
      End Get
    End Property
    Public Shared ReadOnly Property [ID_VALUE_3](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_VALUE_3"
        End If
        Return paTabeName & "." & "ID_VALUE_3"
      End Get
    End Property
    Public Shared ReadOnly Property [ID_VALUE_4](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_VALUE_4"
        End If
        Return paTabeName & "." & "ID_VALUE_4"
      End Get
    End Property
    Public Shared ReadOnly Property [ID_VALUE_5](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_VALUE_5"
        End If
        Return paTabeName & "." & "ID_VALUE_5"
      End Get
    End Property
    Public Shared ReadOnly Property [ID_VALUE_6](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_VALUE_6"
        End If
        Return paTabeName & "." & "ID_VALUE_6"
      End Get
    End Property
    ''' <summary>
    ''' The three DATE_ columns are named here like any other; the names carry no type, so date
    ''' handling rests with whoever reads the column.
    ''' </summary>
    Public Shared ReadOnly Property [DATE_DOCUMENT](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "DATE_DOCUMENT"
        End If
        Return paTabeName & "." & "DATE_DOCUMENT"
      End Get
    End Property
    Public Shared ReadOnly Property [DATE_MANUFACTURE](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "DATE_MANUFACTURE"
        End If
        Return paTabeName & "." & "DATE_MANUFACTURE"
      End Get
    End Property
    Public Shared ReadOnly Property [DATE_EXPIRATION](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "DATE_EXPIRATION"
        End If
        Return paTabeName & "." & "DATE_EXPIRATION"
      End Get
    End Property
    Public Shared ReadOnly Property [SERIAL_NUMBER](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "SERIAL_NUMBER"
        End If
        Return paTabeName & "." & "SERIAL_NUMBER"
      End Get
    End Property
    Public Shared ReadOnly Property [PROPERTIES_TEXT](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PROPERTIES_TEXT"
        End If
        Return paTabeName & "." & "PROPERTIES_TEXT"
      End Get
    End Property
    Public Shared ReadOnly Property [BATCH_CODE](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "BATCH_CODE"
        End If
        Return paTabeName & "." & "BATCH_CODE"
      End Get
    End Property
    Public Shared ReadOnly Property [USER_AMOUNT](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "USER_AMOUNT"
        End If
        Return paTabeName & "." & "USER_AMOUNT"
      End Get
    End Property
    Public Shared ReadOnly Property [STOCK_VALUATION_TYPE](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "STOCK_VALUATION_TYPE"
        End If
        Return paTabeName & "." & "STOCK_VALUATION_TYPE"
      End Get
    End Property
    ''' <summary>
    ''' DESCRIPTION_RTF and DESCRIPTION are separate columns with separate names. Nothing here keeps
    ''' one in step with the other.
    ''' </summary>
    Public Shared ReadOnly Property [DESCRIPTION_RTF](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "DESCRIPTION_RTF"
        End If
        Return paTabeName & "." & "DESCRIPTION_RTF"
      End Get
    End Property
    Public Shared ReadOnly Property [DESCRIPTION](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "DESCRIPTION"
        End If
        Return paTabeName & "." & "DESCRIPTION"
      End Get
    End Property
    Public Shared ReadOnly Property [TITLE_ITEM](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "TITLE_ITEM"
        End If
        Return paTabeName & "." & "TITLE_ITEM"
      End Get
    End Property
    Public Shared ReadOnly Property [ID_MEASUREUNIT](Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_MEASUREUNIT"
        End If
        Return paTabeName & "." & "ID_MEASUREUNIT"
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Reads and writes the column through the base class by table name and column name.
  ''' ColumnNames.PV_ACCEPT(False) supplies the bare name because DataTableName is passed on its
  ''' own. The optional param, raiseDataChange and isFromUser arguments matter only in the setter,
  ''' which hands them unchanged to SetFieldValue; the getter ignores them. Because the property is
  ''' Overridable, a subclass can intercept both directions.
  ''' </summary>
  Public Overridable Property Pv_Accept(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Integer
    Get
      ' The value comes back typed by GetFieldValue(Of Integer). How an absent or null column
      ' turns into an Integer is decided there, not here.
      Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.PV_ACCEPT(False))
    End Get
    Set(value As Integer)
      ' A caller can write Pv_Accept(Nothing, False) = 1 to pass raiseDataChange False through to
      ' SetFieldValue, which the interface path below cannot do.
      SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.PV_ACCEPT(False), param, raiseDataChange, isFromUser)
    End Set
  End Property

  ''' <summary>
  ''' The attribute carries the stored name "Pv_Accept" for this private member, whose own name has
  ''' the I_DOCUMENT_ITEMS_ prefix.
  ''' </summary>
  <OrmRealDBName("Pv_Accept")>
  Private Property I_DOCUMENT_ITEMS_Pv_Accept As Integer Implements I_DOCUMENT_ITEMS.Pv_Accept
    Get
      ' Interface callers cannot supply the optional arguments, so both accessors forward with
      ' Nothing, True, False. On this path raiseDataChange is therefore always True and isFromUser
      ' always False.
      Return Pv_Accept(Nothing, True, False)
    End Get
    Set(value As Integer)
      Pv_Accept(Nothing, True, False) = value
    End Set
  End Property

  ''' <summary>
  ''' Boolean variant of the same pattern, read with GetFieldValue(Of Boolean) through the
  ''' IS_SUB_ITEM column name.
  ''' </summary>
  Public Overridable Property Is_Sub_Item(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Boolean
    Get
      Return GetFieldValue(Of Boolean)(DataTableName, ColumnNames.IS_SUB_ITEM(False))
    End Get
    Set(value As Boolean)
      SetFieldValue(Of Boolean)(value, DataTableName, ColumnNames.IS_SUB_ITEM(False), param, raiseDataChange, isFromUser)
    End Set
  End Property

  <OrmRealDBName("Is_Sub_Item")>
  Private Property I_DOCUMENT_ITEMS_Is_Sub_Item As Boolean Implements I_DOCUMENT_ITEMS.Is_Sub_Item
    Get
      Return Is_Sub_Item(Nothing, True, False)
    End Get
    Set(value As Boolean)
      Is_Sub_Item(Nothing, True, False) = value
    End Set
  End Property

  ''' <summary>
  ''' String-typed accessors pass value straight to SetFieldValue, so a Nothing assignment reaches
  ''' the base class unchanged.
  ''' </summary>
  Public Overridable Property Item_Name(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
    Get
      Return GetFieldValue(Of String)(DataTableName, ColumnNames.ITEM_NAME(False))
    End Get
    Set(value As String)
      SetFieldValue(Of String)(value, DataTableName, ColumnNames.ITEM_NAME(False), param, raiseDataChange, isFromUser)
    End Set
  End Property

  <OrmRealDBName("Item_Name")>
  Private Property I_DOCUMENT_ITEMS_Item_Name As String Implements I_DOCUMENT_ITEMS.Item_Name
    Get
      Return Item_Name(Nothing, True, False)
    End Get
    Set(value As String)
      Item_Name(Nothing, True, False) = value
    End Set
  End Property

  Public Overridable Property Default_Measure_Ean_Code(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
    Get
      Return GetFieldValue(Of String)(DataTableName, ColumnNames.DEFAULT_MEASURE_EAN_CODE(False))
    End Get
    Set(value As String)
      SetFieldValue(Of String)(value, DataTableName, ColumnNames.DEFAULT_MEASURE_EAN_CODE(False), param, raiseDataChange, isFromUser)
    End Set
  End Property

  <OrmRealDBName("Default_Measure_Ean_Code")>
  Private Property I_DOCUMENT_ITEMS_Default_Measure_Ean_Code As String Implements I_DOCUMENT_ITEMS.Default_Measure_Ean_Code
    Get
      Return Default_Measure_Ean_Code(Nothing, True, False)
    End Get
    Set(value As String)
      Default_Measure_Ean_Code(Nothing, True, False) = value
    End Set
  End Property

  ''' <summary>
  ''' Decimal variant, with the column name resolved by ColumnNames.REAL_ACCOUNTING_BALANCE(False).
  ''' </summary>
  Public Overridable Property Real_Accounting_Balance(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
    Get
      Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.REAL_ACCOUNTING_BALANCE(False))
    End Get
    Set(value As Decimal)
      SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.REAL_ACCOUNTING_BALANCE(False), param, raiseDataChange, isFromUser)
    End Set
  End Property

  <OrmRealDBName("Real_Accounting_Balance")>
  Private Property I_DOCUMENT_ITEMS_Real_Accounting_Balance As Decimal Implements I_DOCUMENT_ITEMS.Real_Accounting_Balance
    Get
      Return Real_Accounting_Balance(Nothing, True, False)
    End Get
    Set(value As Decimal)
      Real_Accounting_Balance(Nothing, True, False) = value
    End Set
  End Property

  ''' <summary>
  ''' Long variant of the pattern, read and written through the ID_SOURCE_DOCUMENT column name.
  ''' </summary>
  Public Overridable Property Id_Source_Document(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Long
    Get
      Return GetFieldValue(Of Long)(DataTableName, ColumnNames.ID_SOURCE_DOCUMENT(False))
    End Get
    Set(value As Long)
      SetFieldValue(Of Long)(value, DataTableName, ColumnNames.ID_SOURCE_DOCUMENT(False), param, raiseDataChange, isFromUser)
    End Set
  End Property

  <OrmRealDBName("Id_Source_Document")>
  Private Property I_DOCUMENT_ITEMS_Id_Source_Document As Long Implements I_DOCUMENT_ITEMS.Id_Source_Document
    Get
      Return Id_Source_Document(Nothing, True, False)
    End Get
    Set(value As Long)
      Id_Source_Document(Nothing, True, False) = value
    End Set
  End Property

  ''' <summary>
  ''' The class exposes these six as Property_Value_Transfer_Name_1 to _6, while the interface names
  ''' them Value_Transfer_Name_1 to _6. The private implementations that follow each one bridge the
  ''' two names.
  ''' </summary>
  Public Overridable Property Property_Value_Transfer_Name_1(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
    Get
      Return GetFieldValue(Of String)(DataTableName, ColumnNames.PROPERTY_VALUE_TRANSFER_NAME_1(False))
    End Get
    Set(value As String)
      SetFieldValue(Of String)(value, DataTableName, ColumnNames.PROPERTY_VALUE_TRANSFER_NAME_1(False), param, raiseDataChange, isFromUser)
    End Set
  End Property

  ''' <summary>
  ''' The attribute gives the class-side name Property_Value_Transfer_Name_1, not the interface
  ''' member name Value_Transfer_Name_1.
  ''' </summary>
  <OrmRealDBName("Property_Value_Transfer_Name_1")>
  Private Property I_DOCUMENT_ITEMS_Value_Transfer_Name_1 As String Implements I_DOCUMENT_ITEMS.Value_Transfer_Name_1
    Get
      ' Forwarding goes to the class property, so an override of Property_Value_Transfer_Name_1
      ' also takes effect for interface callers.
      Return Property_Value_Transfer_Name_1(Nothing, True, False)
    End Get
    Set(value As String)
      Property_Value_Transfer_Name_1(Nothing, True, False) = value
    End Set
  End Property

  Public Overridable Property Property_Value_Transfer_Name_2(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
    Get
      Return GetFieldValue(Of String)(DataTableName, ColumnNames.PROPERTY_VALUE_TRANSFER_NAME_2(False))
    End Get
    Set(value As String)
      SetFieldValue(Of String)(value, DataTableName, ColumnNames.PROPERTY_VALUE_TRANSFER_NAME_2(False), param, raiseDataChange, isFromUser)
    End Set
  End Property

  <OrmRealDBName("Property_Value_Transfer_Name_2")>
  Private Property I_DOCUMENT_ITEMS_Value_Transfer_Name_2 As String Implements I_DOCUMENT_ITEMS.Value_Transfer_Name_2
    Get
      Return Property_Value_Transfer_Name_2(Nothing, True, False)
    End Get
    Set(value As String)
      Property_Value_Transfer_Name_2(Nothing, True, False) = value
    End Set
  End Property

  Public Overridable Property Property_Value_Transfer_Name_3(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
    Get
      Return GetFieldValue(Of String)(DataTableName, ColumnNames.PROPERTY_VALUE_TRANSFER_NAME_3(False))
    End Get
    Set(value As String)
      SetFieldValue(Of String)(value, DataTableName, ColumnNames.PROPERTY_VALUE_TRANSFER_NAME_3(False), param, raiseDataChange, isFromUser)
    End Set
  End Property

  <OrmRealDBName("Property_Value_Transfer_Name_3")>
  Private Property I_DOCUMENT_ITEMS_Value_Transfer_Name_3 As String Implements I_DOCUMENT_ITEMS.Value_Transfer_Name_3
    Get
      Return Property_Value_Transfer_Name_3(Nothing, True, False)
    End Get
    Set(value As String)
      Property_Value_Transfer_Name_3(Nothing, True, False) = value
    End Set
  End Property

  Public Overridable Property Property_Value_Transfer_Name_4(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
    Get
      Return GetFieldValue(Of String)(DataTableName, ColumnNames.PROPERTY_VALUE_TRANSFER_NAME_4(False))
    End Get
    Set(value As String)
      SetFieldValue(Of String)(value, DataTableName, ColumnNames.PROPERTY_VALUE_TRANSFER_NAME_4(False), param, raiseDataChange, isFromUser)
    End Set
  End Property

  <OrmRealDBName("Property_Value_Transfer_Name_4")>
  Private Property I_DOCUMENT_ITEMS_Value_Transfer_Name_4 As String Implements I_DOCUMENT_ITEMS.Value_Transfer_Name_4
    Get
      Return Property_Value_Transfer_Name_4(Nothing, True, False)
    End Get
    Set(value As String)
      Property_Value_Transfer_Name_4(Nothing, True, False) = value
    End Set
  End Property

  Public Overridable Property Property_Value_Transfer_Name_5(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
    Get
      Return GetFieldValue(Of String)(DataTableName, ColumnNames.PROPERTY_VALUE_TRANSFER_NAME_5(False))
    End Get
    Set(value As String)
      SetFieldValue(Of String)(value, DataTableName, ColumnNames.PROPERTY_VALUE_TRANSFER_NAME_5(False), param, raiseDataChange, isFromUser)
    End Set
  End Property

  <OrmRealDBName("Property_Value_Transfer_Name_5")>
  Private Property I_DOCUMENT_ITEMS_Value_Transfer_Name_5 As String Implements I_DOCUMENT_ITEMS.Value_Transfer_Name_5
    Get
      Return Property_Value_Transfer_Name_5(Nothing, True, False)
    End Get
    Set(value As String)
      Property_Value_Transfer_Name_5(Nothing, True, False) = value
    End Set
  End Property

  Public Overridable Property Property_Value_Transfer_Name_6(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
    Get
      Return GetFieldValue(Of String)(DataTableName, ColumnNames.PROPERTY_VALUE_TRANSFER_NAME_6(False))
    End Get
    Set(value As String)
      SetFieldValue(Of String)(value, DataTableName, ColumnNames.PROPERTY_VALUE_TRANSFER_NAME_6(False), param, raiseDataChange, isFromUser)
    End Set
  End Property

  <OrmRealDBName("Property_Value_Transfer_Name_6")>
  Private Property I_DOCUMENT_ITEMS_Value_Transfer_Name_6 As String Implements I_DOCUMENT_ITEMS.Value_Transfer_Name_6
    Get
      Return Property_Value_Transfer_Name_6(Nothing, True, False)
    End Get
    Set(value As String)
      Property_Value_Transfer_Name_6(Nothing, True, False) = value
    End Set
  End Property

  ''' <summary>
  ''' Last of the parameterized accessors. Like the ones above, it is paired with a private
  ''' interface twin marked with OrmRealDBName.
  ''' </summary>
  Public Overridable Property Product_Code_Type(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
    Get
      Return GetFieldValue(Of String)(DataTableName, ColumnNames.PRODUCT_CODE_TYPE(False))
    End Get
    Set(value As String)
      SetFieldValue(Of String)(value, DataTableName, ColumnNames.PRODUCT_CODE_TYPE(False), param, raiseDataChange, isFromUser)
    End Set
  End Property

  <OrmRealDBName("Product_Code_Type")>
  Private Property I_DOCUMENT_ITEMS_Product_Code_Type As String Implements I_DOCUMENT_ITEMS.Product_Code_Type
    Get
      Return Product_Code_Type(Nothing, True, False)
    End Get
    Set(value As String)
      Product_Code_Type(Nothing, True, False) = value
    End Set
  End Property

  ''' <summary>
  ''' The parameterless constructor leaves every setting to the base class defaults.
  ''' </summary>
  Public Sub New()

  End Sub

  ''' <summary>
  ''' Hands the record id and the master record id straight to OrmD_ExternaIdentifier, with no
  ''' further setup in this class.
  ''' </summary>
  Public Sub New(ByVal recordId As Long, recordIdMaster As Long)
    MyBase.New(recordId, recordIdMaster)
  End Sub

  ''' <summary>
  ''' ParentId is held only in _ParentId. Unlike the properties that follow, its setter makes no
  ''' SetFieldValue call, so assigning it does not write into the record's fields.
  ''' </summary>
  Public Property ParentId As Long Implements I_DOCUMENT_ITEMS.ParentId
    Get
      Return _ParentId
    End Get
    Set(value As Long)
      _ParentId = value
    End Set
  End Property

  ''' <summary>
  ''' From here on, each property keeps a private copy and also writes into the record. The getter
  ''' reads only the field, never the record, so the two agree only as far as every change goes
  ''' through this setter.
  ''' </summary>
  Public Property Unit_Price_Base As Decimal Implements I_DOCUMENT_ITEMS.Unit_Price_Base
    Get
      Return paUnit_Price_Base
    End Get
    Set(value As Decimal)
      ' The field is assigned before the record write. If SetFieldValue throws, the cached value
      ' already holds the new number.
      paUnit_Price_Base = value
      ' The cast goes through IOrmD and its two-argument SetFieldValue, not the six-argument form
      ' used above, so no param, raiseDataChange or isFromUser value is passed. The name is a
      ' string literal rather than a ColumnNames lookup, so a renamed column must be updated here
      ' by hand.
      DirectCast(Me, IOrmD).SetFieldValue("Unit_Price_Base", value)
    End Set
  End Property

  Public Property Unit_Price_Base_Vat As Decimal Implements I_DOCUMENT_ITEMS.Unit_Price_Base_Vat
    Get
      Return paUnit_Price_Base_Vat
    End Get
    Set(value As Decimal)
      paUnit_Price_Base_Vat = value
      DirectCast(Me, IOrmD).SetFieldValue("Unit_Price_Base_Vat", value)
    End Set
  End Property

  ''' <summary>
  ''' Unit_Discount_Percent and Unit_Discount are stored independently, and neither setter derives
  ''' the other. For example, setting a percent of 10 leaves Unit_Discount as it was.
  ''' </summary>
  Public Property Unit_Discount_Percent As Decimal Implements I_DOCUMENT_ITEMS.Unit_Discount_Percent
    Get
      Return paUnit_Discount_Percent
    End Get
    Set(value As Decimal)
      paUnit_Discount_Percent = value
      DirectCast(Me, IOrmD).SetFieldValue("Unit_Discount_Percent", value)
    End Set
  End Property

  Public Property Unit_Discount As Decimal Implements I_DOCUMENT_ITEMS.Unit_Discount
    Get
      Return paUnit_Discount
    End Get
    Set(value As Decimal)
      paUnit_Discount = value
      DirectCast(Me, IOrmD).SetFieldValue("Unit_Discount", value)
    End Set
  End Property

  ''' <summary>
  ''' Each _Vat property has its own field and literal name. Setting Unit_Discount does not
  ''' recompute Unit_Discount_Vat, nor the reverse.
  ''' </summary>
  Public Property Unit_Discount_Vat As Decimal Implements I_DOCUMENT_ITEMS.Unit_Discount_Vat
    Get
      Return paUnit_Discount_Vat
    End Get
    Set(value As Decimal)
      paUnit_Discount_Vat = value
      DirectCast(Me, IOrmD).SetFieldValue("Unit_Discount_Vat", value)
    End Set
  End Property

  ''' <summary>
  ''' Unit_Price and Unit_Price_Vat are set one at a time. Any relation between them, or to the base
  ''' price above, has to be kept by the caller.
  ''' </summary>
  Public Property Unit_Price As Decimal Implements I_DOCUMENT_ITEMS.Unit_Price
    Get
      Return paUnit_Price
    End Get
    Set(value As Decimal)
      paUnit_Price = value
      DirectCast(Me, IOrmD).SetFieldValue("Unit_Price", value)
    End Set
  End Property

  Public Property Unit_Price_Vat As Decimal Implements I_DOCUMENT_ITEMS.Unit_Price_Vat
    Get
      Return paUnit_Price_Vat
    End Get
    Set(value As Decimal)
      paUnit_Price_Vat = value
      DirectCast(Me, IOrmD).SetFieldValue("Unit_Price_Vat", value)
    End Set
  End Property

  ''' <summary>
  ''' [Sum] is bracketed in both the declaration and the Implements clause. The string handed to
  ''' SetFieldValue is plain "Sum".
  ''' </summary>
  Public Property [Sum] As Decimal Implements I_DOCUMENT_ITEMS.[Sum]
    Get
      Return paSum
    End Get
    Set(value As Decimal)
      paSum = value
      DirectCast(Me, IOrmD).SetFieldValue("Sum", value)
    End Set
  End Property

  ''' <summary>
  ''' Setting Sum does not recompute Sum_Vat, and setting a unit price does not recompute either
  ''' sum; each setter touches only its own field and name.
  ''' </summary>
  Public Property Sum_Vat As Decimal Implements I_DOCUMENT_ITEMS.Sum_Vat
    Get
      Return paSum_Vat
    End Get
    Set(value As Decimal)
      paSum_Vat = value
      DirectCast(Me, IOrmD).SetFieldValue("Sum_Vat", value)
    End Set
  End Property

  ''' <summary>
  ''' Same field-then-record order as the amounts above, under the literal name "Price_Manager".
  ''' </summary>
  Public Property Price_Manager As Decimal Implements I_DOCUMENT_ITEMS.Price_Manager
    Get
      Return paPrice_Manager
    End Get
    Set(value As Decimal)
      paPrice_Manager = value
      DirectCast(Me, IOrmD).SetFieldValue("Price_Manager", value)
    End Set
  End Property

  ''' <summary>
  ''' String-valued properties follow the same order. A Nothing assignment is cached as Nothing and
  ''' handed to SetFieldValue unchanged.
  ''' </summary>
  Public Property Vat_Rate_SysCode As String Implements I_DOCUMENT_ITEMS.Vat_Rate_SysCode
    Get
      Return paVat_Rate_SysCode
    End Get
    Set(value As String)
      paVat_Rate_SysCode = value
      DirectCast(Me, IOrmD).SetFieldValue("Vat_Rate_SysCode", value)
    End Set
  End Property

  ''' <summary>
  ''' A Long id stored in the same cached style. Its setter does not check the value, so 0 or a
  ''' negative id is stored as given.
  ''' </summary>
  Public Property Id_Item_Ancestor As Long Implements I_DOCUMENT_ITEMS.Id_Item_Ancestor
    Get
      Return paId_Item_Ancestor
    End Get
    Set(value As Long)
      paId_Item_Ancestor = value
      DirectCast(Me, IOrmD).SetFieldValue("Id_Item_Ancestor", value)
    End Set
  End Property

  ''' <summary>
  ''' The supplier and catalog strings that close the class share one shape. Each pairs its own
  ''' backing field with its own literal name, so adding a similar property means changing both the
  ''' field and the literal.
  ''' </summary>
  Public Property Supplier_Code As String Implements I_DOCUMENT_ITEMS.Supplier_Code
    Get
      Return paSupplier_Code
    End Get
    Set(value As String)
      paSupplier_Code = value
      DirectCast(Me, IOrmD).SetFieldValue("Supplier_Code", value)
    End Set
  End Property

  Public Property Supplier_Stock_Item_Code As String Implements I_DOCUMENT_ITEMS.Supplier_Stock_Item_Code
    Get
      Return paSupplier_Stock_Item_Code
    End Get
    Set(value As String)
      paSupplier_Stock_Item_Code = value
      DirectCast(Me, IOrmD).SetFieldValue("Supplier_Stock_Item_Code", value)
    End Set
  End Property

  Public Property Price_Catalog_Code As String Implements I_DOCUMENT_ITEMS.Price_Catalog_Code
    Get
      Return paPrice_Catalog_Code
    End Get
    Set(value As String)
      paPrice_Catalog_Code = value
      DirectCast(Me, IOrmD).SetFieldValue("Price_Catalog_Code", value)
    End Set
  End Property

  Public Property Supplier_Stock_Item_Name As String Implements I_DOCUMENT_ITEMS.Supplier_Stock_Item_Name
    Get
      Return paSupplier_Stock_Item_Name
    End Get
    Set(value As String)
      paSupplier_Stock_Item_Name = value
      DirectCast(Me, IOrmD).SetFieldValue("Supplier_Stock_Item_Name", value)
    End Set
  End Property

  ''' <summary>
  ''' Last cached property. Like the others, it writes the field first and then the record under
  ''' "Supplier_Measure_Unit".
  ''' </summary>
  Public Property Supplier_Measure_Unit As String Implements I_DOCUMENT_ITEMS.Supplier_Measure_Unit
    Get
      Return paSupplier_Measure_Unit
    End Get
    Set(value As String)
      paSupplier_Measure_Unit = value
      DirectCast(Me, IOrmD).SetFieldValue("Supplier_Measure_Unit", value)
    End Set
  End Property

End Class
