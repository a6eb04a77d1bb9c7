' Describes a single statement movement. Strings default to empty and dates to Date.MinValue,
' which therefore stands for a date that was not supplied; decimals start at zero.
Namespace XchangeObjects
Public Class BankStatementItem
    Public Property PaymentType As eBSPaymentTypes
    Public Property MovementType As eBSMovementType
    Public Property TotalSum As Decimal
    Public Property Currency As String = String.Empty
    Public Property PaymentDate As Date = Date.MinValue
    Public Property BookingDate As Date = Date.MinValue
    Public Property ValueDate As Date = Date.MinValue
    Public Property VariableSymbol As String = String.Empty
    Public Property ConstSymbol As String = String.Empty
    Public Property SpecificSymbol As String = String.Empty
    Public Property PayerReference As String = String.Empty
    Public Property PartnerIBAN As String = String.Empty
    Public Property PartnerBIC As String = String.Empty
    Public Property PartnerName As String = String.Empty
    Public Property BeneficiaryData As String = String.Empty
    Public Property ChequeNumber As String = String.Empty
    Public Property InstructionIdentification As String = String.Empty
    Public Property CurrencyFC As String = String.Empty
    Public Property ExchangeRate As Decimal
    Public Property TotalSumFC As Decimal
    Public Property OtherIdentification As String = String.Empty
    Public Property AdditionalEntryInformation As String = String.Empty
    ''' <summary>
    ''' Unlike the other strings, this property has no initializer, so it is Nothing until set.
    ''' Check for Nothing, not just an empty string.
    ''' </summary>
    Public Property TransactionID As String
End Class
End Namespace
