Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects
Imports iTextSharp.text.pdf

Namespace PdfFillers
    ''' <summary>
    ''' Fills the four-row ČSOB form, whose row fields end in the row number 1 to 4.
    ''' </summary>
    Friend Class Filler_CSOB
        Inherits FillerBase

        Public Sub New(ByVal logger As ILogger)
            MyBase.New(logger)
        End Sub

        ''' <summary>
        ''' Four rows per page: an order is cut into chunks of four, so 9 items give pages of 4, 4
        ''' and 1 items, the last padded with three blank rows.
        ''' </summary>
        Public Overrides ReadOnly Property ItemsPerPage As Integer
            Get
                Return 4
            End Get
        End Property

        ''' <summary>
        ''' Called once per page, so the header fields are written again on each page of the same
        ''' order.
        ''' </summary>
        Public Overrides Sub FillPage(formFields As AcroFields, paymentOrder As PaymentOrder, paymentOrderItems As IList(Of PaymentOrderItem))
            ' Pads the caller's list with empty items so rows 1 to 4 exist.
            While paymentOrderItems.Count < Me.ItemsPerPage
                ' This changes the list passed in; PdfFormExporter therefore gives each page its
                ' own copy.
                paymentOrderItems.Add(New PaymentOrderItem())
            End While

            ' The total covers only this page's rows, each rounded to two places before summing so
            ' that it matches the printed row amounts.
            Dim total As Decimal = paymentOrderItems.Sum(Function(x) x.Amount.RoundEx(2, DecimalExtensions.eRoundType.Natural))
            formFields.SetField("TotalAmount", total.FormatCurrency(2))
            formFields.SetField("PayersAccountNumber", paymentOrder.AccountNr.FormatAsIBAN())
            ' An empty maturity date leaves the field blank.
            If Not paymentOrder.MaturityDate.IsEmpty() Then
                formFields.SetField("MaturityDate", paymentOrder.MaturityDate.ToString("dd.MM.yyyy"))
            End If
            formFields.SetField("Currency", paymentOrder.CurrencyCode)
            formFields.SetField("SubmitterName", paymentOrder.SubmitterName.Left(35))
            ' At most 40 characters, place first, e.g. "Bratislava, 15.12.2026".
            formFields.SetField("PlaceAndDateOfIssue", MergePlaceAndDateOfIssue(", ", paymentOrder.PlaceOfIssue, paymentOrder.DateOfIssue, 40, True))

            Dim row As String
            For i As Integer = 0 To Me.ItemsPerPage - 1
                row = (i + 1).ToString()
                ' Row fields carry the suffix 1 to 4, e.g. i = 2 fills BeneficiarysAccountNumber3.
                formFields.SetField("BeneficiarysAccountNumber" & row, paymentOrderItems(i).AccountNr.FormatAsIBAN())
                formFields.SetField("BIC" & row, paymentOrderItems(i).BIC)
                formFields.SetField("BeneficiarysName" & row, paymentOrderItems(i).BeneficiaryAccountName.Left(35))
                ' A zero amount leaves the field empty.
                If paymentOrderItems(i).Amount <> 0 Then
                    formFields.SetField("Amount" & row, paymentOrderItems(i).Amount.FormatCurrency(2))
                End If
                ' Symbols go in as stored, without the padding that FormatAsSymbol would add.
                formFields.SetField("VariableSymbol" & row, paymentOrderItems(i).VariableSymbol)
                formFields.SetField("SpecificSymbol" & row, paymentOrderItems(i).SpecificSymbol)
                formFields.SetField("ConstantSymbol" & row, paymentOrderItems(i).ConstantSymbol)
                formFields.SetField("PayersReference" & row, paymentOrderItems(i).PayersReference.Left(35))
                formFields.SetField("RemittanceInformation" & row, paymentOrderItems(i).RemittanceInformation.Left(35))
            Next
        End Sub

    End Class
End Namespace
