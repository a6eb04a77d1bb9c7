''' <summary>
''' Podmienky pre načítanie zoznamu skladových položiek
''' </summary>
Public Class StockItemLoadingOptions
    Inherits BaseTableLoadingOptions
    ''' <summary>
    ''' Shared read-only option keys; each value is the property name in uppercase, except
    ''' MeasureUnits.
    ''' </summary>
    Public Shared ReadOnly Property Groups As String = "GROUPS"
    Public Shared ReadOnly Property Params As String = "PARAMS"
    Public Shared ReadOnly Property Accessories As String = "ACCESSORIES"
    Public Shared ReadOnly Property Alternatives As String = "ALTERNATIVES"
    Public Shared ReadOnly Property Enclosures As String = "ENCLOSURES"
    Public Shared ReadOnly Property Codes As String = "CODES"
    Public Shared ReadOnly Property Partners As String = "PARTNERS"
    ''' <summary>
    ''' The value is the abbreviation "MU" rather than the spelled-out name, so any text match on
    ''' this option must use "MU".
    ''' </summary>
    Public Shared ReadOnly Property MeasureUnits As String = "MU"
End Class
