' Attribute that holds a bank name and bank code, both set by its constructor and kept as
' read-write properties.
Namespace Extensions
Public Class EBankingExportBankType
    Inherits Attribute

    Public Property BankName As String
    Public Property BankCode As String

    Public Sub New(bankName As String, bankCode As String)
        MyBase.New()
        Me.BankName = bankName
        Me.BankCode = bankCode
    End Sub

End Class
End Namespace
