' Fills one page of a three-row payment order form whose fields use "topmostSubform[0].Page1[0]"
' names, with the row index in brackets. Like the other fillers, it first pads the caller's item
' list, then writes the total, the payer account parts, the maturity date and a merged
' place-and-date text. It then loops over the rows, cutting names, references and remittance text
' to 35 characters. The variable and specific symbols are passed through FormatAsSymbol with width
' 10 and the constant symbol with width 4, each with '0' as the fill character.
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects
Imports System.Text
Imports iTextSharp.text.pdf

Namespace PdfFillers
    Friend Class Filler_Sberbank
        Inherits FillerBase

        Public Sub New(ByVal logger As ILogger)
            MyBase.New(logger)
        End Sub

        ''' <summary>
        ''' Rows 0 to 2 are written; the padding in FillPage guarantees that three items exist.
        ''' </summary>
        Public Overrides ReadOnly Property ItemsPerPage As Integer
            Get
                Return 3
            End Get
        End Property

        ''' <summary>
        ''' Builds the integral part, a comma and the decimal part for decPlaces places; no
        ''' thousands separator is added.
        ''' </summary>
        Private Function FormatAmount(amount As Decimal, decPlaces As Integer) As String
            Dim builder As New StringBuilder
            builder.Append(amount.GetIntegralPart().ToString())
            builder.Append(",")
            builder.Append(amount.GetDecimalPart(decPlaces).ToString())
            Return builder.ToString()
        End Function

        Public Overrides Sub FillPage(formFields As AcroFields, paymentOrder As PaymentOrder, paymentOrderItems As IList(Of PaymentOrderItem))
            'Doplníme prázdne položky, ak ich je menej ako počet položiek na stranu
            While paymentOrderItems.Count < Me.ItemsPerPage
                ' Padding mutates the caller's list so that indexes 0 to 2 in the row loop always
                ' exist.
                paymentOrderItems.Add(New PaymentOrderItem())
            End While

            'Nastavime celkovu sumu
            Dim total As Decimal = paymentOrderItems.Sum(Function(x) x.Amount.RoundEx(2, DecimalExtensions.eRoundType.RoundDown))
            ' Amounts are rounded with RoundEx in RoundDown mode to two places and summed over the
            ' whole list, not just the three rows.
            formFields.SetField("topmostSubform[0].Page1[0].TotalAmount[0]", FormatAmount(total, 2))

            'Nastavíme účet odosielateľa riadneho platobného príkazu
            If paymentOrder.AccountNr.Length >= 14 Then
                'IBAN
                formFields.SetField("topmostSubform[0].Page1[0].PayersAccountNumberCheck[0]", paymentOrder.AccountNr.Substring(2, 2))
                ' For accounts of at least 14 characters, characters 2 and 3 go to the check field
                ' and everything from index 14 onward goes to the account number field; a
                ' 24-character string gives a 10-character account number.
                formFields.SetField("topmostSubform[0].Page1[0].PayersAccountNumber[0]", paymentOrder.AccountNr.Substring(14))
            Else
                ' Between 4 and 13 characters, only the two check characters are written.
                ' Substring(2, 2) needs at least 4 characters, which is why shorter strings fall
                ' to the else branch.
                If paymentOrder.AccountNr.Length >= 4 Then
                    'IBAN
                    formFields.SetField("topmostSubform[0].Page1[0].PayersAccountNumberCheck[0]", paymentOrder.AccountNr.Substring(2, 2))
                Else
                    ' Strings under 4 characters clear the check field explicitly instead of
                    ' leaving the template value.
                    formFields.SetField("topmostSubform[0].Page1[0].PayersAccountNumberCheck[0]", "")
                End If
                ' The account number field is cleared whenever the string is shorter than 14
                ' characters, because Substring(14) would have nothing meaningful to take.
                formFields.SetField("topmostSubform[0].Page1[0].PayersAccountNumber[0]", "")
            End If

            'Maturity date
            If paymentOrder.MaturityDate.IsEmpty() = False Then
                ' This form takes a two-digit year, unlike the four-digit year used by the SLSP
                ' and standard forms.
                formFields.SetField("topmostSubform[0].Page1[0].MaturityDate[0]", paymentOrder.MaturityDate.ToString("dd.MM.yy"))
            End If


            'Date and place of issue
            formFields.SetField("topmostSubform[0].Page1[0].PlaceAndDateOfIssue[0]",
                                MergePlaceAndDateOfIssue(", ", paymentOrder.PlaceOfIssue, paymentOrder.DateOfIssue, 78, True))

            'Nastavíme položky riadneho platobného príkazu
            For i As Integer = 0 To Me.ItemsPerPage - 1
                'Iban
                formFields.SetField("topmostSubform[0].Page1[0].BeneficiarysAccountNumber[" + i.ToString("0") + "]", paymentOrderItems(i).AccountNr)
                'SWIFT kod
                formFields.SetField("topmostSubform[0].Page1[0].SWIFT[" + i.ToString("0") + "]", paymentOrderItems(i).BIC)
                'Nazov uctu ucastnika
                formFields.SetField("topmostSubform[0].Page1[0].BeneficiarysName[" + i.ToString("0") + "]", paymentOrderItems(i).BeneficiaryAccountName.Left(35))
                'Vyska obnosu
                If paymentOrderItems(i).Amount <> 0 Then
                    ' Zero amounts leave the row's amount field blank.
                    formFields.SetField("topmostSubform[0].Page1[0].Amount[" + i.ToString("0") + "]", FormatAmount(paymentOrderItems(i).Amount, 2))
                End If
                'Variabilny symbol
                formFields.SetField("topmostSubform[0].Page1[0].VariableSymbol[" + i.ToString("0") + "]", paymentOrderItems(i).VariableSymbol.FormatAsSymbol(10, "0"c))
                'Specificky symbol
                formFields.SetField("topmostSubform[0].Page1[0].SpecificSymbol[" + i.ToString("0") + "]", paymentOrderItems(i).SpecificSymbol.FormatAsSymbol(10, "0"c))
                'Konstantny symbol
                formFields.SetField("topmostSubform[0].Page1[0].ConstantSymbol[" + i.ToString("0") + "]", paymentOrderItems(i).ConstantSymbol.FormatAsSymbol(4, "0"c))
                'Referencia
                formFields.SetField("topmostSubform[0].Page1[0].PayersReference[" + i.ToString("0") + "]", paymentOrderItems(i).PayersReference.Left(35))
                'Komentar pre prijemcu
                formFields.SetField("topmostSubform[0].Page1[0].RemittanceInformation[" + i.ToString("0") + "]", paymentOrderItems(i).RemittanceInformation.Left(35))
            Next

        End Sub

    End Class
End Namespace
