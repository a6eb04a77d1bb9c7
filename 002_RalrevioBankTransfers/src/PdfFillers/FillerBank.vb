' Fills one page of a bank's PDF payment form (iTextSharp AcroFields) from a PaymentOrder and a
' list of its items; each class here serves one form layout. ItemsPerPage gives how many item rows
' one page holds: the UniCredit and VUB fillers first pad the given list with blank items up to
' that count, write a total rounded per item, header data and one numbered row per item. The
' foreign-transfer filler holds a single item and reads only the first entry of the list. All
' three write the caller's objects back where they pad lists or replace missing addresses.
Imports Ralrevio.BankTransfers.XchangeObjects
Imports iTextSharp.text.pdf
Imports System.Text
Imports System.Linq
Imports Ralrevio.BankTransfers.Extensions


Namespace PdfFillers

    ''' <summary>
    ''' PDF filler plugin for UniCredit bank.
    ''' </summary>
    Friend Class Filler_UniCreditBank

        Inherits FillerBase

        ''' <summary>
        ''' Only passes the logger on to FillerBase; the UniCredit form needs no extra state.
        ''' </summary>
        Public Sub New(logger As ILogger)
            MyBase.New(logger)
        End Sub


        ''' <summary>
        ''' Matches the ten numbered row slots (AccountNumber1 to AccountNumber10 and so on) in the
        ''' form; FillPage pads the item list to this count before writing rows.
        ''' </summary>
        Public Overrides ReadOnly Property ItemsPerPage As Integer
            Get
                Return 10
            End Get
        End Property


        ''' <summary>
        ''' Format amount
        ''' </summary>
        ''' <param name="amount">amount to be formated</param>
        ''' <returns>formated string</returns>
        ''' <remarks>Example: 123,45 </remarks>
        Private Function FormatAmount(amount As Decimal, decPlaces As Integer) As String

            ' The separator is always a comma, whatever the current culture, because the two parts
            ' are joined by hand rather than formatted; how the decimal part is padded depends on
            ' GetDecimalPart.
            Dim result As New StringBuilder

            result.Append(amount.GetIntegralPart().ToString())
            result.Append(",")
            result.Append(amount.GetDecimalPart(decPlaces).ToString())

            Return result.ToString()

        End Function


        ''' <summary>
        ''' Hybida fuj, vykrivi polohu rect-u o zadanu hodnotu
        ''' </summary>
        Private Sub MoveField(fields As AcroFields, fieldName As String,
                              x1 As Double, y1 As Double,
                              x2 As Double, y2 As Double)

            ' Takes the RECT array of the field's first widget, [llx, lly, urx, ury] in PDF user
            ' space, and adds the offsets to it in place, so the change lands in the document. For
            ' example [100, 200, 150, 215] moved by (-3, 2, -3, 2) becomes [97, 202, 147, 217]:
            ' the box shifts 3 left and 2 up and keeps its size. A name the form lacks gives no
            ' field item, and the call fails.
            Dim rect = fields.GetFieldItem(fieldName).GetWidget(0).GetAsArray(PdfName.RECT)

            rect(0) = New PdfNumber(rect.GetAsNumber(0).DoubleValue + x1)
            rect(1) = New PdfNumber(rect.GetAsNumber(1).DoubleValue + y1)
            rect(2) = New PdfNumber(rect.GetAsNumber(2).DoubleValue + x2)
            rect(3) = New PdfNumber(rect.GetAsNumber(3).DoubleValue + y2)

        End Sub


        ''' <summary>
        ''' Toto je hybida fuj!
        ''' UniCredit Bank v PDF ma vsetky textove policka posunute.
        ''' Toto uz nemozem opravit, nebedze to davat zmysel.
        ''' Pre aspon trochu prehladny popis som toto vlogoval sem.
        ''' </summary>
        Private Sub AlignFields(fields As AcroFields)

            ' Each call moves both corners by the same x and y, so only the position changes.
            ' SumAmount moves 3 right; the other header fields move 3 left. All of them rise by 2,
            ' because y grows upward in PDF space.
            MoveField(fields, "Payment[0].#subform[0].SumAmount[0]", 3.0, 2.0, 3.0, 2)
            MoveField(fields, "Payment[0].#subform[0].AccountNumber1[1]", -3.0, 2.0, -3.0, 2)
            MoveField(fields, "Payment[0].#subform[0].MaturityDate[0]", -3.0, 2.0, -3.0, 2)
            MoveField(fields, "Payment[0].#subform[0].Where[0]", -3.0, 2.0, -3.0, 2)
            MoveField(fields, "Payment[0].#subform[0].When[0]", -3.0, 2.0, -3.0, 2)
            MoveField(fields, "Payment[0].#subform[0].TextField1[0]", -3.0, 2.0, -3.0, 2)
            MoveField(fields, "Payment[0].#subform[0].TextField1[1]", -3.0, 2.0, -3.0, 2)
            MoveField(fields, "Payment[0].#subform[0].TextField1[2]", -3.0, 2.0, -3.0, 2)

            'Tieto polozky sa musia posunut dole a tak, nie je to zle!
            'account numbers
            MoveField(fields, "Payment[0].#subform[0].AccountNumber1[0]", -2.5, 2.5, -2.5, 2.5)
            ' The row fields for slots 1 to 10 all get the same offset, 2.5 left and 2.5 up, so
            ' every row of a column keeps its place relative to the others.
            MoveField(fields, "Payment[0].#subform[0].AccountNumber2[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AccountNumber3[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AccountNumber4[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AccountNumber5[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AccountNumber6[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AccountNumber7[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AccountNumber8[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AccountNumber9[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AccountNumber10[0]", -2.5, 2.5, -2.5, 2.5)
            'amounts
            MoveField(fields, "Payment[0].#subform[0].Sum1[0]", 2.0, 2.5, 2.0, 2.5)
            ' The amount column differs from the other columns: it moves 2 right instead of 2.5
            ' left, and rises by 2.5 like them.
            MoveField(fields, "Payment[0].#subform[0].Sum2[0]", 2.0, 2.5, 2.0, 2.5)
            MoveField(fields, "Payment[0].#subform[0].Sum3[0]", 2.0, 2.5, 2.0, 2.5)
            MoveField(fields, "Payment[0].#subform[0].Sum4[0]", 2.0, 2.5, 2.0, 2.5)
            MoveField(fields, "Payment[0].#subform[0].Sum5[0]", 2.0, 2.5, 2.0, 2.5)
            MoveField(fields, "Payment[0].#subform[0].Sum6[0]", 2.0, 2.5, 2.0, 2.5)
            MoveField(fields, "Payment[0].#subform[0].Sum7[0]", 2.0, 2.5, 2.0, 2.5)
            MoveField(fields, "Payment[0].#subform[0].Sum8[0]", 2.0, 2.5, 2.0, 2.5)
            MoveField(fields, "Payment[0].#subform[0].Sum9[0]", 2.0, 2.5, 2.0, 2.5)
            MoveField(fields, "Payment[0].#subform[0].Sum10[0]", 2.0, 2.5, 2.0, 2.5)
            'variable symbols
            MoveField(fields, "Payment[0].#subform[0].VariableSymbol1[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].VariableSymbol2[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].VariableSymbol3[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].VariableSymbol4[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].VariableSymbol5[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].VariableSymbol6[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].VariableSymbol7[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].VariableSymbol8[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].VariableSymbol9[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].VariableSymbol10[0]", -2.5, 2.5, -2.5, 2.5)
            'specific symbols
            MoveField(fields, "Payment[0].#subform[0].SpecificSymbol1[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].SpecificSymbol2[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].SpecificSymbol3[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].SpecificSymbol4[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].SpecificSymbol5[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].SpecificSymbol6[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].SpecificSymbol7[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].SpecificSymbol8[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].SpecificSymbol9[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].SpecificSymbol10[0]", -2.5, 2.5, -2.5, 2.5)
            'constant symbols
            MoveField(fields, "Payment[0].#subform[0].ConstantSymbol1[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].ConstantSymbol2[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].ConstantSymbol3[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].ConstantSymbol4[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].ConstantSymbol5[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].ConstantSymbol6[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].ConstantSymbol7[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].ConstantSymbol8[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].ConstantSymbol9[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].ConstantSymbol10[0]", -2.5, 2.5, -2.5, 2.5)
            'text data
            MoveField(fields, "Payment[0].#subform[0].AdditionalData1[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AdditionalData2[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AdditionalData3[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AdditionalData4[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AdditionalData5[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AdditionalData6[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AdditionalData7[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AdditionalData8[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AdditionalData9[0]", -2.5, 2.5, -2.5, 2.5)
            MoveField(fields, "Payment[0].#subform[0].AdditionalData10[0]", -2.5, 2.5, -2.5, 2.5)

        End Sub


        ''' <summary>
        ''' Fills a single page. The header takes the total, payer account, dates, place and
        ''' submitter data; then one numbered row is written for each item of the list after
        ''' padding.
        ''' </summary>
        Public Overrides Sub FillPage(formFields As iTextSharp.text.pdf.AcroFields,
                                       paymentOrder As PaymentOrder,
                                       paymentOrderItems As IList(Of XchangeObjects.PaymentOrderItem))

            ' Adds blank PaymentOrderItem objects to the caller's list itself, so the caller sees
            ' the list grow. This makes every slot up to ItemsPerPage get a row, even when fewer
            ' items are given.
            While (paymentOrderItems.Count < ItemsPerPage)
                paymentOrderItems.Add(New PaymentOrderItem)
            End While

            ' Takes the form's two button fields out of the output document.
            formFields.RemoveField("Payment[0].#subform[0].Button1[0]")
            formFields.RemoveField("Payment[0].#subform[0].ResetButton1[0]")

            'Prebera:
            ' - DateOfIssue
            ' - PlaceOfIssue
            ' - SubmitterName
            ' - SubmitterPIN
            ' - SubmitterIdCard
            ' - MaturityDate

            'Suma vsetkych prikazov na prevod !!!
            Dim sum As Decimal = paymentOrderItems.Sum(Function(x) x.Amount.RoundEx(2, DecimalExtensions.eRoundType.RoundDown))

            ' The total adds up each item's amount after RoundEx with two places and RoundDown.
            ' Row amounts go through FormatAmount without that rounding, so the total and the
            ' printed rows can differ.
            formFields.SetField("Payment[0].#subform[0].SumAmount[0]", FormatAmount(sum, 2))              'Suma  / EUR
            ' AccountNumber1[1] is the payer's account in the header; AccountNumber1[0] is the
            ' first item row.
            formFields.SetField("Payment[0].#subform[0].AccountNumber1[1]", paymentOrder.AccountNr)       'Cislo uctu

            ' An empty date leaves the field blank. "d.M.yyyy" writes the day and month without
            ' leading zeros, unlike the "dd.MM.yyyy" the other fillers use.
            If Not paymentOrder.MaturityDate.IsEmpty() Then                                      'Pozadovany datum prevodu
                formFields.SetField("Payment[0].#subform[0].MaturityDate[0]", paymentOrder.MaturityDate.ToString("d.M.yyyy"))
            End If

            If Not paymentOrder.DateOfIssue.IsEmpty() Then          'Datum  
                ' The issue date goes into the When field; the place of issue goes into Where,
                ' just below.
                formFields.SetField("Payment[0].#subform[0].When[0]", paymentOrder.DateOfIssue.ToString("d.M.yyyy"))
            End If

            ' The place is cut to at most 20 characters to fit the field.
            formFields.SetField("Payment[0].#subform[0].Where[0]", paymentOrder.PlaceOfIssue.Left(20))      '   Miesto 

            ' The three TextField1 slots take submitter name, PIN and ID card in this order;
            ' swapping indices swaps what is printed.
            formFields.SetField("Payment[0].#subform[0].TextField1[0]", paymentOrder.SubmitterName)
            formFields.SetField("Payment[0].#subform[0].TextField1[1]", paymentOrder.SubmitterPIN)
            formFields.SetField("Payment[0].#subform[0].TextField1[2]", paymentOrder.SubmitterIdCard)

            ' List index i is 0-based, while the form's slot numbers are 1-based, so item i is
            ' written to slot i + 1; for example, item 0 goes to AccountNumber1[0].
            For i = 0 To paymentOrderItems.Count - 1

                formFields.SetField("Payment[0].#subform[0].AccountNumber" + (i + 1).ToString() + "[0]", paymentOrderItems(i).AccountNr)   'Cislo uctu
                ' The BankCode slot of each row receives the item's BIC.
                formFields.SetField("Payment[0].#subform[0].BankCode" + (i + 1).ToString() + "[0]", paymentOrderItems(i).BIC)              ' Kod Banky

                ' A zero amount leaves the row's Sum field unset rather than writing a zero, so
                ' padded blank rows stay empty.
                If paymentOrderItems(i).Amount <> 0 Then
                    formFields.SetField("Payment[0].#subform[0].Sum" + (i + 1).ToString() + "[0]", FormatAmount(paymentOrderItems(i).Amount, 2))              'Suma  / EUR
                End If

                formFields.SetField("Payment[0].#subform[0].VariableSymbol" + (i + 1).ToString() + "[0]", paymentOrderItems(i).VariableSymbol)
                formFields.SetField("Payment[0].#subform[0].SpecificSymbol" + (i + 1).ToString() + "[0]", paymentOrderItems(i).SpecificSymbol)
                formFields.SetField("Payment[0].#subform[0].ConstantSymbol" + (i + 1).ToString() + "[0]", paymentOrderItems(i).ConstantSymbol)
                ' The row text comes from RemittanceInformation, cut to 20 characters.
                formFields.SetField("Payment[0].#subform[0].AdditionalData" + (i + 1).ToString() + "[0]", paymentOrderItems(i).RemittanceInformation.Left(20))
            Next

        End Sub


    End Class

    ''' <summary>
    ''' PDF filler plugin for VUB bank.
    ''' </summary>
    Friend Class Filler_VUB

        Inherits FillerBase

        ''' <summary>
        ''' Only passes the logger on to FillerBase.
        ''' </summary>
        Public Sub New(logger As ILogger)
            MyBase.New(logger)
        End Sub


        ''' <summary>
        ''' The VUB form has 18 item rows, numbered 00 to 17 in its field names.
        ''' </summary>
        Public Overrides ReadOnly Property ItemsPerPage As Integer
            Get
                Return 18
            End Get
        End Property


        ''' <summary>
        ''' Format amount
        ''' </summary>
        ''' <param name="amount">amount to be formated</param>
        ''' <returns>formated string</returns>
        ''' <remarks>Example: 123,45 </remarks>
        Private Function FormatAmount(amount As Decimal, decPlaces As Integer) As String

            ' Works the same way as the UniCredit version: integral part, a fixed comma, then the
            ' decimal part for decPlaces.
            Dim result As New StringBuilder

            result.Append(amount.GetIntegralPart().ToString())
            result.Append(",")
            result.Append(amount.GetDecimalPart(decPlaces).ToString())

            Return result.ToString()

        End Function


        Public Overrides Sub FillPage(formFields As iTextSharp.text.pdf.AcroFields,
                                      paymentOrder As PaymentOrder,
                                      paymentOrderItems As IList(Of XchangeObjects.PaymentOrderItem))

            ' Pads the caller's list with blank items, as in the UniCredit filler, so that indices
            ' 0 to 17 exist for the loop below.
            While (paymentOrderItems.Count < ItemsPerPage)
                paymentOrderItems.Add(New PaymentOrderItem)
            End While

            'Suma vsetkych prikazov na prevod !!!
            Dim Sum As Decimal = paymentOrderItems.Sum(Function(x) x.Amount.RoundEx(2, DecimalExtensions.eRoundType.RoundDown))

            ' The total is the sum of the item amounts after RoundEx with two places and
            ' RoundDown, as in the UniCredit filler.
            formFields.SetField("topmostSubform[0].Page1[0].TotalAmount[0]", FormatAmount(Sum, 2))                     'Suma  / EUR
            formFields.SetField("topmostSubform[0].Page1[0].PayersAccountNumber[0]", paymentOrder.AccountNr)           'Cislo uctu

            If Not paymentOrder.MaturityDate.IsEmpty() Then                                              'Pozadovany datum prevodu 
                ' The payer's maturity date uses "dd.MM.yyyy" and is skipped when empty.
                formFields.SetField("topmostSubform[0].Page1[0].MaturityDate[0]", paymentOrder.MaturityDate.ToString("dd.MM.yyyy"))
            End If

            'Prebera z formulara:
            ' - SubmitterName 
            ' - SubmitterPIN 
            ' - SubmitterIdCard 
            'Prebera:
            ' - DateOfIssue 
            ' - PlaceOfIssue 
            'Place má veľkú rezervu. Pole noramlne prikácam s delimiterom ", "

            formFields.SetField("topmostSubform[0].Page1[0].PlaceAndDateOfIssue[0]", Me.MergePlaceAndDateOfIssue(", ", paymentOrder.PlaceOfIssue, paymentOrder.DateOfIssue, 35, True))

            ' The loop runs to ItemsPerPage - 1, not to the list's Count - 1, so only the first 18
            ' items are written even if the list holds more.
            For i As Integer = 0 To (ItemsPerPage - 1)

                ' i.ToString("00") builds 0-based, two-digit slot names: i = 0 gives
                ' "BeneficiarysAccountNumber00[0]" and i = 17 gives "...17[0]".
                formFields.SetField("topmostSubform[0].Page1[0].BeneficiarysAccountNumber" + i.ToString("00") + "[0]", paymentOrderItems(i).AccountNr) 'Cislo uctu příjemcu

                ' Zero amounts leave the row's Amount field unset, so padded rows print no value.
                If paymentOrderItems(i).Amount <> 0 Then
                    formFields.SetField("topmostSubform[0].Page1[0].Amount" + i.ToString("00") + "[0]", FormatAmount(paymentOrderItems(i).Amount, 2))              'Suma  / EUR
                End If

                formFields.SetField("topmostSubform[0].Page1[0].VariableSymbol" + i.ToString("00") + "[0]", paymentOrderItems(i).VariableSymbol)
                formFields.SetField("topmostSubform[0].Page1[0].SpecificSymbol" + i.ToString("00") + "[0]", paymentOrderItems(i).SpecificSymbol)
                formFields.SetField("topmostSubform[0].Page1[0].ConstantSymbol" + i.ToString("00") + "[0]", paymentOrderItems(i).ConstantSymbol)

                ' This form's row text comes from InformationForSender, not RemittanceInformation,
                ' and is cut to 35 characters.
                formFields.SetField("topmostSubform[0].Page1[0].AdditionalData" + i.ToString("00") + "[0]", paymentOrderItems(i).InformationForSender.Left(35))

            Next

        End Sub

    End Class


    ''' <summary>
    ''' PDF filler plugin for Zahranicny prevodny prikaz.
    ''' </summary>
    Friend Class Filler_Zahranicny

        Inherits FillerBase

        ''' <summary>
        ''' Only passes the logger on to FillerBase.
        ''' </summary>
        Public Sub New(logger As ILogger)
            MyBase.New(logger)
        End Sub


        Public Overrides ReadOnly Property ItemsPerPage As Integer
            Get
                ' One payment per page: FillPage reads only paymentOrderItems(0), so an empty list
                ' fails at that index.
                Return 1
            End Get
        End Property


        ''' <summary>
        ''' Writes the payer block, the single item's amount, beneficiary and beneficiary bank,
        ''' charges, four specifics lines, and a place-and-date line joined with ", ".
        ''' </summary>
        Public Overrides Sub FillPage(formFields As iTextSharp.text.pdf.AcroFields,
                                          paymentOrder As PaymentOrder,
                                          paymentOrderItems As IList(Of XchangeObjects.PaymentOrderItem))

            'Prevzaty z formulara:
            ' - CurrencyCode 
            ' - PaymentPurpose 
            ' - PaymentSpecifics (1-4) 
            'Prebera:
            ' - DateOfIssue 
            ' - PlaceOfIssue 
            'Place ma velku rezervu. Pole normalne prikacam s delimiterom ", "

            formFields.SetField("BankName", paymentOrder.BankName)
            ' Bank name and branch come from the PaymentOrder, not from the item.
            formFields.SetField("BankBranch", paymentOrder.BankBranch)

            'OBJEDNAVATEL
            formFields.SetField("AccountNr", paymentOrder.AccountNr.FormatAsIBAN())
            ' The payer's account above goes through FormatAsIBAN; the BIC and account name are
            ' written as given.
            formFields.SetField("BIC", paymentOrder.BIC)
            formFields.SetField("AccountName", paymentOrder.AccountName)

            If Not paymentOrder.MaturityDate.IsEmpty() Then
                ' An empty maturity date leaves the field blank.
                formFields.SetField("MaturityDate", paymentOrder.MaturityDate.ToString("dd.MM.yyyy"))
            End If

            formFields.SetField("CurrencyCode", paymentOrder.CurrencyCode)

            ' Only this first item is used; any further items in the list are ignored on this
            ' page.
            Dim item As PaymentOrderItem = paymentOrderItems(0)

            'PRIKAZ NA PREVOD VAZE
            formFields.SetField("Amount", item.Amount.FormatCurrency(2))

            'BENEFICIARY
            formFields.SetField("ItemAccountNr", item.AccountNr.FormatAsIBAN())
            ' The item's account is formatted with FormatAsIBAN; the name is written as given.
            formFields.SetField("BeneficiaryName", item.BeneficiaryName)
            ' A missing address is replaced on the item itself, so the caller's object gains an
            ' empty Address, and the three reads below get the new object's property values
            ' instead of failing on Nothing.
            If item.BeneficiaryAddress Is Nothing Then
                item.BeneficiaryAddress = New Address
            End If
            formFields.SetField("BeneficiaryAddressStreetAndNr", item.BeneficiaryAddress.StreetAndNr)
            formFields.SetField("BeneficiaryAddressPostCodeAndCity", item.BeneficiaryAddress.PostCodeAndCity)
            formFields.SetField("BeneficiaryAddressState", item.BeneficiaryAddress.State)
            formFields.SetField("BeneficiaryStateCode", item.BeneficiaryStateCode)

            'BANKA PRIJEMCU
            formFields.SetField("ItemBIC", item.BIC)
            formFields.SetField("ItemBankName", item.BankName)

            ' The beneficiary bank's address gets the same treatment: a new empty Address is
            ' stored on the item when none is set.
            If item.BankAddress Is Nothing Then
                item.BankAddress = New Address
            End If
            formFields.SetField("ItemBankAddressStreetAndNr", item.BankAddress.StreetAndNr)
            formFields.SetField("ItemBankAddressPostCodeAndCity", item.BankAddress.PostCodeAndCity)
            formFields.SetField("ItemBankAddressState", item.BankAddress.State)

            'POPLATKY
            formFields.SetField("BankCharges",
                                     item.BankCharges.
                                     GetAttribute(Of ComponentModel.DescriptionAttribute).
                                     Description.
                                     RemoveDiacritics().
                                     ToUpper())
            ' BankCharges, written above, is the text of the enum value's DescriptionAttribute,
            ' stripped of diacritics and upper-cased.
            formFields.SetField("PaymentPurpose", item.PaymentPurpose)

            'POKYNY ROZUBICOVANIE TEXTU PRE SWIFT SPRAVU 79 (max 35 znakov na riadok)
            If item.PaymentSpecifics Is Nothing Then
                ' A missing list is replaced on the item with an empty one, so the loop below can
                ' read Count safely.
                item.PaymentSpecifics = New List(Of String)
            End If
            ' Exactly four lines are always written. Items with fewer entries get empty strings
            ' for the missing ones, and entries past the fourth are dropped; for example, two
            ' entries leave PaymentSpecifics3 and PaymentSpecifics4 blank.
            For i As Integer = 0 To 3
                Dim value As String = If(item.PaymentSpecifics.Count >= (i + 1), item.PaymentSpecifics(i), String.Empty)
                ' The & operator joins the field name with i + 1, giving PaymentSpecifics1 to
                ' PaymentSpecifics4.
                formFields.SetField("PaymentSpecifics" & (i + 1), value)
            Next

            ''Datum a miesto vystavenia
            formFields.SetField("PlaceAndDate",
                                    StringExtensions.MergeNotEmptyStrings(", ",
                                                                          paymentOrder.PlaceOfIssue,
                                                                          If(paymentOrder.DateOfIssue.IsEmpty(),
                                                                              String.Empty,
                                                                              paymentOrder.DateOfIssue.ToString("dd.MM.yyyy")
                                                                          )
                                    )
            )

        End Sub


    End Class


End Namespace
