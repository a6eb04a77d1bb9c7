''' <summary>
''' Describes a stock whose kind and valuation method are typed by eStocksStockType and
''' eStocksValuationType.
''' </summary>
Public Interface I_STOCKS
    Inherits IOrmD

    Property Date_Changed() As Date

    Property Name() As String

    Property Stock_Type() As eStocksStockType

    Property Valuation_Type() As eStocksValuationType

    Property Inactive() As Integer

    Property Code() As String

End Interface
