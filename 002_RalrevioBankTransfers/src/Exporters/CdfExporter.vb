' Writes a payment order as a comma-separated text file of foreign transfers, one line per item,
' encoded as ASCII. Fields that hold several lines (beneficiary name and address, bank name and
' address, and payment information) are wrapped in double quotes, and their parts are joined by
' the control character in paEsc; paDelimiter separates the fields. Export calls
' GenerateExportText and writes the result in one step, and FormatString cuts each value to a
' maximum length, strips diacritics and uppercases it. Null address objects on items are replaced
' with empty instances, so the order passed in is changed.
Imports Ralrevio.BankTransfers.Attributes
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects

Namespace Exporters

    Friend Class CdfExporter
        Implements IExporterToFile
        Implements ILoggableExporter

        ''' <summary>
        ''' The ASCII control character 27 separates the lines inside one quoted multi-line field,
        ''' so those lines are not mistaken for separate fields.
        ''' </summary>
        Private paEsc As String = System.Text.Encoding.ASCII.GetString(New Byte() {27})
        Private paDelimiter As String = ","

        Public Sub Export(ByVal paymentOrder As XchangeObjects.PaymentOrder, ByVal outputPath As String) Implements IExporterToFile.Export

            Dim output As String = GenerateExportText(paymentOrder)

            IO.File.WriteAllText(outputPath, output, System.Text.Encoding.ASCII)

        End Sub

        Private Function GenerateExportText(ByVal paymentOrder As XchangeObjects.PaymentOrder) As String
            Dim result As New System.Text.StringBuilder
            Dim bankCharges As Integer

            For Each Item As PaymentOrderItem In paymentOrder.Items

                ' Because FormatString does not cut at length 0, this writes the two quote
                ' characters unchanged, which gives an empty quoted field.
                result.Append(FormatString("""""", 0))                  'Klasifikátor subjektov - prázdne
                result.Append(paDelimiter)
                If Item.BeneficiaryAddress Is Nothing Then Item.BeneficiaryAddress = New Address()
                result.Append("""")
                result.Append(FormatString(Item.BeneficiaryName, 35))   'Názov protistrany
                result.Append(paEsc)
                result.Append(FormatString(Item.BeneficiaryAddress.StreetAndNr, 35))    'Adresa protistrany - 1.časť - ulica, Číslo popisné, Číslo orientačné
                result.Append(paEsc)
                result.Append(FormatString(Item.BeneficiaryAddress.PostCodeAndCity, 35)) 'Adresa protistrany - 2.časť - PSČ, Mesto
                result.Append(paEsc)
                result.Append(FormatString(Item.BeneficiaryAddress.State, 35))      'Adresa protistrany - 3.časť - krajina
                result.Append("""")
                result.Append(paDelimiter)

                ' The beneficiary account is written without quotes. Whitespace is removed, the
                ' text is uppercased and it is cut to 34 characters, the longest IBAN this field
                ' takes.
                result.Append(Item.AccountNr.RemoveWhiteSpaces.ToUpper.Left(34))       'Číslo účtu protistrany - celé IBAN číslo (do 34 miest)
                result.Append(paDelimiter)
                If Item.BankAddress Is Nothing Then Item.BankAddress = New Address()

                result.Append("""")
                result.Append(FormatString(Item.BankName, 35))   'Názov banky protistrany
                result.Append(paEsc)
                result.Append(FormatString(Item.BankAddress.StreetAndNr, 35))    'Adresa banky protistrany - 1.časť - ulica, Číslo popisné, Číslo orientačné
                result.Append(paEsc)
                result.Append(FormatString(Item.BankAddress.PostCodeAndCity, 35)) 'Adresa banky protistrany - 2.časť - PSČ, Mesto
                result.Append(paEsc)
                result.Append(FormatString(Item.BankAddress.State, 35))      'Adresa banky protistrany - 3.časť - krajina
                result.Append("""")
                result.Append(paDelimiter)
                ' The BIC is quoted, stripped of whitespace, uppercased and cut to 11 characters.
                result.Append("""" & Item.BIC.RemoveWhiteSpaces.ToUpper.Left(11) & """") 'SWIFT
                result.Append(paDelimiter)
                result.Append(FormatString(paymentOrder.CurrencyCode, 3))   'Mena
                result.Append(paDelimiter)

                result.Append("""")

                ' The integral part and GetDecimalPart(2) are joined by a comma. The surrounding
                ' quotes stop that comma from being read as a field delimiter.
                result.Append(Item.Amount.GetIntegralPart.ToString)   'Celá čast
                result.Append(",")
                result.Append(Item.Amount.GetDecimalPart(2))          'Necelá čast (presne 2 znaky)
                result.Append("""")
                result.Append(paDelimiter)
                ' The purpose code is first fixed to three characters. FormatString with length 0
                ' then only strips diacritics and uppercases it.
                result.Append(FormatString(Item.PaymentPurposeCode.TrimToFixedLength(3), 0))              'NSS Kód
                result.Append(paDelimiter)

                ' The bank country comes from BankStateCode, cut to two characters. When
                ' BankStateCode is empty, the first two characters of the beneficiary account are
                ' used instead, so an IBAN starting "DE" gives "DE".
                If Not String.IsNullOrEmpty(Item.BankStateCode) Then
                    result.Append(FormatString(Item.BankStateCode, 0).Left(2))
                Else
                    result.Append(Item.AccountNr.Left(2).ToUpper)
                End If

                result.Append(paDelimiter)

                ' Maps the charge bearer to the numeric code this format uses: OUR is 1, BEN is 2
                ' and SHA is 3.
                Select Case Item.BankCharges
                    Case XchangeObjects.eBankCharges.BEN
                        bankCharges = 2
                    Case XchangeObjects.eBankCharges.SHA
                        bankCharges = 3
                    Case XchangeObjects.eBankCharges.OUR
                        bankCharges = 1
                End Select

                result.Append(bankCharges.ToString)                        'Platitel provízie 
                result.Append(paDelimiter)
                result.Append("1")                        'Číslo xchange
                result.Append(paDelimiter)

                Dim accountNrPrefix As String = ""
                Dim accountNr As String = ""
                Dim bankCode As String = ""
                ' The payer account is split again for every item, giving the same result each
                ' time. The bank code is not written.
                BankAccountTools.GetBankAccountFROMIBAN(paymentOrder.AccountNr, accountNrPrefix, accountNr, bankCode)
                result.Append(accountNrPrefix & "-" & accountNr)           'Číslo účtu v protiname
                result.Append(paDelimiter)
                result.Append("""")
                ' Four slots are always written, with ESC after the first three, so the field
                ' always has four parts. A null list or one with fewer than four entries leaves
                ' empty slots, and entries after the fourth are dropped.
                For i As Integer = 0 To 3   'Platobné informácie
                    result.Append(
                        If((Item.PaymentSpecifics IsNot Nothing) AndAlso (Item.PaymentSpecifics.Count >= i + 1),
                           FormatString(Item.PaymentSpecifics(i), 35), ""))
                    If i < 3 Then
                        result.Append(paEsc)
                    End If
                Next
                result.Append("""")
                result.Append(paDelimiter)
                ' The due date is the order's maturity date plus the item's offset in days,
                ' written with a two-digit year.
                result.Append(paymentOrder.MaturityDate.AddDays(Item.MaturityDateOffset).ToString("dd.MM.yy")) 'Dátum splatnosti
                result.Append(paDelimiter)
                ' The next four fields are written as empty quoted values.
                result.Append("""""")               'Prázdne - Variabilný symbol
                result.Append(paDelimiter)
                result.Append("""""")               'Prázdne - Konštantný symbol
                result.Append(paDelimiter)
                result.Append("""""")               'Prázdne - Specifický symbol
                result.Append(paDelimiter)
                result.Append("""""")               'Prázdne - Kód banky protistrany (čisto slovenské platby)
                result.Append(paDelimiter)
                result.Append("""")
                ' Line breaks in the remittance text become spaces so that the record stays on one
                ' line, and the text is then cut to 50 characters.
                result.Append(FormatString(Item.RemittanceInformation.RemoveNewLine(" "c), 50))   'Remitenttné informácie
                result.Append("""")
                result.Append(paDelimiter)
                result.Append("""""")               'Prázdne - nepovinná informácia
                ' Every record, the last one included, ends with the platform line break after the
                ' final empty field.
                result.Append(Environment.NewLine)

            Next
            Return result.ToString()
        End Function

        ''' <summary>
        ''' The text is cut only when maxLengt is positive, so passing 0 leaves the length alone.
        ''' The cut happens before diacritics are removed and before uppercasing.
        ''' </summary>
        Private Function FormatString(text As String, Optional maxLengt As Integer = 0) As String
            If maxLengt > 0 Then
                text = text.Left(maxLengt)
            End If
            Return text.RemoveDiacritics.ToUpper
        End Function

#Region "IExporter Properties"

        Public Property Logger As ILogger Implements ILoggableExporter.Logger

        Public Property AppType As XchangeObjects.eApplication Implements IExporter.AppType

        Public Property ExportVariant As XchangeObjects.eEbankingExportVariant Implements IExporter.ExportVariant

#End Region

    End Class

End Namespace
