' Turns a payment order into a fixed-width text file of foreign transfer records, one line per
' item, and writes it as ASCII. Export builds the whole text with GenerateExportText and writes it
' in one call. Each record starts with "INT", a running number and the item's due date, followed
' by the bank, beneficiary, amount, account and payment-information fields, each cleaned and fixed
' in width by FormatString. Null address objects and null payment-specifics lists are replaced on
' the items themselves with empty instances, so the order passed in is changed. ExporterFactory
' sets Logger, AppType and ExportVariant, and this class never reads them.
Imports Ralrevio.BankTransfers.Attributes
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects

Namespace Exporters

    Friend Class AboForeignExporter
        Implements IExporterToFile
        Implements ILoggableExporter

        Public Sub Export(ByVal paymentOrder As XchangeObjects.PaymentOrder, ByVal outputPath As String) Implements IExporterToFile.Export

            Dim output As String = GenerateExportText(paymentOrder)

            ' Encoding.ASCII replaces any non-ASCII character with "?", which is why FormatString
            ' strips diacritics from every text field first.
            IO.File.WriteAllText(outputPath, output, System.Text.Encoding.ASCII)

        End Sub

        Private Function GenerateExportText(ByVal paymentOrder As XchangeObjects.PaymentOrder) As String

            Dim result As New System.Text.StringBuilder
            ' Running item number, restarted at 1 for each export and written with six-digit zero
            ' padding, so the third item gives 000003.
            Dim orderNr As Integer = 1

            For Each Item As PaymentOrderItem In paymentOrder.Items

                result.Append("INT")                                            'Identifikátor řádku

                result.Append(orderNr.ToString("000000"))                       'Pořadí položky

                ' The item's due date is the order's maturity date moved by the item's offset in
                ' days, so an offset of 2 writes the date two days after the order date.
                result.Append(paymentOrder.MaturityDate.AddDays(Item.MaturityDateOffset).ToString("yyyyMMdd"))             'Maturity date

                result.Append(FormatString(Item.BankName, 35))                  '1.    bank (línie 1)

                ' An empty Address stands in for a missing one so that the three property reads
                ' below do not fail on Nothing; the item keeps this new object after the export.
                If Item.BankAddress Is Nothing Then Item.BankAddress = New Address()

                result.Append(FormatString(Item.BankAddress.StreetAndNr, 35))   '3.    bank (línie 3)
                result.Append(FormatString(Item.BankAddress.PostCodeAndCity, 35))   '4.    bank (línie 4)
                result.Append(FormatString(Item.BankAddress.State, 35))         '5.    bank (línie 5)

                result.Append(FormatString(Item.BeneficiaryName, 35))           '6.    beneficiary (línie 1)
                If Item.BeneficiaryAddress Is Nothing Then Item.BeneficiaryAddress = New Address()

                result.Append(FormatString(Item.BeneficiaryAddress.StreetAndNr, 35))    '7.    beneficiary (línie 2)
                result.Append(FormatString(Item.BeneficiaryAddress.PostCodeAndCity, 35))    '8.    beneficiary (línie 3)
                result.Append(FormatString(Item.BeneficiaryAddress.State, 35))  '9.    beneficiary (línie 4)

                ' The integral part is fixed to 14 characters with '0' as the fill, and
                ' GetDecimalPart(2) is appended directly after it, so no separator character
                ' appears in the field.
                result.Append(Item.Amount.GetIntegralPart.ToString.TrimToFixedLength(-14, "0"c) &
                              Item.Amount.GetDecimalPart(2))                    '10.   Suma -- celá časť  + desatinná časť (bez desatinnej čiarky)
                result.Append(FormatString(paymentOrder.CurrencyCode, 3))       '11.   Mena
                ' Only the last 10 characters of the payer account, with whitespace removed, are
                ' kept. Math.Max keeps the Substring start at 0 when the account is shorter, so a
                ' 24-character IBAN keeps its final 10 characters and a 6-character number keeps
                ' all 6.
                Dim bankAccount As String = paymentOrder.AccountNr.RemoveWhiteSpaces.Substring(Math.Max(0, paymentOrder.AccountNr.RemoveWhiteSpaces.Length - 10))
                result.Append(bankAccount.TrimToFixedLength(-10, "0"c))         '12.   Výplatný účet
                result.Append(FormatString(Item.AccountNr.RemoveWhiteSpaces, 34))           '13.   IBAN, resp. ČP, ak je účet v PL 
                ' A BankCharges value of zero becomes an empty field; any other value is written
                ' as its text, cleaned and fixed to three characters.
                result.Append(FormatString(If(Item.BankCharges <> 0, Item.BankCharges.ToString(), String.Empty), 3))       '14.    OUR/BEN/SHA
                result.Append(FormatString(Item.PaymentPurposeCode, 3))         '15.   Kód účelu
                result.Append(FormatString(Item.BankStateCode, 2))              '16.   Identifikátor krajiny banky

                If Item.PaymentSpecifics Is Nothing Then Item.PaymentSpecifics = New List(Of String)

                ' Exactly four 35-character lines are written. Missing entries become empty text
                ' and entries after the fourth are dropped, so a list with one entry gives one
                ' filled line and three blank ones.
                For i As Integer = 0 To 3                                       'Platobné informácie      
                    Dim text As String = If(Item.PaymentSpecifics.Count >= i + 1, Item.PaymentSpecifics.Item(i), String.Empty)
                    result.Append(FormatString(text, 35))                               '17.   Platobné informácie (línie 1-4)
                Next

                result.Append(FormatString(paymentOrder.AccountName, 20))       '18.   Ref. č. značka odosielateľa --> na označenie IBAN ID
                result.Append("00")                                             '19.   Ref. č. značka príjemcu

                ' A fixed block of 140 spaces keeps BIC in its place at the end of the record.
                result.Append(New String(" "c, 140))                            'Ostatné údaje... 140 znakov vyplnené medzerami
                result.Append(FormatString(Item.BIC.RemoveWhiteSpaces, 11))     '21.   Príjemcova banka - BIC

                ' Every record, the last one included, ends with the platform line break.
                result.Append(Environment.NewLine)
                orderNr += 1
            Next
            Return result.ToString()
        End Function

        ''' <summary>
        ''' Strips diacritics, replaces forbidden characters with spaces, uppercases, and then fixes
        ''' the text to the given length. Because the length is fixed last, each field keeps its
        ''' exact width.
        ''' </summary>
        Private Function FormatString(ByVal s As String, ByVal length As Integer) As String
            Return s.RemoveDiacritics.RemoveForbidenChars(" "c).ToUpper.TrimToFixedLength(length)
        End Function

#Region "IExporter Properties"

        Public Property Logger As ILogger Implements ILoggableExporter.Logger

        Public Property AppType As XchangeObjects.eApplication Implements IExporter.AppType

        Public Property ExportVariant As XchangeObjects.eEbankingExportVariant Implements IExporter.ExportVariant

#End Region

    End Class

End Namespace
