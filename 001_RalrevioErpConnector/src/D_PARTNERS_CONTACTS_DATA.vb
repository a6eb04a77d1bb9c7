''' <summary>
''' Maps one row of PARTNERS_CONTACTS_DATA onto an OrmD object in the same way as the bank-account
''' class. A nested ColumnNames class yields bare or table-qualified column names, and typed
''' properties pass the table name and a column name to the inherited GetFieldValue and
''' SetFieldValue. Private members expose those properties through I_PARTNERS_CONTACTS_DATA. Values
''' are held in the base class's store, not in fields of this class, and four of the ten listed
''' columns have typed properties.
''' </summary>
<Serializable()>
Public Class D_PARTNERS_CONTACTS_DATA
Inherits OrmD
Implements I_PARTNERS_CONTACTS_DATA

#Region " Inicialize"

        ''' <summary>
        ''' Returns Unit Name for this class
        ''' </summary>
        Public Shared ReadOnly Property UnitName() As String
            Get
                Return "Partners_Contacts_Data"
            End Get
        End Property

        ''' <summary>
        ''' Returns Table Name for this class
        ''' </summary>
        Public Shared ReadOnly Property DataTableName() As String
            Get
                ' The table key every typed property passes first; paTabeName in ColumnNames
                ' repeats it and must be kept equal.
                Return "PARTNERS_CONTACTS_DATA"
            End Get
        End Property

        ''' <summary>
        ''' Returns Table Name for this Instance of Class. Name can be changed. (In code (reporting), not in the database)
        ''' </summary>
        Public Overrides ReadOnly Property GetDataTableName() As String
            Get
                ' The properties below use DataTableName directly, so overriding this member does
                ' not change the key they read and write under.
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
            ' Both ids go unchanged to the OrmD constructor, with no check here for zero or
            ' negative values.
            MyBase.New(recordId, recordIdMaster)
        End Sub

#End Region

#Region " Column Names"

        ''' <summary>
        ''' ColumnNames.TEL_NUMBER() gives "TEL_NUMBER", while ColumnNames.TEL_NUMBER(True) gives
        ''' "PARTNERS_CONTACTS_DATA.TEL_NUMBER", the form needed when another table in the same
        ''' statement has a column of that name.
        ''' </summary>
        Public NotInheritable Class ColumnNames
            ''' <summary>
            ''' Same text as the outer DataTableName; renaming only one of them makes qualified
            ''' names disagree with the field-store key.
            ''' </summary>
            Private Const paTabeName As String = "PARTNERS_CONTACTS_DATA"

            Public Shared ReadOnly Property ID(Optional ByVal useTable As Boolean = False) As String
                Get
                    If Not useTable Then
                        Return "ID"
                    End If
                    Return paTabeName & ".ID"
                End Get
            End Property

            Public Shared ReadOnly Property ID_PARTNERS_CONTACTS(Optional ByVal useTable As Boolean = False) As String
                Get
                    If Not useTable Then
                        Return "ID_PARTNERS_CONTACTS"
                    End If
                    Return paTabeName & ".ID_PARTNERS_CONTACTS"
                End Get
            End Property

            Public Shared ReadOnly Property TYPE(Optional ByVal useTable As Boolean = False) As String
                Get
                    If Not useTable Then
                        Return "TYPE"
                    End If
                    Return paTabeName & ".TYPE"
                End Get
            End Property

            Public Shared ReadOnly Property DATA(Optional ByVal useTable As Boolean = False) As String
                Get
                    If Not useTable Then
                        Return "DATA"
                    End If
                    Return paTabeName & ".DATA"
                End Get
            End Property

            ''' <summary>
            ''' TEL_STATE, TEL_CITY and TEL_NUMBER are separate columns, and only TEL_NUMBER has a
            ''' typed property, so setting Tel_Number leaves the other two as they were.
            ''' </summary>
            Public Shared ReadOnly Property TEL_STATE(Optional ByVal useTable As Boolean = False) As String
                Get
                    If Not useTable Then
                        Return "TEL_STATE"
                    End If
                    Return paTabeName & ".TEL_STATE"
                End Get
            End Property

            Public Shared ReadOnly Property TEL_CITY(Optional ByVal useTable As Boolean = False) As String
                Get
                    If Not useTable Then
                        Return "TEL_CITY"
                    End If
                    Return paTabeName & ".TEL_CITY"
                End Get
            End Property

            Public Shared ReadOnly Property TEL_NUMBER(Optional ByVal useTable As Boolean = False) As String
                Get
                    If Not useTable Then
                        Return "TEL_NUMBER"
                    End If
                    Return paTabeName & ".TEL_NUMBER"
                End Get
            End Property

            ''' <summary>
            ''' Neither dial-code id nor IS_GLOBAL has a typed property in this class; they are
            ''' reachable here only by these names.
            ''' </summary>
            Public Shared ReadOnly Property ID_STATES_DIALCODE(Optional ByVal useTable As Boolean = False) As String
                Get
                    If Not useTable Then
                        Return "ID_STATES_DIALCODE"
                    End If
                    Return paTabeName & ".ID_STATES_DIALCODE"
                End Get
            End Property

            Public Shared ReadOnly Property ID_CITIES_DIALCODE(Optional ByVal useTable As Boolean = False) As String
                Get
                    If Not useTable Then
                        Return "ID_CITIES_DIALCODE"
                    End If
                    Return paTabeName & ".ID_CITIES_DIALCODE"
                End Get
            End Property

            Public Shared ReadOnly Property IS_GLOBAL(Optional ByVal useTable As Boolean = False) As String
                Get
                    If Not useTable Then
                        Return "IS_GLOBAL"
                    End If
                    Return paTabeName & ".IS_GLOBAL"
                End Get
            End Property
        End Class

