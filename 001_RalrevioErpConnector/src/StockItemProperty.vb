''' <summary>
''' Interface EC vlastností StockItem.
''' </summary>
Public Interface IStockItemProperty

    Property Name As String
End Interface

<Serializable()>
Public Class StockItemProperty
    Implements IStockItemProperty

    ''' <summary>
    ''' IdRecord is not an IStockItemProperty member, so callers holding only the interface cannot
    ''' read it.
    ''' </summary>
    Public Property IdRecord As Long

    Public Property Name As String Implements IStockItemProperty.Name
End Class
