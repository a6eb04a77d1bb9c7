''' <summary>
''' A further code of a stock item, carried in I_STOCK_ITEMS.StockItemCodes.
''' </summary>
<Serializable()>
Public Class StockItemCode
    Implements IStockItemCode

    Public Property StockItemId As Long Implements IStockItemCode.StockItemId

    Public Property Type_Name As String Implements IStockItemCode.Type_Name

    Public Property Code As String Implements IStockItemCode.Code

    Public Property Is_Default As Integer Implements IStockItemCode.Is_Default
End Class
