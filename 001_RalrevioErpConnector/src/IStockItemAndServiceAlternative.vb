''' <summary>
''' Alternative for StockItemId. It has the same shape as the accessory link, plus FullExchange,
''' which tells whether the exchange is full, partial or none.
''' </summary>
Public Interface IStockItemAndServiceAlternative
    ''' <summary>
    ''' ID alternatívy.
    ''' </summary>
    Property StockItems_IdRecord As Int64
    ''' <summary>
    ''' ID skladovej položky.
    ''' </summary>
    Property StockItemId As Int64

    ''' <summary>
    ''' Poradie.
    ''' </summary>
    Property [Order] As Integer

    ''' <summary>
    ''' Sys. kód alternatívnej skladovej položky.
    ''' </summary>
    Property StockItemsNsNumber As String

    ''' <summary>
    ''' Názov alternatívnej skladovej položky.
    ''' </summary>
    Property Name As String

    ''' <summary>
    ''' Množstvo alternatívnej skldadovej položky.
    ''' </summary>
    Property Amount As Decimal

    ''' <summary>
    ''' Merná jednotka multiva.
    ''' </summary>
    Property MeasureUnit As String

    ''' <summary>
    ''' Plné, čiastočné alebo bez výmeny.
    ''' </summary>
    Property FullExchange As Integer
End Interface
