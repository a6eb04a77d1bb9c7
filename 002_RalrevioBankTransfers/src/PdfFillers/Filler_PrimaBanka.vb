' Fills one page of a four-row transfer order form through iTextSharp AcroFields, with row fields
' named by the suffixes _1 to _4. FillPage pads the caller's list to four items and writes the
' total and payer account. It splits the maturity date into day, month, year and century fields
' and adds the currency. It then writes one row per item, with amounts shown with space-grouped
' thousands.
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects

Namespace PdfFillers
  Friend Class Filler_PrimaBanka
    Inherits FillerBase

    Public Sub New(ByVal logger As ILogger)
      MyBase.New(logger)
    End Sub

    Public Overrides ReadOnly Property ItemsPerPage As Integer
      Get
        Return 4
      End Get
    End Property

    Private Function FormatAmount(ByVal amount As Decimal, ByVal decPlaces As Integer) As String
      Dim Str As New System.Text.StringBuilder

      ' The literal spaces in the pattern act as group separators whatever the culture, and Trim
      ' drops the leading ones left for short numbers: 1234567 gives 1 234 567 and 5 gives 5,
      ' before the comma and decimal part are appended.
      Str.Append(amount.GetIntegralPart.ToString("# ### ### ### ##0").Trim())
      Str.Append(",")
      Str.Append(amount.GetDecimalPart(decPlaces).ToString)

      Return Str.ToString
    End Function

    Public Overrides Sub FillPage(ByVal formFields As iTextSharp.text.pdf.AcroFields, ByVal paymentOrder As PaymentOrder, ByVal paymentOrderItems As System.Collections.Generic.IList(Of PaymentOrderItem))
      ' Padding changes the caller's list so rows 0 to 3 can be indexed in the loop below.
      While paymentOrderItems.Count < ItemsPerPage
        paymentOrderItems.Add(New PaymentOrderItem)
      End While

      'Do prveho riadka sumar
      Dim totalAmount As Decimal = paymentOrderItems.Sum(Function(x) x.Amount.RoundEx(2, DecimalExtensions.eRoundType.RoundDown))
      formFields.SetField("eur_total", FormatAmount(totalAmount, 2))

      formFields.SetField("accNumberPayers", paymentOrder.AccountNr)

      If Not paymentOrder.MaturityDate.IsEmpty Then
        formFields.SetField("day", paymentOrder.MaturityDate.Day.ToString("00"))
        formFields.SetField("month", paymentOrder.MaturityDate.Month.ToString("00"))
        ' Year Mod 100 gives the last two digits for year and Year \ 100 the century for
        ' rokStatic, each zero-padded to two places.
        formFields.SetField("year", (paymentOrder.MaturityDate.Year Mod 100).ToString("00"))
        formFields.SetField("rokStatic", (paymentOrder.MaturityDate.Year \ 100).ToString("00"))
      Else
        ' With no maturity date all four fields are set to empty text rather than left as the form
        ' held them.
        formFields.SetField("day", "")
        formFields.SetField("month", "")
        formFields.SetField("year", "")
        formFields.SetField("rokStatic", "")
      End If

      formFields.SetField("Mena / Currency", paymentOrder.CurrencyCode)

      Dim riadok As String
      For i As Integer = 0 To ItemsPerPage - 1
        riadok = "_" & (i + 1).ToString("0")
        formFields.SetField("account" & riadok, paymentOrderItems(i).AccountNr)
        formFields.SetField("bankCode" & riadok, paymentOrderItems(i).BIC)
        formFields.SetField("name" & riadok, paymentOrderItems(i).BeneficiaryAccountName.Left(70))
        If paymentOrderItems(i).Amount <> 0 Then
          formFields.SetField("eur" & riadok, FormatAmount(paymentOrderItems(i).Amount, 2))
        End If
        formFields.SetField("variableSymbol" & riadok, paymentOrderItems(i).VariableSymbol)
        formFields.SetField("specificSymbol" & riadok, paymentOrderItems(i).SpecificSymbol)
        formFields.SetField("constantSymbol" & riadok, paymentOrderItems(i).ConstantSymbol)
        formFields.SetField("reference" & riadok, paymentOrderItems(i).PayersReference.Left(35))
        formFields.SetField("info" & riadok, paymentOrderItems(i).RemittanceInformation.Left(70))
      Next
    End Sub

  End Class
End Namespace
