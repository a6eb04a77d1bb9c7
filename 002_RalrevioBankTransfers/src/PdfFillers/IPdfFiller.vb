' Contract for PDF form fillers: each fills one page's AcroFields from an order and a slice of its
' items, and predicts how many pages a list of orders needs.
Option Explicit On

Imports Ralrevio.BankTransfers.XchangeObjects
Imports iTextSharp.text.pdf

Namespace PdfFillers
    Friend Interface IPdfFiller
        ReadOnly Property ItemsPerPage As Integer
        Sub FillPage(formFields As AcroFields, paymentOrder As PaymentOrder, paymentOrderItems As IList(Of PaymentOrderItem))
        Function ExpectedPagesCount(paymentOrders As List(Of PaymentOrder)) As Integer
    End Interface
End Namespace
