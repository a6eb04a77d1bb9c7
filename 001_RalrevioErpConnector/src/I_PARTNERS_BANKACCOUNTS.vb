''' <summary>
''' Describes a partner bank account linked to its owner by ParentId. It carries both a currency id
''' and a currency code text, and the default marker is an Integer.
''' </summary>
Public Interface I_PARTNERS_BANKACCOUNTS
    Inherits IOrmD

    Property Account_No() As String

    Property Name() As String

    Property Id_Curr() As Long

    Property Iban() As String

    Property Variable_Symbol() As String

    Property Specific_Symbol() As String

    Property Is_Default() As Integer

    Property Curr_Code() As String

    Property Const_Symbol() As String

    Property Swift() As String

    Property Bank_Code() As String

    Property ParentId() As Long

End Interface
