' Maps one row of the SHARED_ENCLOSURES table onto an object built on OrmD. ColumnNames yields
' column names, either bare or qualified by the table. The typed properties read and write their
' fields through the inherited GetFieldValue and SetFieldValue, keyed by DataTableName and one of
' those names. Private members route I_iD_SHARED_ENCLOSURES calls to the typed properties with
' default arguments. ParentId lives in a plain Long field outside OrmD's field store. The Option
' lines take effect only when the CONFIG symbol is not "Debug".
#If CONFIG <> "Debug" Then
Option Strict On
Option Explicit On
Option Infer Off
#End If

Imports System

''' <summary>Object for data of table SHARED_ENCLOSURES
''' <para>Code name for access is SHARED_ENCLOSURES </para>
''' </summary>
<Serializable()> _
Public Class iD_SHARED_ENCLOSURES

    Inherits OrmD
    Implements I_iD_SHARED_ENCLOSURES

#Region "Nested types"
    ''' <summary>
    ''' Lists seventeen SHARED_ENCLOSURES columns, of which only NAME, DESCRIPTION, EXTENSION and
    ''' IS_DEFAULT back typed properties here. Each property yields the bare name by default, or the
    ''' name prefixed with paTabeName and a dot when useTable is True. For example,
    ''' ENCLOSURE_VIEW_CAROUSEL(True) gives "SHARED_ENCLOSURES.ENCLOSURE_VIEW_CAROUSEL".
    ''' </summary>
    Public NotInheritable Class ColumnNames

        '''<summary>Full name is: SHARED_ENCLOSURES.ID</summary>
        Public Shared ReadOnly Property ID(Optional ByVal useTable As Boolean = False) As String
            Get
                ' Since useTable is a Boolean, the Else branch runs only for True, giving
                ' "SHARED_ENCLOSURES.ID".
                If useTable = False Then
                    Return "ID"
                Else
                    Return paTabeName & ".ID"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.ID_FK</summary>
        Public Shared ReadOnly Property ID_FK(Optional ByVal useTable As Boolean = False) As String
            Get
                ' No typed property here reads ID_FK. The ParentId property further down is a
                ' separate field and is not loaded from this column.
                If useTable = False Then
                    Return "ID_FK"
                Else
                    Return paTabeName & ".ID_FK"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.MODULE_ID</summary>
        Public Shared ReadOnly Property MODULE_ID(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "MODULE_ID"
                Else
                    Return paTabeName & ".MODULE_ID"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.NAME</summary>
        Public Shared ReadOnly Property NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                ' The Name property passes this string to GetFieldValue and SetFieldValue, so
                ' changing it points that property at another field.
                If useTable = False Then
                    Return "NAME"
                Else
                    Return paTabeName & ".NAME"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.DESCRIPTION</summary>
        Public Shared ReadOnly Property DESCRIPTION(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "DESCRIPTION"
                Else
                    Return paTabeName & ".DESCRIPTION"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.DESCRIPTION_RTF</summary>
        Public Shared ReadOnly Property DESCRIPTION_RTF(Optional ByVal useTable As Boolean = False) As String
            Get
                ' DESCRIPTION_RTF is a separate column from DESCRIPTION, and the Description
                ' property reads and writes only the latter.
                If useTable = False Then
                    Return "DESCRIPTION_RTF"
                Else
                    Return paTabeName & ".DESCRIPTION_RTF"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.ENCLOSURE_VIEW</summary>
        Public Shared ReadOnly Property ENCLOSURE_VIEW(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "ENCLOSURE_VIEW"
                Else
                    Return paTabeName & ".ENCLOSURE_VIEW"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.EXTENSION</summary>
        Public Shared ReadOnly Property EXTENSION(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "EXTENSION"
                Else
                    Return paTabeName & ".EXTENSION"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.ENCLOSURE</summary>
        Public Shared ReadOnly Property ENCLOSURE(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "ENCLOSURE"
                Else
                    Return paTabeName & ".ENCLOSURE"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.IS_DEFAULT</summary>
        Public Shared ReadOnly Property IS_DEFAULT(Optional ByVal useTable As Boolean = False) As String
            Get
                ' The Is_Default property below reads this column as Integer, not Boolean.
                If useTable = False Then
                    Return "IS_DEFAULT"
                Else
                    Return paTabeName & ".IS_DEFAULT"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.OPERATION_FLAG</summary>
        Public Shared ReadOnly Property OPERATION_FLAG(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "OPERATION_FLAG"
                Else
                    Return paTabeName & ".OPERATION_FLAG"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.ID_EXTERNAL</summary>
        Public Shared ReadOnly Property ID_EXTERNAL(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "ID_EXTERNAL"
                Else
                    Return paTabeName & ".ID_EXTERNAL"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.FILE_ENCLOSURE</summary>
        Public Shared ReadOnly Property FILE_ENCLOSURE(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "FILE_ENCLOSURE"
                Else
                    Return paTabeName & ".FILE_ENCLOSURE"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.FILE_PATH_TRUE</summary>
        Public Shared ReadOnly Property FILE_PATH_TRUE(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "FILE_PATH_TRUE"
                Else
                    Return paTabeName & ".FILE_PATH_TRUE"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.EVID_KEY</summary>
        Public Shared ReadOnly Property EVID_KEY(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "EVID_KEY"
                Else
                    Return paTabeName & ".EVID_KEY"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.ENCLOSURE_VIEW_CAROUSEL</summary>
        Public Shared ReadOnly Property ENCLOSURE_VIEW_CAROUSEL(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "ENCLOSURE_VIEW_CAROUSEL"
                Else
                    Return paTabeName & ".ENCLOSURE_VIEW_CAROUSEL"
                End If
            End Get
        End Property

        '''<summary>Full name is: SHARED_ENCLOSURES.REPORT_KEY</summary>
        Public Shared ReadOnly Property REPORT_KEY(Optional ByVal useTable As Boolean = False) As String
            Get
                If useTable = False Then
                    Return "REPORT_KEY"
                Else
                    Return paTabeName & ".REPORT_KEY"
                End If
            End Get
        End Property

#Region "Private declarations"
        '''<summary>Name of the table</summary>
        Private Const paTabeName As String = "SHARED_ENCLOSURES"
#End Region

    End Class
#End Region

#Region "Table and column names and constants definitions for current class"
    '''<summary>Name of class for manipulation with data</summary>
    Public Shared Shadows ReadOnly Property UnitName() As String
        Get
            ' Returns the mixed-case "Shared_Enclosures", which is not the same string as the
            ' upper-case "SHARED_ENCLOSURES" from DataTableName. Being Shared and Shadows, it is
            ' picked by the type the caller names.
            Return "Shared_Enclosures"
        End Get
    End Property

    '''<summary>Access name to data</summary>
    Public Shared Shadows ReadOnly Property DataTableName() As String
        Get
            Return "SHARED_ENCLOSURES"
        End Get
    End Property

    ''' <summary>
    ''' Shared properties cannot be overridden, so this instance override gives OrmD-typed callers
    ''' the table name of the runtime class.
    ''' </summary>
    Public Overrides ReadOnly Property GetDataTableName() As String
        Get
            Return DataTableName
        End Get
    End Property
#End Region

#Region " Public methods for class  "

    ''' <summary>
    ''' The getter asks GetFieldValue(Of String) for the NAME field of SHARED_ENCLOSURES. The setter
    ''' passes the value with param, raiseDataChange and isFromUser to SetFieldValue(Of String).
    ''' Because the parameters are optional, Name() = "x" writes with param Nothing, raiseDataChange
    ''' True and isFromUser False.
    ''' </summary>
    <OrmRealDBName("Name")> _
    Public Overloads Overridable Property Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, _
        Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.NAME)
        End Get
        Set(ByVal Value As String)
            Me.SetFieldValue(Of String)(Value, DataTableName, ColumnNames.NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' This member is private, so it is reachable only through an I_iD_SHARED_ENCLOSURES reference.
    ''' It forwards to Name() with no arguments, so interface writes always use the default flags.
    ''' </summary>
    Private Property I_iD_SHARED_ENCLOSURES_Name As String Implements I_iD_SHARED_ENCLOSURES.Name
        Get
            Return Name()
        End Get
        Set(value As String)
            Name() = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the DESCRIPTION column only, never DESCRIPTION_RTF.
    ''' </summary>
    <OrmRealDBName("Description")> _
    Public Overloads Overridable Property Description(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, _
        Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.DESCRIPTION)
        End Get
        Set(ByVal Value As String)
            Me.SetFieldValue(Of String)(Value, DataTableName, ColumnNames.DESCRIPTION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Interface writes go through Description() with default arguments, so the caller cannot
    ''' suppress raiseDataChange.
    ''' </summary>
    Private Property I_iD_SHARED_ENCLOSURES_Description As String Implements I_iD_SHARED_ENCLOSURES.Description
        Get
            Return Description()
        End Get
        Set(value As String)
            Description() = value
        End Set
    End Property

    ''' <summary>
    ''' Typed as String, with the same get and set path as Name but keyed by the EXTENSION column.
    ''' </summary>
    <OrmRealDBName("Extension")> _
    Public Overloads Overridable Property Extension(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, _
        Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return Me.GetFieldValue(Of String)(DataTableName, ColumnNames.EXTENSION)
        End Get
        Set(ByVal Value As String)
            Me.SetFieldValue(Of String)(Value, DataTableName, ColumnNames.EXTENSION, param, raiseDataChange, isFromUser)
        End Set
    End Property
    Private Property I_iD_SHARED_ENCLOSURES_Extension As String Implements I_iD_SHARED_ENCLOSURES.Extension
        Get
            Return Extension()
        End Get
        Set(value As String)
            Extension() = value
        End Set
    End Property

    ''' <summary>
    ''' Typed as Integer rather than Boolean, so any whole number can be read or written. For
    ''' example, Is_Default() = 1 stores 1 with raiseDataChange True.
    ''' </summary>
    <OrmRealDBName("Is_Default")> _
    Public Overloads Overridable Property Is_Default(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, _
        Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            Return Me.GetFieldValue(Of Integer)(DataTableName, ColumnNames.IS_DEFAULT)
        End Get
        Set(ByVal Value As Integer)
            Me.SetFieldValue(Of Integer)(Value, DataTableName, ColumnNames.IS_DEFAULT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Keeps the Integer type across the interface, so interface callers see the same stored number
    ''' rather than a True or False value.
    ''' </summary>
    Private Property I_iD_SHARED_ENCLOSURES_Is_Default As Integer Implements I_iD_SHARED_ENCLOSURES.Is_Default
        Get
            Return Is_Default()
        End Get
        Set(value As Integer)
            Is_Default() = value
        End Set
    End Property

    ''' <summary>
    ''' Ctor.
    ''' </summary>
    Public Sub New()
        ' Adds no setup beyond OrmD's own parameterless constructor, so ParentId starts at 0.
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Ctor.
    ''' </summary>
    Public Sub New(ByVal recordId As Long, ByVal recordIdMaster As Long)
        ' Hands both identifiers to the OrmD constructor without keeping either in this class.
        MyBase.New(recordId, recordIdMaster)
    End Sub

#End Region

#Region "Public properties"
    ''' <summary>
    ''' ParentId is held in this plain field, not through SetFieldValue, so setting it raises no
    ''' data-change through that path and it has no ColumnNames entry. It is 0 until assigned. As a
    ''' non-NonSerialized field of a Serializable class, it is included when the object is
    ''' serialized.
    ''' </summary>
    Private _ParentId As Long
    ''' <summary>
    ''' Implements the interface member directly on the public property, so class and interface
    ''' callers reach the same field.
    ''' </summary>
    Public Property ParentId As Long Implements I_iD_SHARED_ENCLOSURES.ParentId
        Get
            Return _ParentId
        End Get
        Set(value As Long)
            _ParentId = value
        End Set
    End Property

#End Region

End Class
