''' <summary>
''' Fixed identifier strings for stock item groups and their enclosures.
''' </summary>
Public Class StockItemGroupsSqlIdentifiers
    Public Shared ReadOnly Property StockItemGroups As String = "STOCK_ITEM_GROUPS"
    Public Shared ReadOnly Property Enclosures As String = "ENCLOSURES"
End Class
