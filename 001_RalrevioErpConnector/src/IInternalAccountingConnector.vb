''' <summary>
''' Returns ITableSql table definitions for one variant under the given loading options.
''' </summary>
Public Interface IInternalAccountingConnector
    Function GetIA(options As WebApiLoadingOptions, [variant] As Integer) As IEnumerable(Of ITableSql)
End Interface
