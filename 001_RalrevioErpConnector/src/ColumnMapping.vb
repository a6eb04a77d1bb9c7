''' <summary>
''' Maps original column name into (override) other name.
''' </summary>
<Serializable>
Public Class ColumnMapping
    ''' <summary>
    ''' Original column name (of DB column).
    ''' </summary>
    Public Property DBName As String
    ''' <summary>
    ''' New name for column (override DBName).
    ''' </summary>
    Public Property InterfaceName As String
    ''' <summary>
    ''' Default constructor.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Constructor which initializes DBName.
    ''' </summary>
    ''' <param name="dbName">Name of original column name (DBName) which should be maped.</param>
    Public Sub New(ByVal dbName As String)
        ' InterfaceName stays Nothing and IsCustomField stays False.
        Me.DBName = dbName
    End Sub

    ''' <summary>
    ''' Constructor which initializes DBName and mapping to custom field in interface..
    ''' </summary>
    ''' <param name="dbName">Name of original column name (DBName) which should be used in custom field.</param>
    ''' <param name="isCustomField">If true custom field is used as mapping. Otherwise original column is used.</param>
    Public Sub New(ByVal dbName As String, ByVal isCustomField As Boolean)
        ' InterfaceName stays Nothing, so only the database name and the custom-field choice are
        ' set.
        Me.DBName = dbName
        Me.IsCustomField = isCustomField
    End Sub

    ''' <summary>
    ''' Constructor which initializes original column and maped column.
    ''' </summary>
    ''' <param name="dbName">Name of original column name (DBName) which should be maped.</param>
    ''' <param name="interfaceName">Interface (new) name of mapped column.</param>
    Public Sub New(ByVal dbName As String, ByVal interfaceName As String, ByVal isCustomField As Boolean)
        ' Sets all three members; this is the only constructor that supplies both names and the
        ' custom-field flag together.
        Me.DBName = dbName
        Me.InterfaceName = interfaceName
        Me.IsCustomField = isCustomField
    End Sub

    ''' <summary>
    ''' Constructor which initializes original column and maped column.
    ''' </summary>
    ''' <param name="dbName">Name of original column name (DBName) which should be maped.</param>
    ''' <param name="interfaceName">Interface (new) name of mapped column.</param>
    Public Sub New(ByVal dbName As String, ByVal interfaceName As String)
        ' IsCustomField stays False, so the mapping targets the original column.
        Me.DBName = dbName
        Me.InterfaceName = interfaceName
    End Sub

    ''' <summary>
    ''' Determines whether column is mapped to custom field (in interface DataSet), or to original column (default).
    ''' </summary>
    Public Property IsCustomField As Boolean
End Class
