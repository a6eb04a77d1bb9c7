' Fills one page of a three-row payment order PDF form through iTextSharp AcroFields. FillPage
' pads the caller's item list with blank items, then writes the total, the payer account, the
' dates, and a row for each of the first four items in fields "2/…" to "5/…". Amounts go through
' the local FormatAmount, which uses a comma as the decimal separator.
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects
Imports System.Text
Imports iTextSharp.text.pdf

Namespace PdfFillers
    Friend Class Filler_SLSP
        Inherits FillerBase

        Public Sub New(ByVal logger As ILogger)
            MyBase.New(logger)
        End Sub

        ''' <summary>
        ''' FillPage pads the list to this count and writes rows only for items 0 to 3. The total
        ''' below still sums every item in the list.
        ''' </summary>
        Public Overrides ReadOnly Property ItemsPerPage As Integer
            Get
                Return 4
            End Get
        End Property

        ''' <summary>
        ''' Joins the integral part, a comma and the decimal part taken for decPlaces places. No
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
            Dim counter As Integer
            'Doplníme prázdne položky, ak ich je menej ako počet položiek na stranu
            While paymentOrderItems.Count < Me.ItemsPerPage
                ' Adds default items until there are ItemsPerPage entries, so the row loop can
                ' index 0 to 3 without going out of range. This changes the caller's list, so the
                ' list must accept Add; a fixed-size array would throw.
                paymentOrderItems.Add(New PaymentOrderItem())
            End While

            'Nastavime celkovu sumu
            Dim total As Decimal = paymentOrderItems.Sum(Function(x) x.Amount.RoundEx(2, DecimalExtensions.eRoundType.RoundDown))

            ' Each amount is passed through RoundEx in RoundDown mode to two places before
            ' summing, and the total is written with a comma separator.
            formFields.SetField("1/12", FormatAmount(total, 2))

            'Nastavíme účet odosielateľa riadneho platobného príkazu
            For i As Integer = 2 To paymentOrder.AccountNr.Length - 1
                ' Only characters 2, 3 and 14 to 23 of the account are used. Characters 2 and 3 go
                ' to "0/11" and "0/12" (9 + i), and characters 14 to 23 go to "1/1" to "1/10" (i −
                ' 13). A shorter string fills fewer fields, and one under 3 characters fills none.
                Select Case i
                    Case 2, 3
                        formFields.SetField("0/" & (9 + i).ToString("00"), paymentOrder.AccountNr.Substring(i, 1))
                    Case 14 To 23
                        formFields.SetField("1/" & (i - 13).ToString("0"), paymentOrder.AccountNr.Substring(i, 1))
                End Select
            Next

            'Maturity date
            If paymentOrder.MaturityDate.IsEmpty() = False Then
                ' An empty maturity date leaves the template field as it is; otherwise the date is
                ' written with a four-digit year.
                formFields.SetField("1/11datum2", paymentOrder.MaturityDate.ToString("dd.MM.yyyy"))
            End If


            'Nastavenie menového kódu
            formFields.SetField("1/13", paymentOrder.CurrencyCode)

            'Nastavenie dátumu a Miesta vystavenia
            'Date and place of issue
            If paymentOrder.DateOfIssue.IsEmpty() = False Then
                formFields.SetField("6/1datum2", paymentOrder.DateOfIssue.ToString("dd.MM.yyyy"))
            End If

            ' Only the first 30 characters of the place of issue are written.
            formFields.SetField("6/1", paymentOrder.PlaceOfIssue.Left(30))

            'Nastavenie Meno
            formFields.SetField("6/2", paymentOrder.SubmitterName)

            'Nastavenie telefónneho čísla
            formFields.SetField("6/3", paymentOrder.SubmitterPhoneNr)

            'Nastavíme položky riadneho platobného príkazu
            For i As Integer = 0 To Me.ItemsPerPage - 1
                'Nastavíme riadok
                counter = i + 2
                'Iban
                formFields.SetField(counter.ToString & "/1", paymentOrderItems(i).AccountNr)
                'Nazov uctu ucastnika
                formFields.SetField(counter.ToString & "/3", paymentOrderItems(i).BeneficiaryAccountName)
                'Vyska obnosu
                If paymentOrderItems(i).Amount <> 0 Then
                    ' A zero amount leaves the row's amount field blank rather than writing a
                    ' formatted zero.
                    formFields.SetField(counter.ToString & "/4", FormatAmount(paymentOrderItems(i).Amount, 2))
                End If
                'Variabilny symbol
                formFields.SetField(counter.ToString & "/5", paymentOrderItems(i).VariableSymbol)
                'Specificky symbol
                formFields.SetField(counter.ToString & "/6", paymentOrderItems(i).SpecificSymbol)
                'Konstantny symbol
                formFields.SetField(counter.ToString & "/7", paymentOrderItems(i).ConstantSymbol)
                'Referencia
                formFields.SetField(counter.ToString & "/8", paymentOrderItems(i).PayersReference)
                'Komentar pre prijemcu
                formFields.SetField(counter.ToString & "/9", paymentOrderItems(i).RemittanceInformation)
            Next
        End Sub

    End Class
End Namespace
