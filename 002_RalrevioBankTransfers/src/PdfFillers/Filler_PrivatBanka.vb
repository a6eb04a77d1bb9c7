' Fills one page of a five-row transfer order form through iTextSharp AcroFields. FillPage pads
' the caller's item list to five entries and writes the total, payer IBAN, maturity date,
' currency, place and date of issue, and submitter data. It then writes each row; the first row's
' fields have no suffix and later rows take _2 to _5. Amounts use FormatAmount: integral part,
' comma, decimal part.
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects

Namespace PdfFillers
  Friend Class Filler_PrivatBanka
    Inherits FillerBase

    Public Sub New(ByVal logger As ILogger)
      MyBase.New(logger)
    End Sub

    Public Overrides ReadOnly Property ItemsPerPage As Integer
      Get
        Return 5
      End Get
    End Property

    Private Function FormatAmount(ByVal amount As Decimal, ByVal decPlaces As Integer) As String
      Dim Str As New System.Text.StringBuilder
      Str.Append(amount.GetIntegralPart.ToString)
      Str.Append(",")
      Str.Append(amount.GetDecimalPart(decPlaces).ToString)
      Return Str.ToString
    End Function

    Public Overrides Sub FillPage(ByVal formFields As iTextSharp.text.pdf.AcroFields, ByVal paymentOrder As PaymentOrder, ByVal paymentOrderItems As System.Collections.Generic.IList(Of PaymentOrderItem))
      ' Padding mutates the passed list so that rows 0 to 4 exist for the loop.
      While paymentOrderItems.Count < Me.ItemsPerPage
        paymentOrderItems.Add(New PaymentOrderItem)
      End While

      'Do prveho riadka sumar
      Dim totalAmount As Decimal = paymentOrderItems.Sum(Function(x) x.Amount.RoundEx(2, DecimalExtensions.eRoundType.RoundDown))
      formFields.SetField("Suma_platitel", FormatAmount(totalAmount, 2))

      formFields.SetField("IBAN_platitel", paymentOrder.AccountNr)
      If Not paymentOrder.MaturityDate.IsEmpty Then
        ' This form takes a four-digit year (dd.MM.yyyy); without a maturity date the field is
        ' left untouched.
        formFields.SetField("Datum_splatnosti_platitel", paymentOrder.MaturityDate.ToString("dd.MM.yyyy"))
      End If
      formFields.SetField("Mena_platitel", paymentOrder.CurrencyCode)
      formFields.SetField("Datum_miesto", MergePlaceAndDateOfIssue(", ", paymentOrder.PlaceOfIssue, paymentOrder.DateOfIssue, 25, False))
      formFields.SetField("Meno_priezvisko", paymentOrder.SubmitterName)
      formFields.SetField("ID", paymentOrder.SubmitterIdCard)


      Dim riadok As String
      For i As Integer = 0 To ItemsPerPage - 1
        ' Index 0 maps to bare names such as Suma, index 1 to Suma_2, and so on up to Suma_5 for
        ' index 4.
        If i = 0 Then
          riadok = String.Empty
        Else
          riadok = "_" & (i + 1).ToString("0")
        End If
        formFields.SetField("IBAN_prijemca" & riadok, paymentOrderItems(i).AccountNr)
        formFields.SetField("BIC" & riadok, paymentOrderItems(i).BIC)
        formFields.SetField("Účet_príjemca" & riadok, paymentOrderItems(i).BeneficiaryAccountName)
        ' Zero amounts, padded rows included, leave the Suma field unset.
        If paymentOrderItems(i).Amount <> 0 Then
          formFields.SetField("Suma" & riadok, FormatAmount(paymentOrderItems(i).Amount, 2))
        End If
        formFields.SetField("VS" & riadok, paymentOrderItems(i).VariableSymbol)
        formFields.SetField("SS" & riadok, paymentOrderItems(i).SpecificSymbol)
        formFields.SetField("KS" & riadok, paymentOrderItems(i).ConstantSymbol)
        ' The payer-side message field takes InformationForSender rather than PayersReference, and
        ' no text in this form is cut with Left.
        formFields.SetField("Sprava_platitel" & riadok, paymentOrderItems(i).InformationForSender)
        formFields.SetField("Sprava" & riadok, paymentOrderItems(i).RemittanceInformation)
      Next
    End Sub
  End Class
End Namespace
