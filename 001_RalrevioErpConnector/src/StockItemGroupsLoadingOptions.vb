''' <summary>
''' Podmienky pre načítanie zoznamu skupín skladových položiek
''' </summary>
Public Class StockItemGroupsLoadingOptions
    Inherits BaseTableLoadingOptions
    Public Shared ReadOnly Property Enclosures As String = "ENCLOSURES"
End Class
