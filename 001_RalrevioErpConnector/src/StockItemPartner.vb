''' <summary>
''' A partner's own code and name of a stock item, carried in I_STOCK_ITEMS.StockItemPartners.
''' </summary>
<Serializable()>
Public Class StockItemPartner
    Implements IStockItemPartner

    Public Property StockItemId As Long Implements IStockItemPartner.StockItemId

    Public Property PartnerStockItemCode As String Implements IStockItemPartner.PartnerStockItemCode

    Public Property PartnerType As Integer Implements IStockItemPartner.PartnerType

    Public Property PartnerName As String Implements IStockItemPartner.PartnerName

    Public Property PartnerStockItemName As String Implements IStockItemPartner.PartnerStockItemName

    Public Property PartnerMeasureUnit As String Implements IStockItemPartner.PartnerMeasureUnit
End Class
