' Fills one page of a three-row transfer order PDF form through iTextSharp AcroFields, addressing
' each field by its full subform path. FillPage pads the caller's item list up to ItemsPerPage and
' writes the header fields. It then writes one row per item. Amounts go through FormatAmount,
' which joins the integral part and the decimal part with a comma.
Imports Ralrevio.BankTransfers.XchangeObjects
Imports iTextSharp.text.pdf
Imports Ralrevio.BankTransfers.Extensions

Namespace PdfFillers
  Friend Class Filler_OTP
    Inherits FillerBase

    Public Sub New(ByVal logger As ILogger)
      MyBase.New(logger)
    End Sub

    ''' <summary>
    ''' FillPage pads to this count and loops over it, so the template must hold rows 0 to 2 of each
    ''' row field.
    ''' </summary>
    Public Overrides ReadOnly Property ItemsPerPage As Integer
      Get
        Return 3
      End Get
    End Property

    ''' <summary>
    ''' Builds integral part, a comma, then GetDecimalPart(decPlaces), with no digit grouping.
    ''' </summary>
    Private Function FormatAmount(ByVal amount As Decimal, ByVal decPlaces As Integer) As String
      Dim Str As New System.Text.StringBuilder
      Str.Append(amount.GetIntegralPart.ToString)
      Str.Append(",")
      Str.Append(amount.GetDecimalPart(decPlaces).ToString)
      Return Str.ToString
    End Function

    ''' <summary> 
    ''' Naplni jednu stranu PDF formulara udajmi platobnej davky. 
    ''' </summary> 
    ''' <param name="formFields">PDF formular.</param>
    ''' <param name="paymentOrder">Informacie o platobnej davke.</param>
    ''' <param name="paymentOrderItems">Zoznam poloziek platobnej davky.</param>
    Public Overrides Sub FillPage(ByVal formFields As AcroFields, ByVal paymentOrder As PaymentOrder, ByVal paymentOrderItems As System.Collections.Generic.IList(Of PaymentOrderItem))
      ' Padding grows the list the caller passed in, so afterwards it holds at least three items
      ' and the row loop can index 0 to 2.
      While paymentOrderItems.Count < ItemsPerPage
        paymentOrderItems.Add(New PaymentOrderItem)
      End While

      ' Do prveho riadka sumar
      Dim totalAmount As Decimal = paymentOrderItems.Sum(Function(x) x.Amount.RoundEx(2, DecimalExtensions.eRoundType.RoundDown))
      ' Each item's amount passes through RoundEx(2, RoundDown) before summing, while the row
      ' amounts below are formatted without that rounding.
      formFields.SetField("topmostSubform[0].Page1[0].TotalAmount[0]", FormatAmount(totalAmount, 2))

      formFields.SetField("topmostSubform[0].Page1[0].PayersAccountNumber[0]", paymentOrder.AccountNr)

      ' Without a maturity date the field is left untouched; otherwise it gets a two-digit year,
      ' as in dd.MM.yy.
      If Not paymentOrder.MaturityDate.IsEmpty Then
        formFields.SetField("topmostSubform[0].Page1[0].MaturityDate[0]", paymentOrder.MaturityDate.ToString("dd.MM.yy"))
      End If

      formFields.SetField("topmostSubform[0].Page1[0].PlaceAndDateOfIssue[0]", MergePlaceAndDateOfIssue(", ", paymentOrder.PlaceOfIssue, paymentOrder.DateOfIssue, 44, True))
      formFields.SetField("topmostSubform[0].Page1[0].SubmittedBy[0]", paymentOrder.SubmitterName.Left(66))
      formFields.SetField("topmostSubform[0].Page1[0].ApprovalIdentity[0]", paymentOrder.SubmitterIdCard.Left(28))

      Dim riadok As String
      For i As Integer = 0 To ItemsPerPage - 1
        ' The suffix is the row digit plus "[0]", so row 1 writes
        ' topmostSubform[0].Page1[0].Amount1[0].
        riadok = i.ToString("0") & "[0]"
        formFields.SetField("topmostSubform[0].Page1[0].BeneficiarysAccountNumber" & riadok, paymentOrderItems(i).AccountNr)
        formFields.SetField("topmostSubform[0].Page1[0].SWIFT" & riadok, paymentOrderItems(i).BIC)
        formFields.SetField("topmostSubform[0].Page1[0].BeneficiarysName" & riadok, paymentOrderItems(i).BeneficiaryAccountName.Left(35))
        ' A zero amount, as on padded rows, leaves the Amount field unset, so empty rows stay
        ' blank instead of showing zero.
        If paymentOrderItems(i).Amount <> 0 Then
          formFields.SetField("topmostSubform[0].Page1[0].Amount" & riadok, FormatAmount(paymentOrderItems(i).Amount, 2))
        End If
        formFields.SetField("topmostSubform[0].Page1[0].VariableSymbol" & riadok, paymentOrderItems(i).VariableSymbol)
        formFields.SetField("topmostSubform[0].Page1[0].SpecificSymbol" & riadok, paymentOrderItems(i).SpecificSymbol)
        formFields.SetField("topmostSubform[0].Page1[0].ConstantSymbol" & riadok, paymentOrderItems(i).ConstantSymbol)
        formFields.SetField("topmostSubform[0].Page1[0].PayersReference" & riadok, paymentOrderItems(i).PayersReference.Left(35))
        formFields.SetField("topmostSubform[0].Page1[0].RemittanceInformation" & riadok, paymentOrderItems(i).RemittanceInformation.Left(35))
      Next
    End Sub

  End Class
End Namespace
