' Serializable data holder for one accessory entry of a stock item, exposed through
' IStockItemAndServiceAccessory. Every property maps to the matching interface member, and nothing
' runs beyond storing values.
Imports System
<Serializable()>
Public Class StockItemAndServiceAccessory
    Implements IStockItemAndServiceAccessory

    ''' <summary>
    ''' Backing field for StockItems_IdRecord. It is separate from StockItemId, which is its own
    ''' auto-property, so setting one never changes the other.
    ''' </summary>
    Private _Id As Long

    Public Property StockItems_IdRecord As Long Implements IStockItemAndServiceAccessory.StockItems_IdRecord
        Get
            Return _Id
        End Get
        Set(value As Long)
            _Id = value
        End Set
    End Property

    Public Property Order As Integer Implements IStockItemAndServiceAccessory.Order

    Public Property StockItemsNsNumber As String Implements IStockItemAndServiceAccessory.StockItemsNsNumber

    Public Property Name As String Implements IStockItemAndServiceAccessory.Name

    Public Property Amount As Decimal Implements IStockItemAndServiceAccessory.Amount

    Public Property MeasureUnit As String Implements IStockItemAndServiceAccessory.MeasureUnit

    Public Property StockItemId As Long Implements IStockItemAndServiceAccessory.StockItemId
End Class
