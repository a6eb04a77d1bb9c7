''' <summary>
''' Serializable name and value parameter of a stock item. Value stays a string whatever
''' eParameterFormat Type declares.
''' </summary>
<Serializable()>
Public Class StockItemParam
    Implements IStockItemParam

    Public Property Name As String Implements IStockItemParam.Name

    Public Property Value As String Implements IStockItemParam.Value

    Public Property MeasureUnit As String Implements IStockItemParam.MeasureUnit

    Public Property StockItemId As Long Implements IStockItemParam.StockItemId

    Public Property Type As eParameterFormat Implements IStockItemParam.Type
End Class
