' Fills one page of a four-row transfer order form through iTextSharp AcroFields, whose fields
' carry label-style names plus some generic fill_N and undefined names. After padding the item
' list, FillPage writes the total and each row amount split into an integral field and a separate
' cent field. It spreads the payer account and maturity date across comb-style boxes. It then
' writes the four rows one after another with explicit field names. Row account numbers are
' uppercased and stripped of whitespace before writing.
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects

Namespace PdfFillers
  Friend Class Filler_PostovaBanka
    Inherits FillerBase

    Public Sub New(ByVal logger As ILogger)
      MyBase.New(logger)
    End Sub

    Public Overrides ReadOnly Property ItemsPerPage As Integer
      Get
        Return 4
      End Get
    End Property

    Public Overrides Sub FillPage(ByVal formFields As iTextSharp.text.pdf.AcroFields, ByVal paymentOrder As PaymentOrder, ByVal paymentOrderItems As System.Collections.Generic.IList(Of PaymentOrderItem))
      ' ItemsPerPage must stay 4, because rows 0 to 3 are indexed directly below. The
      ' padding adds empty items to the caller's list.
      While paymentOrderItems.Count < ItemsPerPage
        paymentOrderItems.Add(New PaymentOrderItem)
      End While

      ' Do prveho riadka sumar
      Dim totalAmount As Decimal = paymentOrderItems.Sum(Function(x) x.Amount.RoundEx(2, DecimalExtensions.eRoundType.RoundDown))
      ' The integral part of the total goes to the total field and GetDecimalPart(2) to the
      ' separate cent field; each item was passed through RoundEx(2, RoundDown) before summing.
      formFields.SetField("Celková suma  Total amount", totalAmount.GetIntegralPart.ToString)
      formFields.SetField("cent", totalAmount.GetDecimalPart(2))

      ' Ucet platitela vypiseme do kolonok (v PDF nie sú ako TextBox ale ako comb) 
      Dim acc As String = (paymentOrder.AccountNr.ToUpper.RemoveWhiteSpaces)
      ' Only parts of the normalized account reach the form: comb_1 takes the characters at
      ' positions 2 and 3, comb_2 everything from position 8 on. For AB12CDEF34567890 that gives
      ' 12 and 34567890. The length guards leave both fields empty for an empty or short value,
      ' and a value of 5 to 8 characters fills comb_1 only.
      Dim part As String = If(String.IsNullOrEmpty(acc) OrElse acc.Length <= 4, String.Empty, acc.Substring(2, 2))
      formFields.SetField("comb_1", part)
      part = If(String.IsNullOrEmpty(acc) OrElse acc.Length <= 8, String.Empty, acc.Substring(8))
      formFields.SetField("comb_2", part)

      If Not paymentOrder.MaturityDate.IsEmpty Then
        ' The date is spread over three fields: the zero-padded day goes to the labelled field,
        ' the month to undefined, and the last two digits of the four-digit year to undefined_2.
        formFields.SetField("Dátum splatnosti DDMMRR  Maturity Date DDMMYY", paymentOrder.MaturityDate.Day.ToString("00"))
        formFields.SetField("undefined", paymentOrder.MaturityDate.Month.ToString("00"))
        formFields.SetField("undefined_2", paymentOrder.MaturityDate.Year.ToString("0000").Substring(2))
      End If

      formFields.SetField("Miesto a dátum vystavenia  Place and Date of issue", MergePlaceAndDateOfIssue(", ", paymentOrder.PlaceOfIssue, paymentOrder.DateOfIssue, 91, True))

      ' Polozky 1 - 4
      formFields.SetField("fill_1", paymentOrderItems(0).AccountNr.ToUpper.RemoveWhiteSpaces)
      ' Row 1 label fields have no suffix, while rows 2 to 4 append _2 to _4. The fill_N boxes
      ' step by 4: accounts use 1, 5, 9 and 13, references 3, 7, 11 and 15.
      formFields.SetField("Názov príjemcu  Beneficiarys Name", paymentOrderItems(0).BeneficiaryAccountName)
      ' A zero amount, as on padded rows, leaves both the amount and cent fields of that row
      ' unset.
      If paymentOrderItems(0).Amount <> 0 Then
        formFields.SetField("Suma/Amount_1", paymentOrderItems(0).Amount.GetIntegralPart.ToString)
        formFields.SetField("cent_1", paymentOrderItems(0).Amount.GetDecimalPart(2))
      End If
      formFields.SetField("VS  Variabilný symbol  Variable Symbol", paymentOrderItems(0).VariableSymbol)
      formFields.SetField("SS  Špecifický symbol  Specific Symbol", paymentOrderItems(0).SpecificSymbol)
      formFields.SetField("KS  Konštantný symbol  Constant Symbol", paymentOrderItems(0).ConstantSymbol)
      formFields.SetField("fill_3", paymentOrderItems(0).PayersReference)
      formFields.SetField("Informácia pre príjemcu  Remittance Information", paymentOrderItems(0).RemittanceInformation)

      ' Row 2 repeats the row 1 mapping; names, references and texts on every row are written
      ' whole, with no Left length limit.
      formFields.SetField("fill_5", paymentOrderItems(1).AccountNr.ToUpper.RemoveWhiteSpaces)
      formFields.SetField("Názov príjemcu  Beneficiarys Name_2", paymentOrderItems(1).BeneficiaryAccountName)
      If paymentOrderItems(1).Amount <> 0 Then
        formFields.SetField("Suma/Amount_2", paymentOrderItems(1).Amount.GetIntegralPart.ToString)
        formFields.SetField("cent_2", paymentOrderItems(1).Amount.GetDecimalPart(2))
      End If
      formFields.SetField("VS  Variabilný symbol  Variable Symbol_2", paymentOrderItems(1).VariableSymbol)
      formFields.SetField("SS  Špecifický symbol  Specific Symbol_2", paymentOrderItems(1).SpecificSymbol)
      formFields.SetField("KS  Konštantný symbol  Constant Symbol_2", paymentOrderItems(1).ConstantSymbol)
      formFields.SetField("fill_7", paymentOrderItems(1).PayersReference)
      formFields.SetField("Informácia pre príjemcu  Remittance Information_2", paymentOrderItems(1).RemittanceInformation)

      formFields.SetField("fill_9", paymentOrderItems(2).AccountNr.ToUpper.RemoveWhiteSpaces)
      formFields.SetField("Názov príjemcu  Beneficiarys Name_3", paymentOrderItems(2).BeneficiaryAccountName)
      If paymentOrderItems(2).Amount <> 0 Then
        formFields.SetField("Suma/Amount_3", paymentOrderItems(2).Amount.GetIntegralPart.ToString)
        formFields.SetField("cent_3", paymentOrderItems(2).Amount.GetDecimalPart(2))
      End If
      formFields.SetField("VS  Variabilný symbol  Variable Symbol_3", paymentOrderItems(2).VariableSymbol)
      formFields.SetField("SS  Špecifický symbol  Specific Symbol_3", paymentOrderItems(2).SpecificSymbol)
      formFields.SetField("KS  Konštantný symbol  Constant Symbol_3", paymentOrderItems(2).ConstantSymbol)
      formFields.SetField("fill_11", paymentOrderItems(2).PayersReference)
      formFields.SetField("Informácia pre príjemcu  Remittance Information_3", paymentOrderItems(2).RemittanceInformation)

      formFields.SetField("fill_13", paymentOrderItems(3).AccountNr.ToUpper.RemoveWhiteSpaces)
      formFields.SetField("Názov príjemcu  Beneficiarys Name_4", paymentOrderItems(3).BeneficiaryAccountName)
      If paymentOrderItems(3).Amount <> 0 Then
        formFields.SetField("Suma/Amount_4", paymentOrderItems(3).Amount.GetIntegralPart.ToString)
        formFields.SetField("cent_4", paymentOrderItems(3).Amount.GetDecimalPart(2))
      End If
      formFields.SetField("VS  Variabilný symbol  Variable Symbol_4", paymentOrderItems(3).VariableSymbol)
      formFields.SetField("SS  Špecifický symbol  Specific Symbol_4", paymentOrderItems(3).SpecificSymbol)
      formFields.SetField("KS  Konštantný symbol  Constant Symbol_4", paymentOrderItems(3).ConstantSymbol)
      formFields.SetField("fill_15", paymentOrderItems(3).PayersReference)
      formFields.SetField("Informácia pre príjemcu  Remittance Information_4", paymentOrderItems(3).RemittanceInformation)
    End Sub
  End Class
End Namespace
