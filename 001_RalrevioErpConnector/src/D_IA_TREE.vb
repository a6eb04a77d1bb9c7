
'''<summary>
'''Class representing table D_IA_TREE.
''' </summary>
<Serializable()>
Public Class D_IA_TREE
    Inherits Connector.OrmD
    Implements I_IA_TREE

#Region "IA_TREE - Constants"

    ''' <summary>
    ''' Shared, so it can be read without an instance. It differs from DataTableName only in letter
    ''' case ("Ia_Tree" versus "IA_TREE"), so the two are not interchangeable wherever a comparison
    ''' is case-sensitive.
    ''' </summary>
    Public Shared ReadOnly Property UnitName() As String
        Get
            Return "Ia_Tree"
        End Get
    End Property

    ''' <summary>
    ''' Every GetFieldValue and SetFieldValue call in this class passes this value as the table key,
    ''' and GetDataTableName returns it. Renaming the table here changes both paths together.
    ''' </summary>
    Public Shared ReadOnly Property DataTableName() As String
        Get
            Return "IA_TREE"
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Backing store for Ordinal. Unlike the column-backed properties, it is a plain instance
    ''' field: it starts at 0 for each new object and is never passed through GetFieldValue or
    ''' SetFieldValue.
    ''' </summary>
    Private _Ordinal As Integer

    ''' <summary>
    ''' Lets base-class code that holds only an OrmD instance learn the table name. It returns the
    ''' shared DataTableName, so every instance of this class reports "IA_TREE".
    ''' </summary>
    Public Overrides ReadOnly Property GetDataTableName() As String
        Get
            Return DataTableName
        End Get
    End Property

    ''' <summary>
    ''' Brackets are needed because Variant is a reserved word in Visual Basic. The column key is
    ''' ColumnNames.[VARIANT] called with no argument, so useTable is False and the bare name
    ''' "VARIANT" is used, not "IA_TREE.VARIANT".
    ''' </summary>
    Public Overridable Property [Variant](Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Integer
        Get
            ' The getter ignores all three optional arguments; they only matter when setting.
            Return GetFieldValue(Of Integer)(DataTableName, D_IA_TREE.ColumnNames.[VARIANT])
        End Get
        Set(value As Integer)
            ' Forwards the value and the three optional arguments unchanged. When they are
            ' omitted, raiseDataChange defaults to True and isFromUser to False, so a plain
            ' assignment raises the data-change path and is not marked as user input.
            SetFieldValue(Of Integer)(value, DataTableName, D_IA_TREE.ColumnNames.[VARIANT], param, raiseDataChange, isFromUser)
        End Set
    End Property
    ''' <summary>
    ''' Explicit private implementation of the interface member, carrying the database name through
    ''' OrmRealDBName. It delegates to the public property with default arguments, so a set through
    ''' I_IA_TREE behaves like [Variant](Nothing, True, False) = value. The same pattern repeats for
    ''' every interface wrapper below.
    ''' </summary>
    <OrmRealDBName("Variant")>
    Private Property I_IA_TREE_Variant As Integer Implements I_IA_TREE.Variant
        Get
            Return [Variant]
        End Get
        Set(value As Integer)
            [Variant] = value
        End Set
    End Property
    ''' <summary>
    ''' Typed Long, the same width as the Int64 record IDs taken by the second constructor, so a
    ''' parent reference can hold any record ID without narrowing.
    ''' </summary>
    Public Overridable Property Id_Parent(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Long
        Get
            Return GetFieldValue(Of Long)(DataTableName, D_IA_TREE.ColumnNames.ID_PARENT)
        End Get
        Set(value As Long)
            ' Uses the same forwarding rule as the other setters. The value is stored as given;
            ' nothing here checks that the parent exists or differs from this record.
            SetFieldValue(Of Long)(value, DataTableName, D_IA_TREE.ColumnNames.ID_PARENT, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Id_Parent")>
    Private Property I_IA_TREE_Id_Parent As Long Implements I_IA_TREE.Id_Parent
        Get
            Return Id_Parent
        End Get
        Set(value As Long)
            Id_Parent = value
        End Set
    End Property
    ''' <summary>
    ''' Stored and returned as an opaque String; this class neither parses it nor keeps it
    ''' consistent with Id_Parent or Tree_Level. Whoever changes one of them must update the others.
    ''' </summary>
    Public Overridable Property Tree_Parents(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, D_IA_TREE.ColumnNames.TREE_PARENTS)
        End Get
        Set(value As String)
            SetFieldValue(Of String)(value, DataTableName, D_IA_TREE.ColumnNames.TREE_PARENTS, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Tree_Parents")>
    Private Property I_IA_TREE_Tree_Parents As String Implements I_IA_TREE.Tree_Parents
        Get
            Return Tree_Parents
        End Get
        Set(value As String)
            Tree_Parents = value
        End Set
    End Property
    ''' <summary>
    ''' Integer column read and written through the generic store. No range check is applied here,
    ''' so zero or negative values pass straight to SetFieldValue.
    ''' </summary>
    Public Overridable Property Tree_Level(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Integer
        Get
            Return GetFieldValue(Of Integer)(DataTableName, D_IA_TREE.ColumnNames.TREE_LEVEL)
        End Get
        Set(value As Integer)
            SetFieldValue(Of Integer)(value, DataTableName, D_IA_TREE.ColumnNames.TREE_LEVEL, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Tree_Level")>
    Private Property I_IA_TREE_Tree_Level As Integer Implements I_IA_TREE.Tree_Level
        Get
            Return Tree_Level
        End Get
        Set(value As Integer)
            Tree_Level = value
        End Set
    End Property
    ''' <summary>
    ''' String column; the ColumnNames.NAME key resolves to "NAME" because useTable is left False.
    ''' </summary>
    Public Overridable Property Name(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, D_IA_TREE.ColumnNames.NAME)
        End Get
        Set(value As String)
            SetFieldValue(Of String)(value, DataTableName, D_IA_TREE.ColumnNames.NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Name")>
    Private Property I_IA_TREE_Name As String Implements I_IA_TREE.Name
        Get
            Return Name
        End Get
        Set(value As String)
            Name = value
        End Set
    End Property
    ''' <summary>
    ''' Held as Integer rather than Boolean, so callers compare against numeric values. Any integer
    ''' reaches the store unchanged.
    ''' </summary>
    Public Overridable Property Is_Breakdown(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Integer
        Get
            Return GetFieldValue(Of Integer)(DataTableName, D_IA_TREE.ColumnNames.IS_BREAKDOWN)
        End Get
        Set(value As Integer)
            SetFieldValue(Of Integer)(value, DataTableName, D_IA_TREE.ColumnNames.IS_BREAKDOWN, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Is_Breakdown")>
    Private Property I_IA_TREE_Is_Breakdown As Integer Implements I_IA_TREE.Is_Breakdown
        Get
            Return Is_Breakdown
        End Get
        Set(value As Integer)
            Is_Breakdown = value
        End Set
    End Property
    ''' <summary>
    ''' String column keyed by "CODE". No uniqueness or format rule is enforced in this class.
    ''' </summary>
    Public Overridable Property Code(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, D_IA_TREE.ColumnNames.CODE)
        End Get
        Set(value As String)
            SetFieldValue(Of String)(value, DataTableName, D_IA_TREE.ColumnNames.CODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Code")>
    Private Property I_IA_TREE_Code As String Implements I_IA_TREE.Code
        Get
            Return Code
        End Get
        Set(value As String)
            Code = value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes NS_CODE. Its ColumnNames neighbour ID_NS has no matching property here, so
    ''' the two are not linked by this class.
    ''' </summary>
    Public Overridable Property Ns_Code(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, D_IA_TREE.ColumnNames.NS_CODE)
        End Get
        Set(value As String)
            SetFieldValue(Of String)(value, DataTableName, D_IA_TREE.ColumnNames.NS_CODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Ns_Code")>
    Private Property I_IA_TREE_Ns_Code As String Implements I_IA_TREE.Ns_Code
        Get
            Return Ns_Code
        End Get
        Set(value As String)
            Ns_Code = value
        End Set
    End Property
    ''' <summary>
    ''' String column keyed by NS_EVID_CODE, with the same get and set forwarding as the other
    ''' column-backed properties.
    ''' </summary>
    Public Overridable Property Ns_Evid_Code(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, D_IA_TREE.ColumnNames.NS_EVID_CODE)
        End Get
        Set(value As String)
            SetFieldValue(Of String)(value, DataTableName, D_IA_TREE.ColumnNames.NS_EVID_CODE, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Ns_Evid_Code")>
    Private Property I_IA_TREE_Ns_Evid_Code As String Implements I_IA_TREE.Ns_Evid_Code
        Get
            Return Ns_Evid_Code
        End Get
        Set(value As String)
            Ns_Evid_Code = value
        End Set
    End Property
    ''' <summary>
    ''' Although named as a number, this column is typed String here, so leading zeros or non-digit
    ''' characters are kept as stored.
    ''' </summary>
    Public Overridable Property Ns_Number(Optional param As Object = Nothing, Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, D_IA_TREE.ColumnNames.NS_NUMBER)
        End Get
        Set(value As String)
            SetFieldValue(Of String)(value, DataTableName, D_IA_TREE.ColumnNames.NS_NUMBER, param, raiseDataChange, isFromUser)
        End Set
    End Property
    <OrmRealDBName("Ns_Number")>
    Private Property I_IA_TREE_Ns_Number As String Implements I_IA_TREE.Ns_Number
        Get
            Return Ns_Number
        End Get
        Set(value As String)
            Ns_Number = value
        End Set
    End Property

    ''' <summary>
    ''' Parameterless construction; any initial field state comes entirely from OrmD.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Passes both 64-bit IDs straight to the OrmD constructor; this class adds no validation of
    ''' either value.
    ''' </summary>
    Public Sub New(ByVal recordId As Int64, ByVal recordIdMaster As Int64)
        MyBase.New(recordId, recordIdMaster)
    End Sub

    ''' <summary>
    ''' Implements the interface member directly on the backing field instead of going through
    ''' SetFieldValue. Assigning it therefore neither raises the data-change path nor touches the
    ''' TREE_ORDINAL column, and its value is lost when a new instance is made.
    ''' </summary>
    Public Property Ordinal As Integer Implements I_IA_TREE.Ordinal
        Get
            Return _Ordinal
        End Get
        Set(value As Integer)
            _Ordinal = value
        End Set
    End Property

    ''' <summary>
    '''Sealed class that contains name of columns of the IA_TREE.
    ''' </summary>
    Public NotInheritable Class ColumnNames

        ''' <summary>
        ''' Holds the same text as DataTableName, but the qualified names below embed "IA_TREE." as
        ''' literals. Changing this constant alone leaves every qualified column name unchanged.
        ''' </summary>
        Private Const paTabeName As String = "IA_TREE"
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Tree record ID
        ''' </summary>
        Public Shared ReadOnly Property ID(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "ID"
                End If
                Return "IA_TREE.ID"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent rrecord verifications
        ''' </summary>
        Public Shared ReadOnly Property [VARIANT](Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "VARIANT"
                End If
                Return "IA_TREE.VARIANT"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Parent
        ''' </summary>
        Public Shared ReadOnly Property ID_PARENT(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "ID_PARENT"
                End If
                Return "IA_TREE.ID_PARENT"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Tree of parents
        ''' </summary>
        Public Shared ReadOnly Property TREE_PARENTS(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "TREE_PARENTS"
                End If
                Return "IA_TREE.TREE_PARENTS"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Level in the breakdown
        ''' </summary>
        Public Shared ReadOnly Property TREE_LEVEL(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "TREE_LEVEL"
                End If
                Return "IA_TREE.TREE_LEVEL"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Poradove cislo
        ''' </summary>
        Public Shared ReadOnly Property TREE_ORDINAL(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "TREE_ORDINAL"
                End If
                Return "IA_TREE.TREE_ORDINAL"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Name
        ''' </summary>
        Public Shared ReadOnly Property NAME(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "NAME"
                End If
                Return "IA_TREE.NAME"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Decomposition
        ''' </summary>
        Public Shared ReadOnly Property IS_BREAKDOWN(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "IS_BREAKDOWN"
                End If
                Return "IA_TREE.IS_BREAKDOWN"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Text value
        ''' </summary>
        Public Shared ReadOnly Property VALUE_TEXT(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "VALUE_TEXT"
                End If
                Return "IA_TREE.VALUE_TEXT"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Inactive
        ''' </summary>
        Public Shared ReadOnly Property INACTIVE(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "INACTIVE"
                End If
                Return "IA_TREE.INACTIVE"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Code
        ''' </summary>
        Public Shared ReadOnly Property CODE(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "CODE"
                End If
                Return "IA_TREE.CODE"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent IDENTIFIER OMEGA
        ''' </summary>
        Public Shared ReadOnly Property GUID_OMEGA(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "GUID_OMEGA"
                End If
                Return "IA_TREE.GUID_OMEGA"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Export OMEGA
        ''' </summary>
        Public Shared ReadOnly Property IS_EXPORTED(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "IS_EXPORTED"
                End If
                Return "IA_TREE.IS_EXPORTED"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Pointer to Entity of Inventory
        ''' </summary>
        Public Shared ReadOnly Property ID_NS(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "ID_NS"
                End If
                Return "IA_TREE.ID_NS"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Entity_Code
        ''' </summary>
        Public Shared ReadOnly Property NS_CODE(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "NS_CODE"
                End If
                Return "IA_TREE.NS_CODE"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Document_Of_Inventory
        ''' </summary>
        Public Shared ReadOnly Property NS_EVID_CODE(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "NS_EVID_CODE"
                End If
                Return "IA_TREE.NS_EVID_CODE"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Document_Number_Identifier
        ''' </summary>
        Public Shared ReadOnly Property NS_NUMBER(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "NS_NUMBER"
                End If
                Return "IA_TREE.NS_NUMBER"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent Creation date
        ''' </summary>
        Public Shared ReadOnly Property DATE_ADD(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "DATE_ADD"
                End If
                Return "IA_TREE.DATE_ADD"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table IA_TREE that represent IDENTIFIER DOCUMENT NUMBER
        ''' </summary>
        Public Shared ReadOnly Property GUID_EVIDENCE(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "GUID_EVIDENCE"
                End If
                Return "IA_TREE.GUID_EVIDENCE"
            End Get
        End Property
    End Class

End Class
