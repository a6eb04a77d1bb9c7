''' <summary>
''' Creates empty partner records, saves batches of them returning Results, and lists partner table
''' definitions.
''' </summary>
Public Interface IPartnersConnector
    Function GetEmptyPartner() As I_PARTNERS
    Function SavePartners(partners As IEnumerable(Of I_PARTNERS)) As IEnumerable(Of Result)
    Function GetPartners(options As WebApiLoadingOptions) As IEnumerable(Of ITableSql)
End Interface
