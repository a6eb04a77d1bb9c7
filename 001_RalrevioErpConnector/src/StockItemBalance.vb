''' <summary>
''' Serializable stock-level figures for one stock item in one stock, filled from a DataRow by Fill.
''' Fill reads ID_STOCKS, ID_STOCK_ITEMS, NAME, CODE, BALANCE, RESERVATED and PRICE, and derives
''' Available as Balance minus Reservated, so 10 and 3 give 7, and more reserved than held gives a
''' negative value. StockItemId is a NonSerialized public field, so it is dropped on serialization.
''' </summary>
<Serializable()>
Public Class StockItemBalance
    Implements IStockItemBalance

    Public Property StockId As Long Implements IStockItemBalance.StockId
    Public Property StockCode As String Implements IStockItemBalance.StockCode
    Public Property StockName As String Implements IStockItemBalance.StockName

    Public Property Balance As Decimal Implements IStockItemBalance.Balance
    Public Property Reservated As Decimal Implements IStockItemBalance.Reservated
    Public Property Available As Decimal Implements IStockItemBalance.Available
    Public Property StockPrice As Decimal Implements IStockItemBalance.StockPrice

    <NonSerialized>
    Public StockItemId As Long

    Public Sub Fill(row As DataRow)
        StockId = row.Field(Of Long)("ID_STOCKS")
        StockItemId = row.Field(Of Long)("ID_STOCK_ITEMS")

        StockName = row.Field(Of String)("NAME")
        StockCode = row.Field(Of String)("CODE")
        Balance = row.Field(Of Decimal)("BALANCE")
        Reservated = row.Field(Of Decimal)("RESERVATED")

        Available = Balance - Reservated
        StockPrice = row.Field(Of Decimal)("PRICE")
    End Sub
End Class
