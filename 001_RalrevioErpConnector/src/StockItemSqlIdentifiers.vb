''' <summary>
''' Fixed uppercase identifier strings naming the stock item table and its related sets, such as EAN
''' codes, balances, parameters and their values, alternatives and partners. The values are assigned
''' at type initialisation and cannot be reassigned.
''' </summary>
Public Class StockItemSqlIdentifiers
    Public Shared ReadOnly Property StockItems As String = "STOCK_ITEMS"
    Public Shared ReadOnly Property Services As String = "SERVICES"
    Public Shared ReadOnly Property Devices As String = "DEVICES"
    Public Shared ReadOnly Property Ean As String = "EAN"
    Public Shared ReadOnly Property Balances As String = "BALANCES"
    Public Shared ReadOnly Property Stocks As String = "STOCKS"
    Public Shared ReadOnly Property Accessories As String = "ACCESSORIES"
    Public Shared ReadOnly Property Params As String = "PARAMS"
    Public Shared ReadOnly Property ParamsValues As String = "PARAMS_VALUES"
    Public Shared ReadOnly Property Groups As String = "GROUPS"
    Public Shared ReadOnly Property Alternatives As String = "ALTERNATIVES"
    Public Shared ReadOnly Property Enclosures As String = "ENCLOSURES"
    Public Shared ReadOnly Property Codes As String = "CODES"
    Public Shared ReadOnly Property Partners As String = "PARTNERS"
    ''' <summary>
    ''' The only key whose value is not simply its property name in uppercase.
    ''' </summary>
    Public Shared ReadOnly Property MeasureUnits As String = "STOCK_ITEMS_MU"
End Class
