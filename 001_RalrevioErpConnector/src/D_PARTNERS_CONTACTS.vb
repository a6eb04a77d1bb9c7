''' <summary>
''' Maps one row of the PARTNERS_CONTACTS table onto the OrmD base class, and reads and writes each
''' business field through GetFieldValue and SetFieldValue using the table name and a column name
''' from the nested ColumnNames class. Each business property comes in two parts: a public overload
''' with optional arguments, and a private I_PARTNERS_CONTACTS implementation that calls it with the
''' defaults. Code that goes through the interface therefore always writes with raiseDataChange True
''' and isFromUser False. Besides the mapped fields, the object holds a list of contact data items
''' and two Long identifiers that live only in its own fields.
''' </summary>
<Serializable()> Public Class D_PARTNERS_CONTACTS
    Inherits OrmD
    Implements I_PARTNERS_CONTACTS

    ''' <summary>
    ''' Gives the column names as strings so callers do not repeat literals. Every property returns
    ''' the bare name by default, or the name prefixed with the table when useTable is True; for
    ''' example FORNAME(True) gives "PARTNERS_CONTACTS.FORNAME".
    ''' </summary>
    Public NotInheritable Class ColumnNames
        ''' <summary>
        ''' Holds the same text as DataTableName below, and the qualified names depend on it. If one
        ''' is changed without the other, qualified column names stop agreeing with the table passed
        ''' to GetFieldValue and SetFieldValue.
        ''' </summary>
        Private Const paTabeName As String = "PARTNERS_CONTACTS"

        ''' <summary>
        ''' The qualified form lets a query tell this table's ID apart from columns of the same name
        ''' in other tables, as in a join; the bare form suits queries against this table alone.
        ''' </summary>
        Public Shared ReadOnly Property ID(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "ID"
                Return "ID"
            End Get
        End Property
        Public Shared ReadOnly Property ID_PARTNERS(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "ID_PARTNERS"
                Return "ID_PARTNERS"
            End Get
        End Property
        ''' <summary>
        ''' Of all the columns listed here, this class itself reads and writes only FORNAME, SURNAME
        ''' and IS_DEFAULT; the others are there for callers that build queries or map fields
        ''' themselves.
        ''' </summary>
        Public Shared ReadOnly Property TITLE_BEFORE_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "TITLE_BEFORE_NAME"
                Return "TITLE_BEFORE_NAME"
            End Get
        End Property
        Public Shared ReadOnly Property FORNAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "FORNAME"
                Return "FORNAME"
            End Get
        End Property
        Public Shared ReadOnly Property SURNAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "SURNAME"
                Return "SURNAME"
            End Get
        End Property
        Public Shared ReadOnly Property TITLE_BEHIND_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "TITLE_BEHIND_NAME"
                Return "TITLE_BEHIND_NAME"
            End Get
        End Property
        Public Shared ReadOnly Property SEX(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "SEX"
                Return "SEX"
            End Get
        End Property
        Public Shared ReadOnly Property FORNAME2(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "FORNAME2"
                Return "FORNAME2"
            End Get
        End Property
        Public Shared ReadOnly Property BIRTH_SURNAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "BIRTH_SURNAME"
                Return "BIRTH_SURNAME"
            End Get
        End Property
        Public Shared ReadOnly Property NICKNAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "NICKNAME"
                Return "NICKNAME"
            End Get
        End Property
        Public Shared ReadOnly Property JOB_FUNCTION(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "JOB_FUNCTION"
                Return "JOB_FUNCTION"
            End Get
        End Property
        Public Shared ReadOnly Property OTHER_DATA1(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "OTHER_DATA1"
                Return "OTHER_DATA1"
            End Get
        End Property
        Public Shared ReadOnly Property OTHER_DATA2(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "OTHER_DATA2"
                Return "OTHER_DATA2"
            End Get
        End Property
        Public Shared ReadOnly Property IS_DEFAULT(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "IS_DEFAULT"
                Return "IS_DEFAULT"
            End Get
        End Property
        Public Shared ReadOnly Property JOB_SECTION(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "JOB_SECTION"
                Return "JOB_SECTION"
            End Get
        End Property
        Public Shared ReadOnly Property DESCRIPTION(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "DESCRIPTION"
                Return "DESCRIPTION"
            End Get
        End Property
        Public Shared ReadOnly Property DATE_BIRTH(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "DATE_BIRTH"
                Return "DATE_BIRTH"
            End Get
        End Property
        Public Shared ReadOnly Property NAME_DAY(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "NAME_DAY"
                Return "NAME_DAY"
            End Get
        End Property
        ''' <summary>
        ''' Follows the same pattern as the other columns: bare name by default, table-qualified
        ''' when useTable is True.
        ''' </summary>
        Public Shared ReadOnly Property ID_CODELIST_TRANS_DATA1TYPE(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "ID_CODELIST_TRANS_DATA1TYPE"
                Return "ID_CODELIST_TRANS_DATA1TYPE"
            End Get
        End Property
        Public Shared ReadOnly Property ID_CODELIST_TRANS_DATA2TYPE(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "ID_CODELIST_TRANS_DATA2TYPE"
                Return "ID_CODELIST_TRANS_DATA2TYPE"
            End Get
        End Property
        Public Shared ReadOnly Property SYS(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "SYS"
                Return "SYS"
            End Get
        End Property
        Public Shared ReadOnly Property FULL_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "FULL_NAME"
                Return "FULL_NAME"
            End Get
        End Property
        Public Shared ReadOnly Property FLAG(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "FLAG"
                Return "FLAG"
            End Get
        End Property
        Public Shared ReadOnly Property ID_MASTER(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "ID_MASTER"
                Return "ID_MASTER"
            End Get
        End Property
        ''' <summary>
        ''' The PARTNERS_CONTACTS_* names follow the same pattern; no property in this class reads
        ''' or writes them.
        ''' </summary>
        Public Shared ReadOnly Property PARTNERS_CONTACTS_EMAIL(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "PARTNERS_CONTACTS_EMAIL"
                Return "PARTNERS_CONTACTS_EMAIL"
            End Get
        End Property
        Public Shared ReadOnly Property PARTNERS_CONTACTS_TELEPHONE(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "PARTNERS_CONTACTS_TELEPHONE"
                Return "PARTNERS_CONTACTS_TELEPHONE"
            End Get
        End Property
        Public Shared ReadOnly Property PARTNERS_CONTACTS_TELEPHONE2(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "PARTNERS_CONTACTS_TELEPHONE2"
                Return "PARTNERS_CONTACTS_TELEPHONE2"
            End Get
        End Property
        Public Shared ReadOnly Property PARTNERS_CONTACTS_OTHERS(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "PARTNERS_CONTACTS_OTHERS"
                Return "PARTNERS_CONTACTS_OTHERS"
            End Get
        End Property
        Public Shared ReadOnly Property PARTNERS_CONTACTS_ADDRESS_HOME(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "PARTNERS_CONTACTS_ADDRESS_HOME"
                Return "PARTNERS_CONTACTS_ADDRESS_HOME"
            End Get
        End Property
        Public Shared ReadOnly Property PARTNERS_CONTACTS_ADDRESS_WORK(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable Then Return paTabeName & "." & "PARTNERS_CONTACTS_ADDRESS_WORK"
                Return "PARTNERS_CONTACTS_ADDRESS_WORK"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Returns the shared DataTableName, so code that holds only an OrmD reference can still find
    ''' the table of this instance without knowing its concrete type.
    ''' </summary>
    Public Overrides ReadOnly Property GetDataTableName() As String
        Get
            Return DataTableName
        End Get
    End Property
    ''' <summary>
    ''' Differs from DataTableName in letter case and is not used by any member shown here, so it is
    ''' a separate identifier rather than the table name.
    ''' </summary>
    Public Shared ReadOnly Property UnitName() As String
        Get
            Return "Partners_Contacts"
        End Get
    End Property
    Public Shared ReadOnly Property DataTableName() As String
        Get
            Return "PARTNERS_CONTACTS"
        End Get
    End Property


#Region "I_PARTNERS_CONTACTS - Business Fields"
    ''' <summary>
    ''' The getter ignores all three arguments and reads the FORNAME value as a String. The setter
    ''' passes param, raiseDataChange and isFromUser on unchanged to SetFieldValue, so a caller can,
    ''' for example, set isFromUser True or suppress the change notification for one write.
    ''' </summary>
    Public Overridable Property Forname(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, D_PARTNERS_CONTACTS.ColumnNames.FORNAME)
        End Get
        Set(ByVal value As String)
            SetFieldValue(value, DataTableName, D_PARTNERS_CONTACTS.ColumnNames.FORNAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' The attribute gives this private member the plain name "Forname", since its own name carries
    ''' the interface prefix.
    ''' </summary>
    <OrmRealDBName("Forname")>
    Private Overloads Property I_PARTNERS_CONTACTS_Forname() As System.String Implements I_PARTNERS_CONTACTS.Forname
        Get
            ' Calling Forname() with no arguments uses the defaults: param Nothing,
            ' raiseDataChange True and isFromUser False. Reads and writes through the interface
            ' therefore never mark a change as coming from the user.
            Return Forname()
        End Get
        Set(ByVal value As System.String)
            Forname() = value
        End Set
    End Property


    ''' <summary>
    ''' Works like Forname but targets the SURNAME column; the getter again ignores its arguments.
    ''' </summary>
    Public Overridable Property Surname(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, D_PARTNERS_CONTACTS.ColumnNames.SURNAME)
        End Get
        Set(ByVal value As String)
            SetFieldValue(value, DataTableName, D_PARTNERS_CONTACTS.ColumnNames.SURNAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Forwards to Surname() with default arguments, so interface writes raise a data change and
    ''' are not flagged as coming from the user.
    ''' </summary>
    <OrmRealDBName("Surname")>
    Private Overloads Property I_PARTNERS_CONTACTS_Surname() As String Implements I_PARTNERS_CONTACTS.Surname
        Get
            Return Surname()
        End Get
        Set(ByVal value As String)
            Surname() = value
        End Set
    End Property


    ''' <summary>
    ''' The value is an Int32 rather than a Boolean and is read with GetFieldValue(Of Int32), so any
    ''' integer can be stored. Code that tests it must compare numbers, not treat it as True or
    ''' False.
    ''' </summary>
    Public Overridable Property Is_Default(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Int32
        Get
            Return GetFieldValue(Of Int32)(DataTableName, D_PARTNERS_CONTACTS.ColumnNames.IS_DEFAULT)
        End Get
        Set(ByVal value As Int32)
            SetFieldValue(value, DataTableName, D_PARTNERS_CONTACTS.ColumnNames.IS_DEFAULT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Gives the private interface member the plain name "Is_Default"; its getter and setter
    ''' forward to the public overload with default arguments.
    ''' </summary>
    <OrmRealDBName("Is_Default")>
    Private Overloads Property I_PARTNERS_CONTACTS_Is_Default() As System.Int32 Implements I_PARTNERS_CONTACTS.Is_Default
        Get
            Return Is_Default()
        End Get
        Set(ByVal value As System.Int32)
            Is_Default() = value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Creates an instance without record ids and leaves all base setup to OrmD's parameterless
    ''' constructor; the field initializer below still creates the empty ContactsData list.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Passes both ids straight to the OrmD constructor; this class neither checks nor stores them.
    ''' </summary>
    Public Sub New(ByVal recordId As Int64, ByVal recordIdMaster As Int64)
        MyBase.New(recordId, recordIdMaster)
    End Sub

    ''' <summary>
    ''' The list is created in the field initializer, so ContactsData is never Nothing whichever
    ''' constructor runs. The read-only property hands out this same instance, so callers add or
    ''' remove items in place rather than replacing the list.
    ''' </summary>
    Private _ContactsData As List(Of I_PARTNERS_CONTACTS_DATA) = New List(Of I_PARTNERS_CONTACTS_DATA)
    Public ReadOnly Property ContactsData() As List(Of I_PARTNERS_CONTACTS_DATA) Implements I_PARTNERS_CONTACTS.ContactsData
        Get
            Return _ContactsData
        End Get
    End Property
    ''' <summary>
    ''' A plain backing field that starts at 0. Unlike the mapped fields it does not go through
    ''' SetFieldValue, so setting ParentId raises no data change and is kept only in this object.
    ''' </summary>
    Private _ParentId As Long
    Public Property ParentId() As Long Implements I_PARTNERS_CONTACTS.ParentId
        Get
            Return _ParentId
        End Get
        Set(value As Long)
            _ParentId = value
        End Set
    End Property

    ''' <summary>
    ''' Also a plain in-memory field that starts at 0. It is separate from the ID column value that
    ''' the base class keeps, and setting it does not change that column.
    ''' </summary>
    Private _ContactId As Long
    Public Property ContactId() As Long Implements I_PARTNERS_CONTACTS.ContactId
        Get
            Return _ContactId
        End Get
        Set(value As Long)
            _ContactId = value
        End Set
    End Property
End Class
