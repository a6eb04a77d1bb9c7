''' <summary>
''' One measure unit of a stock item, with its coefficient and default flag.
''' </summary>
Public Interface IStockItemMeasureUnit

#Region "Name"

    Property Name As String

#End Region

#Region "Code"
    Property Code As String
#End Region

#Region "Coefficient"

    Property Coefficient As Decimal

#End Region

    ''' <summary>
    ''' Is_Default is an Integer flag, not a Boolean.
    ''' </summary>
    Property StockItemId As Int64

    ''' <summary>
    ''' Pozna ci ide o predvoleny kod.
    ''' </summary>
    Property Is_Default As Integer

End Interface
