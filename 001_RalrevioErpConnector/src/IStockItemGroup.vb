''' <summary>
''' Group assignment of a stock item. IdParent points to the parent group. It is a plain Int64, so a
''' top-level group cannot carry Nothing there.
''' </summary>
Public Interface IStockItemGroup

    ''' <summary>
    ''' ID záznamu vlastnej tabuľky priradenej k skladovej položke.
    ''' </summary>
    ''' <returns>Long</returns>
    Property StockItems_IdRecord As Int64
    ''' <summary>
    ''' ID skladovej položky.
    ''' </summary>
    ''' <returns>Long</returns>
    Property StockItemId As Int64

    ''' <summary>
    ''' Pozícia skldovej skupiny v rámci synchr. súboru.
    ''' </summary>
    ''' <returns>String</returns>
    Property Ns_Number As String

    ''' <summary>
    ''' Kód skldovej skupiny.
    ''' </summary>
    ''' <returns>String</returns>
    Property Ns_Code As String

    ''' <summary>
    ''' Názov skladovej skupiny.
    ''' </summary>
    ''' <returns>String</returns>
    Property Name As String

    ''' <summary>
    ''' ID skupiny, do ktorej je priradená táto skupina, tj. nadradená skuŕina.
    ''' </summary>
    ''' <returns>Long</returns>
    Property IdParent As Int64

End Interface
