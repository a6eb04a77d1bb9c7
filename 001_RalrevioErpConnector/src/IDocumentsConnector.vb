''' <summary>
''' Declares what a document connector must provide: blank document creation, batch saving that
''' returns results, deletion by number, and option-driven loading of documents and document types.
''' </summary>
Public Interface IDocumentsConnector

    Function GetEmptyDocument() As I_DOCUMENTS
    Function SaveDocuments(documents As IEnumerable(Of I_DOCUMENTS)) As IEnumerable(Of Result)
    Function Delete(number As DocumentNumber) As Result
    Function GetDocuments(options As WebApiLoadingOptions, documentTypeId As Int64) As IEnumerable(Of ITableSql)
    Function GetDocumentTypes(options As WebApiLoadingOptions) As IEnumerable(Of ITableSql)

End Interface
