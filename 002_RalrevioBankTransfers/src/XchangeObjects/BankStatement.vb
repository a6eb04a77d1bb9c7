' Carries one bank statement header. The constructor empties IBAN, BIC and StatementID, while
' Items stays Nothing until a list is assigned.
Namespace XchangeObjects
Public Class BankStatement
#Region " Constructors "
    Public Sub New()
        MyBase.New()
        Me.IBAN = String.Empty
        Me.BIC = String.Empty
        Me.StatementID = String.Empty
    End Sub
#End Region

    Public Property IBAN As String
    Public Property BIC As String
    Public Property StatementID As String
    Public Property ElectronicSequenceNumber As Decimal
    Public Property Items As List(Of BankStatementItem)
End Class
End Namespace
