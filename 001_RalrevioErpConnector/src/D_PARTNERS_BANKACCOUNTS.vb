''' <summary>
''' Maps one row of the PARTNERS_BANKACCOUNTS table to a serializable object built on OrmD, and
''' exposes its columns both as typed properties and through the I_PARTNERS_BANKACCOUNTS interface.
''' The nested ColumnNames class supplies each column name, either bare or prefixed with the table
''' name. Each typed property passes the shared table name and one of those column names to the
''' inherited GetFieldValue and SetFieldValue, so the row's values live in the base class's store
''' rather than in fields of this class. The interface members are private wrappers that call the
''' public properties with their default arguments. ParentId is the only value kept in a local
''' field, and it never goes through that store.
''' </summary>
<Serializable()>
Public Class D_PARTNERS_BANKACCOUNTS
Inherits OrmD
Implements I_PARTNERS_BANKACCOUNTS

    #Region " Inicialize"

    ''' <summary>
    ''' Returns Unit Name for this class
    ''' </summary>
    Public Shared ReadOnly Property UnitName() As String
        Get
            ' Mixed-case unit name, kept apart from the upper-case table name below; the two
            ' strings differ only in letter case.
            Return "Partners_Bankaccounts"
        End Get
    End Property

    ''' <summary>
    ''' Returns Table Name for this class
    ''' </summary>
    Public Shared ReadOnly Property DataTableName() As String
        Get
            ' The shared table key that every typed property passes first to the field store;
            ' ColumnNames repeats the same text in paTabeName, so both must change together.
            Return "PARTNERS_BANKACCOUNTS"
        End Get
    End Property

    ''' <summary>
    ''' Returns Table Name for this Instance of Class. Name can be changed. (In code (reporting), not in the database)
    ''' </summary>
    Public Overrides ReadOnly Property GetDataTableName() As String
        Get
            ' The typed properties below call DataTableName directly, not this member, so
            ' overriding it in a subclass changes only what callers of GetDataTableName receive,
            ' not the table key used for reads and writes.
            Return DataTableName
        End Get
    End Property

    ''' <summary>
    ''' Constructor 
    ''' </summary>
    ''' <remarks>This constructor should be used for NEW records</remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks>This constructor should be used for EXISTING records</remarks>
    Public Sub New(ByVal recordId As Long, ByVal recordIdMaster As Long)
        ' Both ids go unchanged to the OrmD constructor; nothing here checks them, so a zero or
        ' negative id reaches the base as given.
        MyBase.New(recordId, recordIdMaster)
    End Sub

    #End Region

    #Region " Column Names"
    ''' <summary>
    ''' Each shared property returns the bare column name by default, or the table-qualified name
    ''' when useTable is True: ColumnNames.IBAN() gives "IBAN" and ColumnNames.IBAN(True) gives
    ''' "PARTNERS_BANKACCOUNTS.IBAN". The qualified form keeps a name unambiguous when several
    ''' tables in one SQL statement share it, such as ID.
    ''' </summary>
    Public NotInheritable Class ColumnNames

        ''' <summary>
        ''' Holds the same text as the outer DataTableName; if only one of them is renamed,
        ''' qualified names and field-store keys point at different tables.
        ''' </summary>
        Private Const paTabeName As String = "PARTNERS_BANKACCOUNTS"

        ''' <summary>
        ''' Key column of the row, with no typed property in this class; the id of an existing row
        ''' arrives through the two-argument constructor instead.
        ''' </summary>
        Public Shared ReadOnly Property ID(Optional ByVal useTable As Boolean = False) As String
            Get
                ' Every property below has the same branch shape: False or omitted returns the
                ' literal, and True prepends the table name and a dot.
                If Not useTable Then
                    Return "ID"
                End If
                Return paTabeName & ".ID"
            End Get
        End Property

        ''' <summary>
        ''' Column for the owning partner row; no typed property reads it here, and no shown code
        ''' ties ParentId to it.
        ''' </summary>
        Public Shared ReadOnly Property ID_PARTNERS(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_PARTNERS"
                End If
                Return paTabeName & ".ID_PARTNERS"
            End Get
        End Property

        ''' <summary>
        ''' PREFIX, DESCRIPTION, CLIENT_DATA, FOREIGN_BANK and the FB_ columns are named here but
        ''' have no typed property in this class, so code that needs them works with these names
        ''' rather than with a property.
        ''' </summary>
        Public Shared ReadOnly Property PREFIX(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "PREFIX"
                End If
                Return paTabeName & ".PREFIX"
            End Get
        End Property

        Public Shared ReadOnly Property ACCOUNT_NO(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ACCOUNT_NO"
                End If
                Return paTabeName & ".ACCOUNT_NO"
            End Get
        End Property

        Public Shared ReadOnly Property NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "NAME"
                End If
                Return paTabeName & ".NAME"
            End Get
        End Property

        Public Shared ReadOnly Property DESCRIPTION(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "DESCRIPTION"
                End If
                Return paTabeName & ".DESCRIPTION"
            End Get
        End Property

        Public Shared ReadOnly Property ID_CURR(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_CURR"
                End If
                Return paTabeName & ".ID_CURR"
            End Get
        End Property

        Public Shared ReadOnly Property IBAN(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "IBAN"
                End If
                Return paTabeName & ".IBAN"
            End Get
        End Property

        Public Shared ReadOnly Property VARIABLE_SYMBOL(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "VARIABLE_SYMBOL"
                End If
                Return paTabeName & ".VARIABLE_SYMBOL"
            End Get
        End Property

        Public Shared ReadOnly Property SPECIFIC_SYMBOL(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "SPECIFIC_SYMBOL"
                End If
                Return paTabeName & ".SPECIFIC_SYMBOL"
            End Get
        End Property

        Public Shared ReadOnly Property CLIENT_DATA(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "CLIENT_DATA"
                End If
                Return paTabeName & ".CLIENT_DATA"
            End Get
        End Property

        Public Shared ReadOnly Property IS_DEFAULT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "IS_DEFAULT"
                End If
                Return paTabeName & ".IS_DEFAULT"
            End Get
        End Property

        Public Shared ReadOnly Property FOREIGN_BANK(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "FOREIGN_BANK"
                End If
                Return paTabeName & ".FOREIGN_BANK"
            End Get
        End Property

        Public Shared ReadOnly Property FB_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "FB_NAME"
                End If
                Return paTabeName & ".FB_NAME"
            End Get
        End Property

        Public Shared ReadOnly Property FB_STREET(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "FB_STREET"
                End If
                Return paTabeName & ".FB_STREET"
            End Get
        End Property

        Public Shared ReadOnly Property FB_POSTCODE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "FB_POSTCODE"
                End If
                Return paTabeName & ".FB_POSTCODE"
            End Get
        End Property

        ''' <summary>
        ''' ID_CITIES_FB and FB_CITY, like ID_STATES_FB and FB_STATE, are separate columns holding
        ''' an id and a text value; this class keeps no link between the two halves of each pair.
        ''' </summary>
        Public Shared ReadOnly Property ID_CITIES_FB(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_CITIES_FB"
                End If
                Return paTabeName & ".ID_CITIES_FB"
            End Get
        End Property

        Public Shared ReadOnly Property FB_CITY(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "FB_CITY"
                End If
                Return paTabeName & ".FB_CITY"
            End Get
        End Property

        Public Shared ReadOnly Property ID_STATES_FB(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "ID_STATES_FB"
                End If
                Return paTabeName & ".ID_STATES_FB"
            End Get
        End Property

        Public Shared ReadOnly Property FB_STATE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "FB_STATE"
                End If
                Return paTabeName & ".FB_STATE"
            End Get
        End Property

        Public Shared ReadOnly Property FB_STATE_CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "FB_STATE_CODE"
                End If
                Return paTabeName & ".FB_STATE_CODE"
            End Get
        End Property

        Public Shared ReadOnly Property CURR_CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "CURR_CODE"
                End If
                Return paTabeName & ".CURR_CODE"
            End Get
        End Property

        ''' <summary>
        ''' Placed after CURR_CODE rather than with the other FB_ names; the order has no effect,
        ''' because each name is an independent property.
        ''' </summary>
        Public Shared ReadOnly Property FB_STREET_NO(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "FB_STREET_NO"
                End If
                Return paTabeName & ".FB_STREET_NO"
            End Get
        End Property

        Public Shared ReadOnly Property CONST_SYMBOL(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "CONST_SYMBOL"
                End If
                Return paTabeName & ".CONST_SYMBOL"
            End Get
        End Property

        Public Shared ReadOnly Property SWIFT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "SWIFT"
                End If
                Return paTabeName & ".SWIFT"
            End Get
        End Property

        ''' <summary>
        ''' Adding a column means adding an entry here and, if it should be typed, a property below
        ''' whose OrmRealDBName and ColumnNames entry name the same column.
        ''' </summary>
        Public Shared ReadOnly Property BANK_CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then
                    Return "BANK_CODE"
                End If
                Return paTabeName & ".BANK_CODE"
            End Get
        End Property

    End Class
    #End Region

    #Region " Instancne Properties"

    ''' <summary>
    ''' The three parameters are optional and are passed unchanged to the field store. The
    ''' OrmRealDBName spelling and the ColumnNames entry must name the same column.
    ''' </summary>
    <OrmRealDBName("Account_No")>
    Public Overridable Overloads Property Account_No(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' The getter ignores param and uses only the table key and the bare column name; param
            ' matters only to the setter.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_NO)
        End Get
        Set(ByVal value As String)
            ' With all arguments omitted, a plain assignment such as Account_No = "123" sends
            ' param Nothing, raiseDataChange True and isFromUser False to SetFieldValue.
            SetFieldValue(value, DataTableName, ColumnNames.ACCOUNT_NO, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Explicit interface member that calls the public property with no arguments, so every read or
    ''' write through I_PARTNERS_BANKACCOUNTS uses the default arguments. The call is virtual, so a
    ''' subclass override of Account_No still runs on this path; the other wrappers below work the
    ''' same way.
    ''' </summary>
    Private Property I_PARTNERS_BANKACCOUNTS_Account_No As String Implements I_PARTNERS_BANKACCOUNTS.Account_No
        Get
            Return Account_No()
        End Get
        Set(value As String)
            Account_No() = value
        End Set
    End Property

    <OrmRealDBName("Name")>
    Public Overridable Overloads Property Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.NAME)
        End Get
        Set(ByVal value As String)
            SetFieldValue(value, DataTableName, ColumnNames.NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_PARTNERS_BANKACCOUNTS_Name As String Implements I_PARTNERS_BANKACCOUNTS.Name
        Get
            Return Name()
        End Get
        Set(value As String)
            Name() = value
        End Set
    End Property

    <OrmRealDBName("Id_Curr")>
    Public Overridable Overloads Property Id_Curr(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Long
        Get
            ' The type argument fixes the type the stored value is read as; changing it means
            ' changing the setter, the property type and the interface member together, or the
            ' Implements clause no longer matches.
            Return GetFieldValue(Of Long)(DataTableName, ColumnNames.ID_CURR)
        End Get
        Set(ByVal value As Long)
            ' ID_CURR and CURR_CODE are independent columns: setting Id_Curr leaves Curr_Code
            ' untouched, and the reverse holds too, so a caller changing the currency must set
            ' both if they are to agree.
            SetFieldValue(value, DataTableName, ColumnNames.ID_CURR, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_PARTNERS_BANKACCOUNTS_Id_Curr As Long Implements I_PARTNERS_BANKACCOUNTS.Id_Curr
        Get
            Return Id_Curr()
        End Get
        Set(value As Long)
            Id_Curr() = value
        End Set
    End Property

    <OrmRealDBName("Iban")>
    Public Overridable Overloads Property Iban(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Stored as given: no format, length or checksum test runs here, so any text, an empty
            ' string or Nothing reaches the field store.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.IBAN)
        End Get
        Set(ByVal value As String)
            SetFieldValue(value, DataTableName, ColumnNames.IBAN, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_PARTNERS_BANKACCOUNTS_Iban As String Implements I_PARTNERS_BANKACCOUNTS.Iban
        Get
            Return Iban()
        End Get
        Set(value As String)
            Iban() = value
        End Set
    End Property

    ''' <summary>
    ''' Typed as String like the other symbol properties, so a value such as "0012" keeps its
    ''' leading zeros on the way to and from the store.
    ''' </summary>
    <OrmRealDBName("Variable_Symbol")>
    Public Overridable Overloads Property Variable_Symbol(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.VARIABLE_SYMBOL)
        End Get
        Set(ByVal value As String)
            SetFieldValue(value, DataTableName, ColumnNames.VARIABLE_SYMBOL, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_PARTNERS_BANKACCOUNTS_Variable_Symbol As String Implements I_PARTNERS_BANKACCOUNTS.Variable_Symbol
        Get
            Return Variable_Symbol()
        End Get
        Set(value As String)
            Variable_Symbol() = value
        End Set
    End Property

    <OrmRealDBName("Specific_Symbol")>
    Public Overridable Overloads Property Specific_Symbol(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.SPECIFIC_SYMBOL)
        End Get
        Set(ByVal value As String)
            SetFieldValue(value, DataTableName, ColumnNames.SPECIFIC_SYMBOL, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_PARTNERS_BANKACCOUNTS_Specific_Symbol As String Implements I_PARTNERS_BANKACCOUNTS.Specific_Symbol
        Get
            Return Specific_Symbol()
        End Get
        Set(value As String)
            Specific_Symbol() = value
        End Set
    End Property

    <OrmRealDBName("Is_Default")>
    Public Overridable Overloads Property Is_Default(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            ' Read and written as Integer, not Boolean; no range check runs here, so any Integer
            ' can be stored, not only 0 or 1.
            Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.IS_DEFAULT)
        End Get
        Set(ByVal value As Integer)
            SetFieldValue(value, DataTableName, ColumnNames.IS_DEFAULT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_PARTNERS_BANKACCOUNTS_Is_Default As Integer Implements I_PARTNERS_BANKACCOUNTS.Is_Default
        Get
            Return Is_Default()
        End Get
        Set(value As Integer)
            Is_Default() = value
        End Set
    End Property

    <OrmRealDBName("Curr_Code")>
    Public Overridable Overloads Property Curr_Code(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.CURR_CODE)
        End Get
        Set(ByVal value As String)
            SetFieldValue(value, DataTableName, ColumnNames.CURR_CODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_PARTNERS_BANKACCOUNTS_Curr_Code As String Implements I_PARTNERS_BANKACCOUNTS.Curr_Code
        Get
            Return Curr_Code()
        End Get
        Set(value As String)
            Curr_Code() = value
        End Set
    End Property

    <OrmRealDBName("Const_Symbol")>
    Public Overridable Overloads Property Const_Symbol(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.CONST_SYMBOL)
        End Get
        Set(ByVal value As String)
            SetFieldValue(value, DataTableName, ColumnNames.CONST_SYMBOL, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_PARTNERS_BANKACCOUNTS_Const_Symbol As String Implements I_PARTNERS_BANKACCOUNTS.Const_Symbol
        Get
            Return Const_Symbol()
        End Get
        Set(value As String)
            Const_Symbol() = value
        End Set
    End Property

    <OrmRealDBName("Swift")>
    Public Overridable Overloads Property Swift(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' As with Iban, no check of length or characters runs here; Swift and Bank_Code are
            ' stored exactly as assigned.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.SWIFT)
        End Get
        Set(ByVal value As String)
            SetFieldValue(value, DataTableName, ColumnNames.SWIFT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_PARTNERS_BANKACCOUNTS_Swift As String Implements I_PARTNERS_BANKACCOUNTS.Swift
        Get
            Return Swift()
        End Get
        Set(value As String)
            Swift() = value
        End Set
    End Property

    <OrmRealDBName("Bank_Code")>
    Public Overridable Overloads Property Bank_Code(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.BANK_CODE)
        End Get
        Set(ByVal value As String)
            SetFieldValue(value, DataTableName, ColumnNames.BANK_CODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_PARTNERS_BANKACCOUNTS_Bank_Code As String Implements I_PARTNERS_BANKACCOUNTS.Bank_Code
        Get
            Return Bank_Code()
        End Get
        Set(value As String)
            Bank_Code() = value
        End Set
    End Property

    ''' <summary>
    ''' Plain private field, not written through SetFieldValue, so changing it sends nothing to the
    ''' field store and it has no ColumnNames entry. As a field of a Serializable class, it is still
    ''' serialized with the object.
    ''' </summary>
    Private _ParentId As Long
    ''' <summary>
    ''' Unlike the column properties, this public property implements the interface member directly,
    ''' so both paths read and write the same field with no extra arguments.
    ''' </summary>
    Public Property ParentId() As Long Implements I_PARTNERS_BANKACCOUNTS.ParentId
        Get
            Return _ParentId
        End Get
        Set(ByVal value As Long)
            _ParentId = value
        End Set
    End Property

    #End Region


End Class
