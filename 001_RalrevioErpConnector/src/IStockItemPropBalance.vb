''' <summary>
''' Rozhranie reprezentujúce údaje o zostatku skladovej položky.
''' </summary>
Public Interface IStockItemPropBalance
    ''' <summary>
    ''' ID skladu.
    ''' </summary>
    Property StockId() As Int64

    ''' <summary>
    ''' Názov skladu.
    ''' </summary>
    Property StockName() As String

    ''' <summary>
    ''' ID skladovej položky.
    ''' </summary>
    Property StockItemId() As Int64

    ''' <summary>
    ''' Názov hodnoty vlastnosti.
    ''' </summary>
    Property PropertyText() As String

    ''' <summary>
    ''' ID hodnoty vlastnosti.
    ''' </summary>
    Property PropertyId() As Int64

    ''' <summary>
    ''' Zostatok.
    ''' </summary>
    Property Balance() As Decimal
End Interface
