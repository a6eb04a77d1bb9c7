''' <summary>
''' Rozhranie pre skladové položky patriace dodávateľovi.
''' </summary>
Public Interface IStockItemPartner

    ''' <summary>
    ''' ID skladovej položky.
    ''' </summary>
    Property StockItemId As Int64

    ''' <summary>
    ''' Kód skladovej položky v aplikácií partnera.
    ''' </summary>
    Property PartnerStockItemCode As String

    ''' <summary>
    ''' Typ partnera: 0/1 Dodávateľ/Odberateľ.
    ''' </summary>
    Property PartnerType As Integer

    ''' <summary>
    ''' Názov partnera.
    ''' </summary>
    Property PartnerName As String

    ''' <summary>
    ''' Názov skladovej položky v aplikácií partnera.
    ''' </summary>
    Property PartnerStockItemName As String

    ''' <summary>
    ''' Merná jednotka skladovej položky v aplikácií partnera.
    ''' </summary>
    Property PartnerMeasureUnit As String
End Interface
