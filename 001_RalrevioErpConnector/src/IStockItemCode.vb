''' <summary>
''' Reprezentuje kody skladovej polozky.
''' </summary>
Public Interface IStockItemCode

    ''' <summary>
    ''' ID stokovej polozky.
    ''' </summary>
    Property StockItemId As Int64

    ''' <summary>
    ''' Nazov typu skladoveho kodu.
    ''' </summary>
    Property Type_Name As String

    ''' <summary>
    ''' Kod.
    ''' </summary>
    Property Code As String

    ''' <summary>
    ''' Pozna ci ide o predvoleny kod.
    ''' </summary>
    Property Is_Default As Integer

End Interface
