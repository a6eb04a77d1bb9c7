''' <summary>
''' Describes one price for a stock item and partner pair, identifying each by record id and text
''' fields.
''' </summary>
Public Interface I_PRICING_LIST
    Inherits IOrmD

    Property StockItem_IdRecord As Long

    Property Price As Decimal

    Property Partner_IdRecord As Long

    Property StockItem_Ns_Number As String

    Property Partner_Ns_Number As String

    Property Partner_Reg As String
End Interface
