''' <summary>
''' Serializable balance of one stock item in one stock for one property value, filled from a
''' DataRow by Fill. The caller passes propertyColumn, which names the column that supplies
''' PropertyId. The other columns are fixed: ID_STOCKS, STOCK_NAME, ID_STOCK_ITEMS, PROPERTIES_TEXT
''' and BALANCE. Each Field read throws if its column is missing or its value cannot convert to the
''' requested type.
''' </summary>
<Serializable()>
Public Class StockItemPropBalance
    Implements IStockItemPropBalance

    Public Property StockId As Long Implements IStockItemPropBalance.StockId
    Public Property StockName As String Implements IStockItemPropBalance.StockName
    Public Property StockItemId As Long Implements IStockItemPropBalance.StockItemId
    Public Property PropertyId As Long Implements IStockItemPropBalance.PropertyId
    Public Property PropertyText As String Implements IStockItemPropBalance.PropertyText
    Public Property Balance As Decimal Implements IStockItemPropBalance.Balance

    Public Sub Fill(row As DataRow, propertyColumn As String)
        StockId = row.Field(Of Long)("ID_STOCKS")
        StockName = row.Field(Of String)("STOCK_NAME")
        StockItemId = row.Field(Of Long)("ID_STOCK_ITEMS")
        PropertyId = row.Field(Of Long)(propertyColumn)
        PropertyText = row.Field(Of String)("PROPERTIES_TEXT")
        Balance = row.Field(Of Decimal)("BALANCE")
    End Sub
End Class
