''' <summary>
''' Fixed identifiers for stock queries. Stocks resolves to the text STOCKS.
''' </summary>
Public Class StockSqlIdentifiers
    ''' <summary>
    ''' Zoznam skladov.
    ''' </summary>
    Public Shared ReadOnly Property Stocks As String = "STOCKS"
End Class
