''' <summary>
''' Loads enclosure table definitions for one record id under the given loading options.
''' </summary>
Public Interface IEnclosuresConnector

    Function GetEnclosure(options As WebApiLoadingOptions, idRecord As Int64) As IEnumerable(Of ITableSql)

End Interface