#End Region

#Region " Instance Properties"

        ''' <summary>
        ''' The parameters pass unchanged to the field store.
        ''' </summary>
        <OrmRealDBName("Id_Partners_Contacts")>
        Public Overridable Overloads Property Id_Partners_Contacts(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Long
            Get
                ' The getter ignores param; it only reaches the setter.
                Return GetFieldValue(Of Long)(DataTableName, ColumnNames.ID_PARTNERS_CONTACTS)
            End Get
            Set(ByVal value As Long)
                ' The type argument is stated here and in the Data setter, while the Type and
                ' Tel_Number setters leave it to inference from value.
                SetFieldValue(Of Long)(value, DataTableName, ColumnNames.ID_PARTNERS_CONTACTS, param, raiseDataChange, isFromUser)
            End Set
        End Property
        ''' <summary>
        ''' Calls the public property with no arguments, so interface callers always write with
        ''' param Nothing, raiseDataChange True and isFromUser False, and a subclass override still
        ''' runs.
        ''' </summary>
        Private Property I_PARTNERS_CONTACTS_DATA_Id_Partners_Contacts As Long Implements I_PARTNERS_CONTACTS_DATA.Id_Partners_Contacts
            Get
                Return Id_Partners_Contacts()
            End Get
            Set(value As Long)
                Id_Partners_Contacts() = value
            End Set
        End Property

        <OrmRealDBName("Type")>
        Public Overridable Overloads Property Type(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
            Get
                Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.TYPE)
            End Get
            Set(ByVal value As Integer)
                ' Integer with no range check here, so any Integer value is stored as assigned.
                SetFieldValue(value, DataTableName, ColumnNames.TYPE, param, raiseDataChange, isFromUser)
            End Set
        End Property
        Private Property I_PARTNERS_CONTACTS_DATA_Type As Integer Implements I_PARTNERS_CONTACTS_DATA.Type
            Get
                Return Type()
            End Get
            Set(value As Integer)
                Type() = value
            End Set
        End Property

        <OrmRealDBName("Data")>
        Public Overridable Overloads Property Data(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
            Get
                Return GetFieldValue(Of String)(DataTableName, ColumnNames.DATA)
            End Get
            Set(ByVal value As String)
                ' Free text with no length or content check here; an empty string or Nothing
                ' reaches the store unchanged.
                SetFieldValue(Of String)(value, DataTableName, ColumnNames.DATA, param, raiseDataChange, isFromUser)
            End Set
        End Property
        Private Property I_PARTNERS_CONTACTS_DATA_Data As String Implements I_PARTNERS_CONTACTS_DATA.Data
            Get
                Return Data()
            End Get
            Set(value As String)
                Data() = value
            End Set
        End Property

        <OrmRealDBName("Tel_Number")>
        Public Overridable Overloads Property Tel_Number(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
            Get
                Return GetFieldValue(Of String)(DataTableName, ColumnNames.TEL_NUMBER)
            End Get
            Set(ByVal value As String)
                ' The number is stored as one string, without being split or normalised into the
                ' state and city columns.
                SetFieldValue(value, DataTableName, ColumnNames.TEL_NUMBER, param, raiseDataChange, isFromUser)
            End Set
        End Property
        Private Property I_PARTNERS_CONTACTS_DATA_Tel_Number As String Implements I_PARTNERS_CONTACTS_DATA.Tel_Number
            Get
                Return Tel_Number()
            End Get
            Set(value As String)
                Tel_Number() = value
            End Set
        End Property

#End Region

    End Class
