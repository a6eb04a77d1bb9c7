' Fills one page of a 25-row general payment order form with plain field names, where each row's
' fields carry the row index as a ".i" suffix. After padding the caller's list, it writes the
' total, the payer IBAN through FormatAsIBAN, the date, the currency, the submitter's name and ID
' joined by MergeNotEmptyStrings, and the merged place and date of issue. Each row then shows
' either the payer's reference or the three symbols, and the fields of the unused choice are
' removed from the form.
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects
Imports iTextSharp.text.pdf

Namespace PdfFillers
    Friend Class Filler_Standardny
        Inherits FillerBase


        Public Sub New(ByVal logger As ILogger)
            MyBase.New(logger)
        End Sub

        Public Overrides ReadOnly Property ItemsPerPage As Integer
            Get
                ' FillPage pads to this count and writes rows 0 to 24.
                Return 25
            End Get
        End Property

        Public Overrides Sub FillPage(formFields As AcroFields, paymentOrder As PaymentOrder, paymentOrderItems As IList(Of PaymentOrderItem))
            'Doplníme prázdne položky, ak ich je menej ako počet položiek na stranu
            While paymentOrderItems.Count < Me.ItemsPerPage
                ' Adding to the caller's list makes sure every index up to 24 exists; the list
                ' must therefore accept Add.
                paymentOrderItems.Add(New PaymentOrderItem())
            End While

            'Nastavime celkovu sumu
            Dim total As Decimal = paymentOrderItems.Sum(Function(x) x.Amount.RoundEx(2, DecimalExtensions.eRoundType.Natural))
            ' Unlike the other fillers, each amount is rounded in Natural mode before summing. The
            ' total and each row amount are written through FormatCurrency rather than a
            ' comma-joined string.
            formFields.SetField("CelkovaSuma", total.FormatCurrency(2))

            'Nastavíme účet odosielateľa riadneho platobného príkazu
            formFields.SetField("IbanPlatitela", paymentOrder.AccountNr.FormatAsIBAN())

            'Maturity date
            If paymentOrder.MaturityDate.IsEmpty() = False Then
                ' The date is written only when it is not empty, with a four-digit year.
                formFields.SetField("DatumSplatnosti", paymentOrder.MaturityDate.ToString("dd.MM.yyyy"))
            End If


            'Nastavenie menového kódu
            formFields.SetField("Mena", paymentOrder.CurrencyCode)

            'Nastavenie ID a Mena
            formFields.SetField("IdentifikaciaPrikazcu", StringExtensions.MergeNotEmptyStrings(", ", paymentOrder.SubmitterName, paymentOrder.SubmitterIdCard))

            'Date and place of issue
            formFields.SetField("MiestoDatumVystavenia",
                                MergePlaceAndDateOfIssue(", ", paymentOrder.PlaceOfIssue, paymentOrder.DateOfIssue, 38, True))

            'Nastavíme položky riadneho platobného príkazu
            For i As Integer = 0 To Me.ItemsPerPage - 1
                'Iban
                formFields.SetField("Iban." + i.ToString(), paymentOrderItems(i).AccountNr.FormatAsIBAN())
                'Vyska obnosu
                If paymentOrderItems(i).Amount <> 0 Then
                    ' Zero amounts leave the amount field blank.
                    formFields.SetField("Suma." + i.ToString(), paymentOrderItems(i).Amount.FormatCurrency(2))
                End If
                'Doplnenie podla Referencia
                Dim strVarSym As String = "Variabilny." + i.ToString()
                ' Field names for this row are built once so the same names serve both the
                ' SetField and the RemoveField calls below.
                Dim strSpecSym As String = "Specificky." + i.ToString()
                Dim strConstSym As String = "Konstantny." + i.ToString()
                Dim strRef As String = "Referencia." + i.ToString()
                Dim strSplitter1 As String = "Splitter1." + i.ToString()
                Dim strSplitter2 As String = "Splitter2." + i.ToString()
                ' IsNullOrEmpty treats a null and an empty reference alike, and both fall into the
                ' symbols branch.
                If (String.IsNullOrEmpty(paymentOrderItems(i).PayersReference) = False) Then
                    formFields.SetField(strRef, paymentOrderItems(i).PayersReference)
                    ' RemoveField takes the row's symbol and splitter fields out of the document,
                    ' so only the reference remains visible in that row.
                    formFields.RemoveField(strVarSym)
                    formFields.RemoveField(strConstSym)
                    formFields.RemoveField(strSpecSym)
                    formFields.RemoveField(strSplitter1)
                    formFields.RemoveField(strSplitter2)
                Else
                    'Variabilny symbol
                    formFields.SetField(strVarSym, paymentOrderItems(i).VariableSymbol)
                    'Specificky symbol
                    formFields.SetField(strSpecSym, paymentOrderItems(i).SpecificSymbol)
                    'Konstantny symbol
                    formFields.SetField(strConstSym, paymentOrderItems(i).ConstantSymbol)
                    ' In the symbols branch, only the reference field is removed; the splitter
                    ' fields stay on the form.
                    formFields.RemoveField(strRef)
                End If
                'Meno prijemcu
                formFields.SetField("Prijemca." + i.ToString(), paymentOrderItems(i).BeneficiaryName)
            Next
        End Sub

    End Class
End Namespace
