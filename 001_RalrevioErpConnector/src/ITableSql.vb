Imports System.Collections.Generic

''' <summary>
''' Reprezentuje zapuzdrenie tabuľky v Dátovom Exporte.
''' </summary>
Public Interface ITableSql
    ''' <summary>
    ''' Name of this table within the export.
    ''' </summary>
    Property Name() As String
    Property Sql() As String
    ''' <summary>
    ''' Child tables nest here, so one ITableSql can describe a whole hierarchy together with its
    ''' key fields.
    ''' </summary>
    Property SubTables() As List(Of ITableSql)
    ''' <summary>
    ''' Zdrojove connection string na ktorom sa ma SQL tejto tabulky vykonat.
    ''' </summary>
    Property ConnectionString() As String

    Property ColumnsMapping() As List(Of ColumnMapping)

    Property HtmlFormattableColumns As List(Of String)

    Property PrimaryKey() As String
    Property MasterKey() As String
    Property ForeignKey() As String
    Property ParentKey() As String
    Property MainTableIsFiltered() As Boolean
End Interface
