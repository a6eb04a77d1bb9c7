' Holds an account's IBAN, available balance and currency.
Namespace XchangeObjects
Public Class AccountInfo
    Public Property IBAN As String
    Public Property DisponibleBalance As Decimal
    Public Property Currency As String
End Class
End Namespace
