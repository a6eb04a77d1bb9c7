''' <summary>
''' Serializable record of a stock item group, exposed through IStockItemGroup, holding the group's
''' identifiers, name and IdParent. StockItems_IdRecord is stored in the private _Id field, apart
''' from the StockItemId auto-property, and nothing runs beyond storing values.
''' </summary>
<Serializable()>
Public Class StockItemGroup
    Implements IStockItemGroup

    Private _Id As Long

    Public Property StockItems_IdRecord As Long Implements IStockItemGroup.StockItems_IdRecord
        Get
            Return _Id
        End Get
        Set(value As Long)
            _Id = value
        End Set
    End Property

    Public Property Ns_Number As String Implements IStockItemGroup.Ns_Number

    Public Property Ns_Code As String Implements IStockItemGroup.Ns_Code

    Public Property Name As String Implements IStockItemGroup.Name

    Public Property IdParent As Long Implements IStockItemGroup.IdParent

    Public Property StockItemId As Long Implements IStockItemGroup.StockItemId
End Class
