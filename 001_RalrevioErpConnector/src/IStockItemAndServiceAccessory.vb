''' <summary>
''' Accessory link. StockItemId is the owning item and StockItems_IdRecord is the accessory. Order
''' sets the listing order, and Amount is counted in MeasureUnit.
''' </summary>
Public Interface IStockItemAndServiceAccessory
    ''' <summary>
    ''' Id príslušenstva.
    ''' </summary>
    Property StockItems_IdRecord As Int64
    ''' <summary>
    ''' Id skladovej položky.
    ''' </summary>
    Property StockItemId As Int64

    ''' <summary>
    ''' Poradie.
    ''' </summary>
    Property [Order] As Integer

    ''' <summary>
    ''' Sys. kód skladovej položky.
    ''' </summary>
    Property StockItemsNsNumber As String

    ''' <summary>
    ''' Názov príslušenstva.
    ''' </summary>
    Property Name As String

    ''' <summary>
    ''' Množstvo príslušenstva.
    ''' </summary>
    Property Amount As Decimal

    ''' <summary>
    ''' Merná jednotka množstva.
    ''' </summary>
    Property MeasureUnit As String

End Interface
