''' <summary>
''' Rozhranie reprezentujúce zostatok na sklade.
''' </summary>
Public Interface IStockItemBalance

    ''' <summary>
    ''' Id skladu.
    ''' </summary>
    Property StockId As Int64

    ''' <summary>
    ''' Kód skladu.
    ''' </summary>
    Property StockCode As String

    ''' <summary>
    ''' Názov skladu.
    ''' </summary>
    Property StockName As String

    ''' <summary>
    ''' Zostatkové množstvo na sklade.
    ''' </summary>
    Property Balance As Decimal

    ''' <summary>
    ''' Rezervované množstvo na sklade.
    ''' </summary>
    Property Reservated As Decimal

    ''' <summary>
    ''' Voľné množstvo na sklade.
    ''' </summary>
    Property Available As Decimal

    ''' <summary>
    ''' Cena na sklade.
    ''' </summary>
    Property StockPrice As Decimal

End Interface
