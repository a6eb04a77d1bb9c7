' Maps one row of the PRICING_LIST table onto an object built on OrmD. The nested ColumnNames
' class supplies each column name, either bare or prefixed with the table name. The typed
' properties pass the table name and one of those column names to the inherited GetFieldValue and
' SetFieldValue, so their reads and writes go through OrmD's field store. Private members forward
' I_PRICING_LIST calls to those typed properties using the default arguments. Three further string
' properties keep their values in plain backing fields outside that store. The Option lines apply
' strict, explicit, non-inferred typing only when the CONFIG symbol is not "Debug".
#If CONFIG <> "Debug" Then
Option Strict On
Option Explicit On
Option Infer Off
#End If

Imports System

''' <summary>Object for data of table PRICING_LIST
''' <para>Code name for access is PRICING_LIST </para>
''' </summary>
<Serializable()> _
Public Class D_PRICING_LIST

    Inherits OrmD
    Implements I_PRICING_LIST

#Region "Nested types"
    ''' <summary>
    ''' Lists seventeen PRICING_LIST columns, more than the three this class reads or writes through
    ''' typed properties. The others are reachable here only by name. Each property returns the bare
    ''' column name when useTable is False, which is the default, and the name prefixed with
    ''' paTabeName and a dot when it is True.
    ''' </summary>
    Public NotInheritable Class ColumnNames

        '''<summary>Full name is: PRICING_LIST.ID_PRICING_CATALOG</summary>
        Public Shared ReadOnly Property ID_PRICING_CATALOG(Optional ByVal useTable As Boolean = False) As String
            Get
                ' Example: ID_PRICING_CATALOG() gives "ID_PRICING_CATALOG", and
                ' ID_PRICING_CATALOG(True) gives "PRICING_LIST.ID_PRICING_CATALOG". The qualified
                ' form tells this column apart from a same-named column of another table in one
                ' query.
                If useTable = False Then
                    Return "ID_PRICING_CATALOG"
                Else
                    Return paTabeName & ".ID_PRICING_CATALOG"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.ID_STOCK_ITEMS</summary>
        Public Shared ReadOnly Property ID_STOCK_ITEMS(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "ID_STOCK_ITEMS"
                Else
                    Return paTabeName & ".ID_STOCK_ITEMS"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.ID_PRICE_TYPE</summary>
        Public Shared ReadOnly Property ID_PRICE_TYPE(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "ID_PRICE_TYPE"
                Else
                    Return paTabeName & ".ID_PRICE_TYPE"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.PRICE</summary>
        Public Shared ReadOnly Property PRICE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' The Price property below passes this string to GetFieldValue and SetFieldValue,
                ' so editing it changes which field that property reads and writes.
                If useTable = False Then
                    Return "PRICE"
                Else
                    Return paTabeName & ".PRICE"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.PRICE_VAT</summary>
        Public Shared ReadOnly Property PRICE_VAT(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "PRICE_VAT"
                Else
                    Return paTabeName & ".PRICE_VAT"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.INPUT_TYPE</summary>
        Public Shared ReadOnly Property INPUT_TYPE(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "INPUT_TYPE"
                Else
                    Return paTabeName & ".INPUT_TYPE"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.ID</summary>
        Public Shared ReadOnly Property ID(Optional ByVal useTable As Boolean = False) As String
            Get
                ' No typed property of this class reads ID, though it is listed like any other
                ' column.
                If useTable = False Then
                    Return "ID"
                Else
                    Return paTabeName & ".ID"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.HAS_AMOUNTS</summary>
        Public Shared ReadOnly Property HAS_AMOUNTS(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "HAS_AMOUNTS"
                Else
                    Return paTabeName & ".HAS_AMOUNTS"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.CATALOG_NAME</summary>
        Public Shared ReadOnly Property CATALOG_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "CATALOG_NAME"
                Else
                    Return paTabeName & ".CATALOG_NAME"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.ID_PARTNERS</summary>
        Public Shared ReadOnly Property ID_PARTNERS(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "ID_PARTNERS"
                Else
                    Return paTabeName & ".ID_PARTNERS"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.CATALOG_LEG_CURR_RATE</summary>
        Public Shared ReadOnly Property CATALOG_LEG_CURR_RATE(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "CATALOG_LEG_CURR_RATE"
                Else
                    Return paTabeName & ".CATALOG_LEG_CURR_RATE"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.VARIANT</summary>
        Public Shared ReadOnly Property [VARIANT](Optional ByVal useTable As Boolean = False) As String
            Get
                ' The brackets let the property be named after the reserved word Variant. The
                ' returned string carries no brackets, for example "PRICING_LIST.VARIANT" when
                ' useTable is True.
                If useTable = False Then
                    Return "VARIANT"
                Else
                    Return paTabeName & ".VARIANT"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.CATALOG_CODE</summary>
        Public Shared ReadOnly Property CATALOG_CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "CATALOG_CODE"
                Else
                    Return paTabeName & ".CATALOG_CODE"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.CATALOG_DATE_FROM</summary>
        Public Shared ReadOnly Property CATALOG_DATE_FROM(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "CATALOG_DATE_FROM"
                Else
                    Return paTabeName & ".CATALOG_DATE_FROM"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.CATALOG_DATE_UNTIL</summary>
        Public Shared ReadOnly Property CATALOG_DATE_UNTIL(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "CATALOG_DATE_UNTIL"
                Else
                    Return paTabeName & ".CATALOG_DATE_UNTIL"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.ID_CURR</summary>
        Public Shared ReadOnly Property ID_CURR(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "ID_CURR"
                Else
                    Return paTabeName & ".ID_CURR"
                End If
            End Get
        End Property

        '''<summary>Full name is: PRICING_LIST.CURR_NAME</summary>
        Public Shared ReadOnly Property CURR_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "CURR_NAME"
                Else
                    Return paTabeName & ".CURR_NAME"
                End If
            End Get
        End Property

#Region "Private declarations"
        '''<summary>Name of the table</summary>
        Private Const paTabeName As String = "PRICING_LIST"
#End Region

    End Class
#End Region

#Region "Table and column names and constants definitions for current class"
    '''<summary>Name of class for manipulation with data</summary>
    Public Shared Shadows ReadOnly Property UnitName() As String
        Get
            ' Returns "PriceList", which is a different value from the table name "PRICING_LIST"
            ' returned by DataTableName. Because the property is Shared and Shadows, it hides any
            ' base member of the same name, and it is resolved from the type the caller names, not
            ' from the runtime object.
            Return "PriceList"
        End Get
    End Property

    '''<summary>Access name to data</summary>
    Public Shared Shadows ReadOnly Property DataTableName() As String
        Get
            ' Every typed property below passes this table name as the first argument to
            ' GetFieldValue and SetFieldValue.
            Return "PRICING_LIST"
        End Get
    End Property

    ''' <summary>
    ''' Shared members cannot be overridden. This instance property therefore lets code holding an
    ''' OrmD reference obtain "PRICING_LIST" from the runtime type, by returning the shared
    ''' DataTableName.
    ''' </summary>
    Public Overrides ReadOnly Property GetDataTableName() As String
        Get
            Return DataTableName
        End Get
    End Property
#End Region

#Region " Public methods for class  "

    ''' <summary>
    ''' Each typed property follows one pattern. The getter reads through GetFieldValue(Of T) using
    ''' DataTableName and a ColumnNames entry. The setter hands the value plus param,
    ''' raiseDataChange and isFromUser to SetFieldValue(Of T). The optional parameters make this a
    ''' parameterized property: Id_Stock_Items() reads with all defaults, while
    ''' Id_Stock_Items(Nothing, False) = 5 writes 5 with raiseDataChange False. The attribute text
    ''' "Id_Stock_Items" differs in case from the column string "ID_STOCK_ITEMS".
    ''' </summary>
    <OrmRealDBName("Id_Stock_Items")> _
    Public Overloads Overridable Property Id_Stock_Items(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, _
        Optional ByVal isFromUser As Boolean = False) As Long
        Get
            Return Me.GetFieldValue(Of Long)(DataTableName, ColumnNames.ID_STOCK_ITEMS)
        End Get
        Set(ByVal Value As Long)
            Me.SetFieldValue(Of Long)(Value, DataTableName, ColumnNames.ID_STOCK_ITEMS, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Because this member is private, the name StockItem_IdRecord is reachable only through an
    ''' I_PRICING_LIST reference. It calls Id_Stock_Items() with no arguments, so every write
    ''' through the interface uses param Nothing, raiseDataChange True and isFromUser False.
    ''' </summary>
    Private Property I_PRICING_LIST_StockItem_IdRecord As Long Implements I_PRICING_LIST.StockItem_IdRecord
        Get
            Return Id_Stock_Items()
        End Get
        Set(value As Long)
            Id_Stock_Items() = value
        End Set
    End Property

    ''' <summary>
    ''' Decimal holds the price as an exact base-10 value, so fractions such as 0.10 are stored
    ''' without binary floating-point rounding.
    ''' </summary>
    <OrmRealDBName("Price")> _
    Public Overloads Overridable Property Price(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, _
        Optional ByVal isFromUser As Boolean = False) As Decimal
        Get
            Return Me.GetFieldValue(Of Decimal)(DataTableName, ColumnNames.PRICE)
        End Get
        Set(ByVal Value As Decimal)
            Me.SetFieldValue(Of Decimal)(Value, DataTableName, ColumnNames.PRICE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Writes through I_PRICING_LIST.Price always take Price's default arguments. An interface
    ''' caller therefore cannot turn off raiseDataChange or mark the change as coming from the user.
    ''' </summary>
    Private Property I_PRICING_LIST_Price As Decimal Implements I_PRICING_LIST.Price
        Get
            Return Price()
        End Get
        Set(value As Decimal)
            Price() = value
        End Set
    End Property

    ''' <summary>
    ''' Exposed to interface callers under the name Partner_IdRecord below.
    ''' </summary>
    <OrmRealDBName("Id_Partners")> _
    Public Overloads Overridable Property Id_Partners(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, _
        Optional ByVal isFromUser As Boolean = False) As Long
        Get
            Return Me.GetFieldValue(Of Long)(DataTableName, ColumnNames.ID_PARTNERS)
        End Get
        Set(ByVal Value As Long)
            Me.SetFieldValue(Of Long)(Value, DataTableName, ColumnNames.ID_PARTNERS, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_PRICING_LIST_Partner_IdRecord As Long Implements I_PRICING_LIST.Partner_IdRecord
        Get
            Return Id_Partners()
        End Get
        Set(value As Long)
            Id_Partners() = value
        End Set
    End Property

    ''' <summary>
    ''' Ctor.
    ''' </summary>
    Public Sub New()
        ' This class adds no initialization of its own, so the three string fields below start as
        ' Nothing.
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Ctor.
    ''' </summary>
    Public Sub New(ByVal recordId As Long, ByVal recordIdMaster As Long)
        ' Both identifiers go straight to the OrmD constructor; this class stores neither value
        ' itself.
        MyBase.New(recordId, recordIdMaster)
    End Sub

#End Region

#Region "Public properties"
    ''' <summary>
    ''' This property and the two after it keep their values in ordinary private fields rather than
    ''' going through SetFieldValue. Assigning them therefore passes no raiseDataChange or
    ''' isFromUser flag, and none of them has a ColumnNames entry. The class is Serializable and
    ''' these fields carry no NonSerialized mark, so they are part of its serialized state.
    ''' </summary>
    Private _StockItemNsNumber As String
    Public Property StockItem_Ns_Number As String Implements I_PRICING_LIST.StockItem_Ns_Number
        Get
            Return _StockItemNsNumber
        End Get
        Set(value As String)
            _StockItemNsNumber = value
        End Set
    End Property

    Private _PartnerNsNumber As String
    Public Property Partner_Ns_Number As String Implements I_PRICING_LIST.Partner_Ns_Number
        Get
            Return _PartnerNsNumber
        End Get
        Set(value As String)
            _PartnerNsNumber = value
        End Set
    End Property

    ''' <summary>
    ''' This property implements the interface member directly, unlike the forwarded members above,
    ''' so class callers and interface callers share one name.
    ''' </summary>
    Private _PartnerReg As String
    Public Property Partner_Reg As String Implements I_PRICING_LIST.Partner_Reg
        Get
            Return _PartnerReg
        End Get
        Set(value As String)
            _PartnerReg = value
        End Set
    End Property

#End Region

End Class
