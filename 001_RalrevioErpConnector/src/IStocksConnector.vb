''' <summary>
''' Returns ITableSql table definitions for stocks under the given loading options.
''' </summary>
Public Interface IStocksConnector
    Function GetStocks(options As WebApiLoadingOptions) As IEnumerable(Of ITableSql)
End Interface
