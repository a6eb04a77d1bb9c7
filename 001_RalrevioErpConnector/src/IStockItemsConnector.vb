Public Interface IStockItemsConnector

    ''' <summary>
    ''' Returns table descriptions that carry SQL and connection data, not loaded rows.
    ''' </summary>
    Function GetStockItems(options As WebApiLoadingOptions) As IEnumerable(Of ITableSql)

    ''' <summary>
    ''' Vráti zostatky dávkovej vlastnosti pre konkrétnej skladovej položky.
    ''' </summary>
    ''' <param name="stockItemId">Id skladovej položky.</param>
    ''' <param name="stockId">Id skladu.</param>
    ''' <param name="propertyNumber">Číslo dávkovej vlastnosti.</param>
    ''' <returns>Dotaz obsahujúci zostatky dávkovej vlastnosti pre konkrétnej skladovej položky.</returns>
    Function GetBalanceForBatchProperty(options As WebApiLoadingOptions,
                                        stockItemId As Int64,
                                        stockId As Int64,
                                        propertyNumber As Integer) As ITableSql

    ''' <summary>
    ''' Vráti zostatky dávkovej vlastnosti.
    ''' </summary>
    ''' <param name="propertyNumber">Číslo dávkovej vlastnosti.</param>
    ''' <returns>Dotaz obsahujúci zostatky dávkovej vlastnosti.</returns>
    Function GetBalanceForBatchProperty(options As WebApiLoadingOptions, propertyNumber As Integer) As ITableSql

    ''' <summary>
    ''' Balances for all items, in the same ITableSql form as the batch-property queries.
    ''' </summary>
    Function GetBalances(options As WebApiLoadingOptions) As ITableSql

    ''' <summary>
    ''' Gives a blank stock item to fill in and then pass to SaveStockItem.
    ''' </summary>
    Function GetEmptyStockItem() As I_STOCK_ITEMS
    ''' <summary>
    ''' Saves a single item. The outcome is reported through the returned Result.
    ''' </summary>
    Function SaveStockItem(stockItem As I_STOCK_ITEMS) As Result

End Interface
