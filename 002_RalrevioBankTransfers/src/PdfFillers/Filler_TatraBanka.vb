' Fills one page of a three-row payment order form, writing each of the three rows with explicit
' field names (suffix 0, 1 or 2 before "[0]") instead of a loop. After padding the caller's list,
' it writes the total, the unformatted payer account, the date with a two-digit year and the
' merged place and date of issue. It then writes each row. Beneficiary names and remittance text
' go through FormatText, which wraps them onto at most two 35-character lines, and payer
' references are cut to 35 characters.
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects
Imports System.Text
Imports iTextSharp.text.pdf

Namespace PdfFillers
    Friend Class Filler_TatraBanka
        Inherits FillerBase

        Public Sub New(ByVal logger As ILogger)
            MyBase.New(logger)
        End Sub

        Public Overrides ReadOnly Property ItemsPerPage As Integer
            Get
                ' The three hand-written row blocks in FillPage index items 0, 1 and 2, so
                ' changing this count also means changing those blocks.
                Return 3
            End Get
        End Property

        ''' <summary>
        ''' Joins the integral part, a comma and the decimal part for decPlaces places, with no
        ''' thousands separator.
        ''' </summary>
        Private Function FormatAmount(amount As Decimal, decPlaces As Integer) As String
            Dim builder As New StringBuilder
            builder.Append(amount.GetIntegralPart().ToString())
            builder.Append(",")
            builder.Append(amount.GetDecimalPart(decPlaces).ToString())
            Return builder.ToString()
        End Function

        ''' <summary>
        ''' Returns the text unchanged up to 35 characters. Otherwise it returns the first 35
        ''' characters, a line break and up to 35 more. For example, 50 characters become 35 +
        ''' newline + 15, and 80 characters become 35 + newline + characters 35 to 69, with the last
        ''' 10 dropped. A null text throws on Length.
        ''' </summary>
        Private Function FormatText(text As String) As String
            If text.Length <= 35 Then
                Return text
            Else
                Dim builder As New StringBuilder
                ' AppendLine puts Environment.NewLine after the first 35 characters, so the
                ' multiline form field shows two lines.
                builder.AppendLine(text.Substring(0, 35))
                ' Up to 70 characters, the whole remainder fits on the second line; beyond that,
                ' Substring(35, 35) keeps only characters 35 to 69.
                If text.Length <= 70 Then
                    builder.Append(text.Substring(35))
                Else
                    builder.Append(text.Substring(35, 35))
                End If
                Return builder.ToString()
            End If
        End Function

        Public Overrides Sub FillPage(formFields As AcroFields, paymentOrder As PaymentOrder, paymentOrderItems As IList(Of PaymentOrderItem))
            'Doplníme prázdne položky, ak ich je menej ako počet položiek na stranu
            While paymentOrderItems.Count < Me.ItemsPerPage
                ' The padding ensures that items 1 and 2 exist for the row blocks below even when
                ' fewer items are passed; it changes the caller's list.
                paymentOrderItems.Add(New PaymentOrderItem())
            End While

            'Nastavime celkovu sumu
            Dim total As Decimal = paymentOrderItems.Sum(Function(x) x.Amount.RoundEx(2, DecimalExtensions.eRoundType.RoundDown))
            ' Amounts are rounded with RoundEx in RoundDown mode to two places and summed over
            ' every item in the list.
            formFields.SetField("topmostSubform[0].Page1[0].TotalAmount[0]", FormatAmount(total, 2))

            'Nastavíme účet odosielateľa riadneho platobného príkazu
            formFields.SetField("topmostSubform[0].Page1[0].PayersAccountNumber[0]", paymentOrder.AccountNr)

            'Maturity date
            If paymentOrder.MaturityDate.IsEmpty() = False Then
                ' The maturity date uses a two-digit year and is skipped when empty.
                formFields.SetField("topmostSubform[0].Page1[0].MaturityDate[0]", paymentOrder.MaturityDate.ToString("dd.MM.yy"))
            End If


            'Date and place of issue
            formFields.SetField("topmostSubform[0].Page1[0].PlaceAndDateOfIssue[0]",
                                MergePlaceAndDateOfIssue(", ", paymentOrder.PlaceOfIssue, paymentOrder.DateOfIssue, 41, True))

            'Nastavíme položky riadneho platobného príkazu
            formFields.SetField("topmostSubform[0].Page1[0].BeneficiarysAccountNumber0[0]", (paymentOrderItems(0).AccountNr))
            ' Row 0: the name and remittance text are wrapped by FormatText, while the account and
            ' symbols are written as stored.
            formFields.SetField("topmostSubform[0].Page1[0].BeneficiarysName0[0]", FormatText(paymentOrderItems(0).BeneficiaryAccountName))
            If paymentOrderItems(0).Amount <> 0 Then
                ' A zero amount leaves the row's amount field blank.
                formFields.SetField("topmostSubform[0].Page1[0].Amount0[0]", FormatAmount(paymentOrderItems(0).Amount, 2))
            End If
            formFields.SetField("topmostSubform[0].Page1[0].VariableSymbol0[0]", paymentOrderItems(0).VariableSymbol)
            formFields.SetField("topmostSubform[0].Page1[0].SpecificSymbol0[0]", paymentOrderItems(0).SpecificSymbol)
            formFields.SetField("topmostSubform[0].Page1[0].ConstantSymbol0[0]", paymentOrderItems(0).ConstantSymbol)
            ' The reference is cut to its first 35 characters rather than wrapped, because the
            ' field takes a single line; a null reference throws on Length.
            Dim payersReference As String = paymentOrderItems(0).PayersReference
            formFields.SetField("topmostSubform[0].Page1[0].PayersReference0[0]", If(payersReference.Length <= 35, payersReference, payersReference.Substring(0, 35)))
            formFields.SetField("topmostSubform[0].Page1[0].RemittanceInformation0[0]", FormatText(paymentOrderItems(0).RemittanceInformation))

            ' Row 1 repeats row 0's steps with fields ending in 1, reusing the payersReference
            ' variable.
            formFields.SetField("topmostSubform[0].Page1[0].BeneficiarysAccountNumber1[0]", paymentOrderItems(1).AccountNr)
            formFields.SetField("topmostSubform[0].Page1[0].BeneficiarysName1[0]", FormatText(paymentOrderItems(1).BeneficiaryAccountName))
            If paymentOrderItems(1).Amount <> 0 Then
                formFields.SetField("topmostSubform[0].Page1[0].Amount1[0]", FormatAmount(paymentOrderItems(1).Amount, 2))
            End If
            formFields.SetField("topmostSubform[0].Page1[0].VariableSymbol1[0]", paymentOrderItems(1).VariableSymbol)
            formFields.SetField("topmostSubform[0].Page1[0].SpecificSymbol1[0]", paymentOrderItems(1).SpecificSymbol)
            formFields.SetField("topmostSubform[0].Page1[0].ConstantSymbol1[0]", paymentOrderItems(1).ConstantSymbol)
            payersReference = paymentOrderItems(1).PayersReference
            formFields.SetField("topmostSubform[0].Page1[0].PayersReference1[0]", If(payersReference.Length <= 35, payersReference, payersReference.Substring(0, 35)))
            formFields.SetField("topmostSubform[0].Page1[0].RemittanceInformation1[0]", FormatText(paymentOrderItems(1).RemittanceInformation))

            ' Row 2 repeats the same steps with fields ending in 2.
            formFields.SetField("topmostSubform[0].Page1[0].BeneficiarysAccountNumber2[0]", paymentOrderItems(2).AccountNr)
            formFields.SetField("topmostSubform[0].Page1[0].BeneficiarysName2[0]", FormatText(paymentOrderItems(2).BeneficiaryAccountName))
            If paymentOrderItems(2).Amount <> 0 Then
                formFields.SetField("topmostSubform[0].Page1[0].Amount2[0]", FormatAmount(paymentOrderItems(2).Amount, 2))
            End If
            formFields.SetField("topmostSubform[0].Page1[0].VariableSymbol2[0]", paymentOrderItems(2).VariableSymbol)
            formFields.SetField("topmostSubform[0].Page1[0].SpecificSymbol2[0]", paymentOrderItems(2).SpecificSymbol)
            formFields.SetField("topmostSubform[0].Page1[0].ConstantSymbol2[0]", paymentOrderItems(2).ConstantSymbol)
            payersReference = paymentOrderItems(2).PayersReference
            formFields.SetField("topmostSubform[0].Page1[0].PayersReference2[0]", If(payersReference.Length <= 35, payersReference, payersReference.Substring(0, 35)))
            formFields.SetField("topmostSubform[0].Page1[0].RemittanceInformation2[0]", FormatText(paymentOrderItems(2).RemittanceInformation))
        End Sub

    End Class
End Namespace
