' Describes a bank and its export variants. The constructor creates the list, so variants can be
' added without a null check.
Namespace XchangeObjects
Public Class EBankingBankInfo
    Public Sub New()
        Me.ExportVariants = New List(Of EBankingExportVariantInfo)
    End Sub

    Public Property BankType As eEbankingBankType
    Public Property BankName() As String
    Public Property BankCode() As String
    Public Property ExportVariants() As List(Of EBankingExportVariantInfo)
End Class
End Namespace
