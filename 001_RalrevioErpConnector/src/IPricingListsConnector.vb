''' <summary>
''' Three loaders return ITableSql table definitions for partner pricing lists, partner
''' stock-item-group pricing lists and catalog pricing lists; only the catalog loader also takes a
''' catalog code.
''' </summary>
Public Interface IPricingListsConnector
    Function GetPartnersPricingLists(ByVal options As WebApiLoadingOptions) As IEnumerable(Of ITableSql)
    Function GetPartnersSIGroupPricingLists(ByVal options As WebApiLoadingOptions) As IEnumerable(Of ITableSql)
    Function GetCatalogPricingLists(ByVal options As WebApiLoadingOptions, ByVal pricingCatalogCode As String) As IEnumerable(Of ITableSql)
End Interface
