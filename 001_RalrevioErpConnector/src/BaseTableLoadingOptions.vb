''' <summary>
''' Table loading options which can be passed to GetAllDocuments method of ConnectDB class
''' </summary>
Public MustInherit Class BaseTableLoadingOptions
    ''' <summary>
    ''' Gets all table names whose data will be loaded with specific option (or added to DataSet). There is always
    ''' delivered table name in DataSet - parameter table. This function returns all names of tables whose load will
    ''' extend the returned DataSet.
    ''' </summary>
    ''' <param name="table">Base table of loading options.</param>
    ''' <returns>List of tables which is connected with base table and which are skipped or loaded to DataSet.</returns>
    Public Overridable Function GetModulTableNames(table As String) As IEnumerable(Of String)
        ' The default returns only the base table. Overrides may return a different list, so
        ' callers cannot assume the passed table is in the result.
        Return New String() {table}
    End Function
End Class
