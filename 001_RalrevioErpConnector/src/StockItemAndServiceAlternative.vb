' Serializable data holder for one alternative entry of a stock item, exposed through
' IStockItemAndServiceAlternative. It has the same shape as the accessory entry plus FullExchange,
' and nothing runs beyond storing values.
Imports System
<Serializable()>
Public Class StockItemAndServiceAlternative
    Implements IStockItemAndServiceAlternative

    ''' <summary>
    ''' Backing field for StockItems_IdRecord, kept apart from the StockItemId auto-property.
    ''' </summary>
    Private _Id As Long

    Public Property StockItems_IdRecord As Long Implements IStockItemAndServiceAlternative.StockItems_IdRecord
        Get
            Return _Id
        End Get
        Set(value As Long)
            _Id = value
        End Set
    End Property

    Public Property Order As Integer Implements IStockItemAndServiceAlternative.Order

    Public Property StockItemsNsNumber As String Implements IStockItemAndServiceAlternative.StockItemsNsNumber

    Public Property Name As String Implements IStockItemAndServiceAlternative.Name

    Public Property Amount As Decimal Implements IStockItemAndServiceAlternative.Amount

    Public Property MeasureUnit As String Implements IStockItemAndServiceAlternative.MeasureUnit

    ''' <summary>
    ''' FullExchange is an Integer rather than a Boolean, and nothing here limits the values it may
    ''' hold.
    ''' </summary>
    Public Property FullExchange As Integer Implements IStockItemAndServiceAlternative.FullExchange

    Public Property StockItemId As Long Implements IStockItemAndServiceAlternative.StockItemId
End Class
