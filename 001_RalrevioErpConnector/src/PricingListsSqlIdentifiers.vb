''' <summary>
''' Holds three shared, read-only uppercase string names, one per pricing list variant, set once
''' when the type initializes.
''' </summary>
Public Class PricingListsSqlIdentifiers
    Public Shared ReadOnly Property PricingList As String = "PRICING_LIST"
    Public Shared ReadOnly Property PricingListOther As String = "PRICING_LIST_OTHER"
    Public Shared ReadOnly Property PricingListFixed As String = "PRICING_LIST_FIXED"
End Class
