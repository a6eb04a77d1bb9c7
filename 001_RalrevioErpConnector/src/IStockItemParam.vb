''' <summary>
''' One named stock item parameter, held as string value with a unit, keyed by StockItemId and typed
''' by eParameterFormat.
''' </summary>
Public Interface IStockItemParam

    Property Name As String

    Property Value As String

    Property MeasureUnit As String

    Property StockItemId As Int64

    Property Type As eParameterFormat

End Interface
