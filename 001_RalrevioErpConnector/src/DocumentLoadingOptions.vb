''' <summary>
''' Table loading options which can be passed to GetAllDocuments method of ConnectDB class
''' </summary>
Public Class DocumentLoadingOptions
    Inherits BaseTableLoadingOptions

    ''' <summary>
    ''' Compared case-insensitively by GetModulTableNames; Enclosures below is not compared anywhere
    ''' in this class.
    ''' </summary>
    Private Shared _DocItems As String = "DOCITEMS"
    Private Shared _Enclosures As String = "ENCLOSURES"

    ''' <summary>
    ''' Contains all table identifiers in new Document connected DataSet (DOCITEMS).
    ''' </summary>
    Public Shared ReadOnly Property DocItems As String
        Get
            Return _DocItems
        End Get
    End Property

    ''' <summary>
    ''' Contains all table identifiers in new Document connected DataSet (ENCLOSURES).
    ''' </summary>
    Public Shared ReadOnly Property Enclosures As String
        Get
            Return _Enclosures
        End Get
    End Property

    ''' <summary>
    ''' Gets all table names whose data will be loaded with specific option (or added to DataSet). There is always
    ''' delivered table name in DataSet - parameter table. This function returns all names of tables whose load will
    ''' extend the returned DataSet.
    ''' </summary>
    ''' <param name="table">Base table of loading options.</param>
    ''' <returns>List of tables which is connected with base table and which are skipped or loaded to DataSet.</returns>
    Public Overrides Function GetModulTableNames(table As String) As IEnumerable(Of String)
        ' Unlike the base, the passed table itself is not added. Any name other than DOCITEMS or
        ' ALL yields an empty list.
        Dim paResult As New List(Of String)
        ' The table argument must not be Nothing, or Equals throws. Comparison uses
        ' current-culture case folding, so docitems and All both match.
        If table.Equals(DocItems, StringComparison.CurrentCultureIgnoreCase) _
            OrElse table.Equals(WebApiLoadingOptions.AllTables, StringComparison.CurrentCultureIgnoreCase) _
        Then
            paResult.Add(D_DOCUMENT_ITEMS.DataTableName)
        End If

        Return paResult
    End Function
End Class
