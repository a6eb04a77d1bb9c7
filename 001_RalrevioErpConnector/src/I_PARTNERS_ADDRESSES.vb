''' <summary>
''' Describes a partner address record linked to its owner through ParentId. City and state are held
''' both as numeric ids and as text, and the address-role flags are Integer values rather than
''' Boolean.
''' </summary>
Public Interface I_PARTNERS_ADDRESSES
    Inherits IOrmD

    Property Address_Type() As Integer

    Property Name() As String

    Property Street() As String

    Property Postcode() As String

    Property Id_Cities() As Long

    Property City() As String

    Property Id_States() As Long

    Property Is_Postcard_Address() As Integer

    Property Is_Delivery_Address() As Integer

    Property Is_Default_For_Type() As Integer

    Property Street_No() As String

    Property State() As String

    Property Delivery_Place_Ean() As String

    Property Billing_Place_Ean() As String

    Property ParentId() As Long

End Interface
