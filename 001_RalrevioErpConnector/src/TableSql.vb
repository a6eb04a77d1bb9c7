''' <summary>
''' Trieda obsahuje Name tabulky ktorá bude nahradená v sql a s ktorou sa pracuje. A samotný syntax pre nahradenie daného SQL textu
''' </summary>
<Serializable()>
Public Class TableSql
    Implements ITableSql

    Public Property Name As String Implements ITableSql.Name
    Public Property Sql As String Implements ITableSql.Sql

    ''' <summary>
    ''' Definuje podtabulky, pre ktoré platia rovnaké pravidlá ako pre hlavnú tabuľku
    ''' </summary>
    Public Property SubTables As List(Of ITableSql) Implements ITableSql.SubTables
    Public Property ConnectionString As String Implements ITableSql.ConnectionString

    ''' <summary>
    ''' Dovoľuje mapovať stĺpce pri Update-e do ERP-u
    ''' </summary>
    Public Property ColumnsMapping As List(Of ColumnMapping) Implements ITableSql.ColumnsMapping

    Public Property HtmlFormattableColumns As List(Of String) Implements ITableSql.HtmlFormattableColumns

    Public Property PrimaryKey As String Implements ITableSql.PrimaryKey
    Public Property MasterKey As String Implements ITableSql.MasterKey
    Public Property ForeignKey As String Implements ITableSql.ForeignKey
    Public Property ParentKey As String Implements ITableSql.ParentKey

    Public Property MainTableIsFiltered As Boolean Implements ITableSql.MainTableIsFiltered

    ''' <summary>
    ''' SubTables and ColumnsMapping start as empty lists, but their public setters can still
    ''' replace them with Nothing. HtmlFormattableColumns stays Nothing until set.
    ''' </summary>
    Public Sub New(ByVal name As String)
        Me.Name = name
        SubTables = New List(Of ITableSql)
        ColumnsMapping = New List(Of ColumnMapping)
    End Sub

    Public Sub New(ByVal name As String, ByVal sql As String)
        Me.New(name)
        Me.Sql = sql
    End Sub

    ''' <summary>
    ''' No duplicate check; the same sub-table can be added more than once.
    ''' </summary>
    Public Sub AddSubTable(ByVal subtable As ITableSql)
        Me.SubTables.Add(subtable)
    End Sub

    ''' <summary>
    ''' Sets mapping between columns for modules windows and datatabase columns.
    ''' Mapping is used for Insert and Update progress. 
    ''' </summary>
    ''' <param name="columnMapping">Mapping between columns name</param>
    Public Sub AddColumnMapping(ByVal columnMapping As ColumnMapping)
        ' Mappings are appended in call order.
        ColumnsMapping.Add(columnMapping)
    End Sub

End Class
