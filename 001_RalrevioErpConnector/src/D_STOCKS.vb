''' <summary>
''' Exposes one row of the STOCKS table as a typed entity on top of OrmD. Each public property reads
''' or writes one column by passing DataTableName and a ColumnNames entry to the inherited
''' GetFieldValue and SetFieldValue, so the row storage itself lives in the base class. Each public
''' property is paired with a private member that implements I_STOCKS by forwarding to it, and that
''' member carries an OrmRealDBName attribute naming the column. The nested ColumnNames class
''' supplies the column name strings, both bare and prefixed with the table name. The DefaultMember
''' attribute makes Date_Changed the member that reflection reports as the type's default.
''' </summary>
<Serializable(), System.Reflection.DefaultMember("Date_Changed")> _
Public Class D_STOCKS
    Inherits OrmD
    Implements I_STOCKS

    ''' <summary>
    ''' Static label for the unit, kept separate from DataTableName, which is the value actually
    ''' handed to the field accessors below.
    ''' </summary>
    Public Shared ReadOnly Property UnitName As String
        Get
            Return "Stocks"
        End Get
    End Property

    ''' <summary>
    ''' Shared table name passed as the first argument of every GetFieldValue and SetFieldValue call
    ''' here; it must stay equal to the STOCKS literal in ColumnNames, because the two are written
    ''' separately and nothing ties them together.
    ''' </summary>
    Public Shared ReadOnly Property DataTableName As String
        Get
            Return "STOCKS"
        End Get
    End Property

    ''' <summary>
    ''' Instance-level override, so base-class code holding an OrmD can get the table name without
    ''' knowing the concrete type; it simply forwards to the shared DataTableName.
    ''' </summary>
    Public Overrides ReadOnly Property GetDataTableName As String
        Get
            Return DataTableName
        End Get
    End Property

    ''' <summary>
    ''' Only the setter uses the three optional parameters, which it hands to SetFieldValue; the
    ''' getter ignores them. ColumnNames.Date_Changed binds to the DATE_CHANGED entry because Visual
    ''' Basic names are case-insensitive, and with useTable left False it yields the bare name
    ''' DATE_CHANGED.
    ''' </summary>
    Public Overridable Property Date_Changed(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As DateTime
        Get
            ' The type argument matches the declared property type, so the value comes back as
            ' DateTime with no cast in this class.
            Return Me.GetFieldValue(Of DateTime)(DataTableName, ColumnNames.Date_Changed)
        End Get
        Set(ByVal value As DateTime)
            ' Forwards param, raiseDataChange and isFromUser unchanged. A direct caller can pass
            ' raiseDataChange False, but the interface path below always uses the defaults True
            ' and False.
            Me.SetFieldValue(Of DateTime)(value, DataTableName, ColumnNames.Date_Changed, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Private explicit implementation of I_STOCKS.Date_Changed. Interface callers cannot supply
    ''' the optional arguments, so their writes always carry param Nothing, raiseDataChange True and
    ''' isFromUser False. The attribute records the column name next to the implementation.
    ''' </summary>
    <OrmRealDBName("Date_Changed")>
    Private Property I_STOCKS_Date_Changed As DateTime Implements I_STOCKS.Date_Changed
        Get
            Return Me.Date_Changed
        End Get
        Set(value As DateTime)
            ' Assigns through the public Overridable property, so an override of Date_Changed in a
            ' subclass is also reached from the interface.
            Me.Date_Changed = value
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as Date_Changed, here for the NAME column. The getter returns whatever
    ''' GetFieldValue(Of String) yields, and this property adds no trimming or Nothing handling of
    ''' its own.
    ''' </summary>
    Public Overridable Property Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.Name)
        End Get
        Set(ByVal value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.Name, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Calls the parameterized Name with empty parentheses, which fills all three optional
    ''' arguments with their defaults.
    ''' </summary>
    <OrmRealDBName("Name")>
    Private Property I_STOCKS_Name() As String Implements I_STOCKS.Name
        Get
            Return Name()
        End Get
        Set(value As String)
            Name() = value
        End Set
    End Property
    ''' <summary>
    ''' Stock_Type is read and written with eStocksStockType as the type argument, so the enum
    ''' itself is what reaches SetFieldValue; any conversion to or from the stored column value is
    ''' left to the base class.
    ''' </summary>
    Public Overridable Property Stock_Type(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As eStocksStockType
        Get
            Return Me.GetFieldValue(Of eStocksStockType)(DataTableName, ColumnNames.Stock_Type)
        End Get
        Set(ByVal value As eStocksStockType)
            Me.SetFieldValue(Of eStocksStockType)(value, DataTableName, ColumnNames.Stock_Type, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The interface member is typed as the same enum, so I_STOCKS users get the enum value
    ''' directly with no conversion in this class.
    ''' </summary>
    <OrmRealDBName("Stock_Type")>
    Private Property I_STOCKS_Stock_Type() As eStocksStockType Implements I_STOCKS.Stock_Type
        Get
            Return Stock_Type()
        End Get
        Set(value As eStocksStockType)
            Stock_Type() = value
        End Set
    End Property
    ''' <summary>
    ''' A second enum-typed column, handled exactly like Stock_Type but with eStocksValuationType
    ''' and the VALUATION_TYPE column name.
    ''' </summary>
    Public Overridable Property Valuation_Type(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As eStocksValuationType
        Get
            Return Me.GetFieldValue(Of eStocksValuationType)(DataTableName, ColumnNames.Valuation_Type)
        End Get
        Set(ByVal value As eStocksValuationType)
            Me.SetFieldValue(Of eStocksValuationType)(value, DataTableName, ColumnNames.Valuation_Type, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Valuation_Type")>
    Private Property I_STOCKS_Valuation_Type() As eStocksValuationType Implements I_STOCKS.Valuation_Type
        Get
            Return Valuation_Type()
        End Get
        Set(value As eStocksValuationType)
            Valuation_Type() = value
        End Set
    End Property
    ''' <summary>
    ''' Inactive is exposed as a plain Integer, not a Boolean, so no range check happens here; any
    ''' integer that is written goes to SetFieldValue as is.
    ''' </summary>
    Public Overridable Property Inactive(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Integer
        Get
            Return Me.GetFieldValue(Of Integer)(DataTableName, ColumnNames.Inactive)
        End Get
        Set(ByVal value As Integer)
            Me.SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.Inactive, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Inactive")>
    Private Property I_STOCKS_Inactive() As Integer Implements I_STOCKS.Inactive
        Get
            Return Inactive()
        End Get
        Set(value As Integer)
            Inactive() = value
        End Set
    End Property
    ''' <summary>
    ''' Code uses the CODE column. As with the other string fields, a Nothing value is forwarded to
    ''' SetFieldValue without any check in this class.
    ''' </summary>
    Public Overridable Property Code(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.Code)
        End Get
        Set(ByVal value As String)
            Me.SetFieldValue(Of String)(value, DataTableName, ColumnNames.Code, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Interface wrapper for Code, with the same default arguments as the other wrappers.
    ''' </summary>
    <OrmRealDBName("Code")>
    Private Property I_STOCKS_Code() As String Implements I_STOCKS.Code
        Get
            Return Code()
        End Get
        Set(value As String)
            Code() = value
        End Set
    End Property
    ''' <summary>
    ''' Creates an instance without record ids; the base OrmD parameterless constructor runs
    ''' implicitly.
    ''' </summary>
    Sub New()

    End Sub
    ''' <summary>
    ''' Hands both ids straight to OrmD; nothing is validated or stored in this class.
    ''' </summary>
    Sub New(ByVal recordId As Int64, ByVal recordIdMaster As Int64)
        MyBase.New(recordId, recordIdMaster)
    End Sub
    ''' <summary>
    ''' Column name catalogue for STOCKS. Each entry returns the bare name, or, when useTable is
    ''' True, the name prefixed by paTabeName and a dot. For example, ColumnNames.EMAIL(True) gives
    ''' STOCKS.EMAIL and ColumnNames.EMAIL gives EMAIL. The entries are read-only properties rather
    ''' than constants because of that parameter.
    ''' </summary>
    NotInheritable Class ColumnNames

        ''' <summary>
        ''' Prefix for the qualified form. It must stay equal to DataTableName of the outer class,
        ''' since each holds its own STOCKS literal.
        ''' </summary>
        Private Const paTabeName As String = "STOCKS"

        ''' <summary>
        ''' The qualified form STOCKS.ID is what a caller needs when names from several tables
        ''' appear side by side and ID alone would be ambiguous.
        ''' </summary>
        Public Shared ReadOnly Property ID(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ID"
                Else
                    Return "ID"
                End If
            End Get
        End Property
        ''' <summary>
        ''' ID_MASTER follows the same two-way pattern. D_STOCKS has no typed accessor for it, so
        ''' callers use this name string directly.
        ''' </summary>
        Public Shared ReadOnly Property ID_MASTER(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ID_MASTER"
                Else
                    Return "ID_MASTER"
                End If
            End Get
        End Property
        ''' <summary>
        ''' The qualified result is built by concatenation on each call, giving
        ''' STOCKS.ID_USER_CHANGED with exactly one dot and no quoting or brackets.
        ''' </summary>
        Public Shared ReadOnly Property ID_USER_CHANGED(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ID_USER_CHANGED"
                Else
                    Return "ID_USER_CHANGED"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property ID_USER_DELETED(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ID_USER_DELETED"
                Else
                    Return "ID_USER_DELETED"
                End If
            End Get
        End Property
        ''' <summary>
        ''' The outer accessor writes ColumnNames.Date_Changed while this entry is DATE_CHANGED.
        ''' Visual Basic treats both spellings as the same identifier, so the accessor binds to this
        ''' property.
        ''' </summary>
        Public Shared ReadOnly Property DATE_CHANGED(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".DATE_CHANGED"
                Else
                    Return "DATE_CHANGED"
                End If
            End Get
        End Property
        ''' <summary>
        ''' The returned text is upper case no matter how the caller spells the property name,
        ''' because the string literal, not the identifier, decides the result.
        ''' </summary>
        Public Shared ReadOnly Property DATE_DELETED(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".DATE_DELETED"
                Else
                    Return "DATE_DELETED"
                End If
            End Get
        End Property
        ''' <summary>
        ''' DATE_ACTUAL_FROM and DATE_ACTUAL_TO are separate entries. Each must be qualified by its
        ''' own call, because the useTable flag applies to one call only.
        ''' </summary>
        Public Shared ReadOnly Property DATE_ACTUAL_FROM(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".DATE_ACTUAL_FROM"
                Else
                    Return "DATE_ACTUAL_FROM"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property DATE_ACTUAL_TO(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".DATE_ACTUAL_TO"
                Else
                    Return "DATE_ACTUAL_TO"
                End If
            End Get
        End Property
        ''' <summary>
        ''' useTable defaults to False, so ColumnNames.HISTORY_VERSION with no argument yields the
        ''' bare HISTORY_VERSION.
        ''' </summary>
        Public Shared ReadOnly Property HISTORY_VERSION(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".HISTORY_VERSION"
                Else
                    Return "HISTORY_VERSION"
                End If
            End Get
        End Property
        ''' <summary>
        ''' ID_PARENT and the TREE_ entries that follow have no typed accessor in D_STOCKS; they
        ''' exist here only as name strings.
        ''' </summary>
        Public Shared ReadOnly Property ID_PARENT(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ID_PARENT"
                Else
                    Return "ID_PARENT"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property TREE_PARENTS(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".TREE_PARENTS"
                Else
                    Return "TREE_PARENTS"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property TREE_LEVEL(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".TREE_LEVEL"
                Else
                    Return "TREE_LEVEL"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property TREE_ORDINAL(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".TREE_ORDINAL"
                Else
                    Return "TREE_ORDINAL"
                End If
            End Get
        End Property
        ''' <summary>
        ''' The outer Name accessor binds to this entry through ColumnNames.Name. Renaming it
        ''' affects both the public Name property and I_STOCKS.Name, which forwards to it.
        ''' </summary>
        Public Shared ReadOnly Property NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".NAME"
                Else
                    Return "NAME"
                End If
            End Get
        End Property
        ''' <summary>
        ''' DESCRIPTION and DESCRIPTION_RTF further down are separate names; code that pairs a plain
        ''' column with its RTF column must take each from its own entry.
        ''' </summary>
        Public Shared ReadOnly Property DESCRIPTION(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".DESCRIPTION"
                Else
                    Return "DESCRIPTION"
                End If
            End Get
        End Property
        ''' <summary>
        ''' Used by Stock_Type. The outer accessor treats the value as eStocksStockType, while this
        ''' entry only supplies the name.
        ''' </summary>
        Public Shared ReadOnly Property STOCK_TYPE(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".STOCK_TYPE"
                Else
                    Return "STOCK_TYPE"
                End If
            End Get
        End Property
        ''' <summary>
        ''' Used by Valuation_Type in the same way, and subject to the same case-insensitive
        ''' binding.
        ''' </summary>
        Public Shared ReadOnly Property VALUATION_TYPE(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".VALUATION_TYPE"
                Else
                    Return "VALUATION_TYPE"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property STREET(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".STREET"
                Else
                    Return "STREET"
                End If
            End Get
        End Property
        ''' <summary>
        ''' For example, STREET_NO(True) returns STOCKS.STREET_NO, with the underscore kept as part
        ''' of the column name.
        ''' </summary>
        Public Shared ReadOnly Property STREET_NO(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".STREET_NO"
                Else
                    Return "STREET_NO"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property ID_CITIES(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ID_CITIES"
                Else
                    Return "ID_CITIES"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property CITY(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".CITY"
                Else
                    Return "CITY"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property ID_STATES(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ID_STATES"
                Else
                    Return "ID_STATES"
                End If
            End Get
        End Property
        ''' <summary>
        ''' Names with short suffixes are returned literally; nothing here interprets or validates
        ''' them.
        ''' </summary>
        Public Shared ReadOnly Property GPS_N(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".GPS_N"
                Else
                    Return "GPS_N"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property GPS_E(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".GPS_E"
                Else
                    Return "GPS_E"
                End If
            End Get
        End Property
        ''' <summary>
        ''' Entries prefixed ID_ are only strings; this class sets up no link or lookup to other
        ''' tables.
        ''' </summary>
        Public Shared ReadOnly Property ID_PARTNERS(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ID_PARTNERS"
                Else
                    Return "ID_PARTNERS"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property ID_STATES_DIALCODE(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ID_STATES_DIALCODE"
                Else
                    Return "ID_STATES_DIALCODE"
                End If
            End Get
        End Property
        ''' <summary>
        ''' TEL_STATE, TEL_CITY and TEL_NUMBER are separate names from TEL_NUMBER_FULL further down,
        ''' and nothing in this class combines them.
        ''' </summary>
        Public Shared ReadOnly Property TEL_STATE(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".TEL_STATE"
                Else
                    Return "TEL_STATE"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property ID_CITIES_DIALCODE(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ID_CITIES_DIALCODE"
                Else
                    Return "ID_CITIES_DIALCODE"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property TEL_CITY(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".TEL_CITY"
                Else
                    Return "TEL_CITY"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property TEL_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".TEL_NUMBER"
                Else
                    Return "TEL_NUMBER"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property EMAIL(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".EMAIL"
                Else
                    Return "EMAIL"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property MINUSAMOUNT(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".MINUSAMOUNT"
                Else
                    Return "MINUSAMOUNT"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property ID_NS(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ID_NS"
                Else
                    Return "ID_NS"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property MARK(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".MARK"
                Else
                    Return "MARK"
                End If
            End Get
        End Property
        ''' <summary>
        ''' Used by the outer Inactive accessor through ColumnNames.Inactive.
        ''' </summary>
        Public Shared ReadOnly Property INACTIVE(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".INACTIVE"
                Else
                    Return "INACTIVE"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property WEIGHT(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".WEIGHT"
                Else
                    Return "WEIGHT"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property TEL_NUMBER_FULL(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".TEL_NUMBER_FULL"
                Else
                    Return "TEL_NUMBER_FULL"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property PARTNER_CONTACT_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".PARTNER_CONTACT_NAME"
                Else
                    Return "PARTNER_CONTACT_NAME"
                End If
            End Get
        End Property
        ''' <summary>
        ''' Used by Code. Together with NAME, DATE_CHANGED, STOCK_TYPE, VALUATION_TYPE and INACTIVE,
        ''' it is one of the six entries that the outer class reads and writes itself.
        ''' </summary>
        Public Shared ReadOnly Property CODE(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".CODE"
                Else
                    Return "CODE"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property POSTCODE(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".POSTCODE"
                Else
                    Return "POSTCODE"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property CITY_POSTCODE(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".CITY_POSTCODE"
                Else
                    Return "CITY_POSTCODE"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property CITY_ID_STATE(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".CITY_ID_STATE"
                Else
                    Return "CITY_ID_STATE"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property STATE_NAME(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".STATE_NAME"
                Else
                    Return "STATE_NAME"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property DESCRIPTION_RTF(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".DESCRIPTION_RTF"
                Else
                    Return "DESCRIPTION_RTF"
                End If
            End Get
        End Property
        ''' <summary>
        ''' Returns the column name GUID; it produces no identifier value.
        ''' </summary>
        Public Shared ReadOnly Property GUID(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".GUID"
                Else
                    Return "GUID"
                End If
            End Get
        End Property
        ''' <summary>
        ''' The ACCOUNT_ entries come in SYN and ANL pairs. Each member of a pair is an independent
        ''' name, so adding a pair means adding two properties in this pattern.
        ''' </summary>
        Public Shared ReadOnly Property ACCOUNT_STOCK_SYN(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ACCOUNT_STOCK_SYN"
                Else
                    Return "ACCOUNT_STOCK_SYN"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property ACCOUNT_STOCK_ANL(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ACCOUNT_STOCK_ANL"
                Else
                    Return "ACCOUNT_STOCK_ANL"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property ACCOUNT_ISSUE_SYN(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ACCOUNT_ISSUE_SYN"
                Else
                    Return "ACCOUNT_ISSUE_SYN"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property ACCOUNT_ISSUE_ANL(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ACCOUNT_ISSUE_ANL"
                Else
                    Return "ACCOUNT_ISSUE_ANL"
                End If
            End Get
        End Property
        ''' <summary>
        ''' The returned text must match the column exactly as it is spelled, so editing these
        ''' literals would change which column callers address.
        ''' </summary>
        Public Shared ReadOnly Property ACCOUNT_RECIVE_SYN(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ACCOUNT_RECIVE_SYN"
                Else
                    Return "ACCOUNT_RECIVE_SYN"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property ACCOUNT_RECIVE_ANL(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ACCOUNT_RECIVE_ANL"
                Else
                    Return "ACCOUNT_RECIVE_ANL"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property ACCOUNT_PROFIT_SYN(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ACCOUNT_PROFIT_SYN"
                Else
                    Return "ACCOUNT_PROFIT_SYN"
                End If
            End Get
        End Property
        Public Shared ReadOnly Property ACCOUNT_PROFIT_ANL(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".ACCOUNT_PROFIT_ANL"
                Else
                    Return "ACCOUNT_PROFIT_ANL"
                End If
            End Get
        End Property
        ''' <summary>
        ''' A new column is added by copying this block and changing both literals, with the
        ''' qualified one keeping the leading dot.
        ''' </summary>
        Public Shared ReadOnly Property UNAVAILABLE_AMOUNT(Optional useTable As Boolean = False) As String
            Get
                If useTable Then
                    Return paTabeName & ".UNAVAILABLE_AMOUNT"
                Else
                    Return "UNAVAILABLE_AMOUNT"
                End If
            End Get
        End Property
    End Class
End Class
