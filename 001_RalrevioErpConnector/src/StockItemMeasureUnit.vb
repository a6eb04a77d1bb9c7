''' <summary>
''' A measure unit of a stock item, carried in I_STOCK_ITEMS.StockItemMeasureUnits.
''' </summary>
<Serializable()>
Public Class StockItemMeasureUnit
    Implements IStockItemMeasureUnit

    Public Property Name As String Implements IStockItemMeasureUnit.Name

    Public Property Code As String Implements IStockItemMeasureUnit.Code

    Public Property Coefficient As Decimal Implements IStockItemMeasureUnit.Coefficient

    Public Property StockItemId As Long Implements IStockItemMeasureUnit.StockItemId

    Public Property Is_Default As Integer Implements IStockItemMeasureUnit.Is_Default
End Class
