Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects
Imports iTextSharp.text.pdf

Namespace PdfFillers
    ''' <summary>
    ''' Base of the PDF fillers: one page of a bank's form takes ItemsPerPage items.
    ''' </summary>
    Friend MustInherit Class FillerBase
        Implements IPdfFiller

        Protected ReadOnly Logger As ILogger

        Public Sub New(logger As ILogger)
            Me.Logger = If(logger, New FakeLogger)
        End Sub

        Public MustOverride ReadOnly Property ItemsPerPage As Integer Implements IPdfFiller.ItemsPerPage

        Public MustOverride Sub FillPage(formFields As AcroFields, paymentOrder As PaymentOrder, paymentOrderItems As IList(Of PaymentOrderItem)) Implements IPdfFiller.FillPage

        ''' <summary>
        ''' Pages needed for all orders: each order starts on a new page, e.g. 7 items at 3 per
        ''' page give 3 pages. An order without items takes no page.
        ''' </summary>
        Public Function ExpectedPagesCount(paymentOrders As List(Of PaymentOrder)) As Integer Implements IPdfFiller.ExpectedPagesCount
            Return paymentOrders.Sum(Function(order) CInt(Math.Ceiling(order.Items.Count / ItemsPerPage)))
        End Function

        ''' <summary>
        ''' Joins the place and the date of issue (dd.MM.yyyy) with the separator, place first or
        ''' date first. The place is cut so that the whole text keeps within maxLength, e.g.
        ''' ", ", "Bratislava", 15.12.2026, 16, True gives "Brat, 15.12.2026".
        ''' </summary>
        Protected Function MergePlaceAndDateOfIssue(separator As String, place As String, dateOfIssue As Date, maxLength As Integer, placeFirst As Boolean) As String
            Dim dateText As String = If(dateOfIssue.IsEmpty(), String.Empty, dateOfIssue.ToString("dd.MM.yyyy"))
            Dim placeLength As Integer = maxLength - dateText.Length - If(dateText.Length > 0, separator.Length, 0)
            Dim placeText As String = place.Trim().Left(Math.Max(0, placeLength)).Trim()
            If placeFirst Then
                Return separator.MergeNotEmptyStrings(placeText, dateText)
            Else
                Return separator.MergeNotEmptyStrings(dateText, placeText)
            End If
        End Function

    End Class
End Namespace
