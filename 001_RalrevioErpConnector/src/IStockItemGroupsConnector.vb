''' <summary>
''' Returns ITableSql table definitions for stock item groups under the given loading options.
''' </summary>
Public Interface IStockItemGroupsConnector
    Function GetStockItemGroups(options As WebApiLoadingOptions) As IEnumerable(Of ITableSql)
End Interface
