' Produces two ISO-8859-2 files for a batch of postal money orders. The first is a data file with
' a header record "1", one record "2" per item and a totals record "3"; the second is a despatch
' note with the same name and the extension "spr". Export checks the file name, resets the shared
' totals, and then calls GenerateExportText, which fills _count, _totalAmount and _totalCharges.
' Only after that does it call GenerateDespatchNote, which reads those totals; reversing the two
' calls would put zeros in the note. Records are separated by _separator, and each item's fee
' comes from GetCharges by amount band.
Imports System.Globalization
Imports System.Text
Imports System.IO
Imports Ralrevio.BankTransfers.Attributes
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects

Namespace Exporters

    Friend Class PostPoukazyExporter
        Implements ILoggableExporter
        Implements IExporterToFile

        ''' <summary>
        ''' These running totals are shared by both generate methods and are reset at the start of
        ''' each Export.
        ''' </summary>
        Private _totalAmount As Decimal
        Private _totalCharges As Decimal
        Private _count As Integer
        ''' <summary>
        ''' _separator is set only in Export, so both generate methods depend on Export having run
        ''' first.
        ''' </summary>
        Private _separator As String

        Public Sub Export(ByVal paymentOrder As XchangeObjects.PaymentOrder, ByVal outputPath As String) Implements IExporterToFile.Export
            Dim fileName As String = IO.Path.GetFileNameWithoutExtension(outputPath)
            ' The name must have 8 characters, and its last four must be numeric. "ABCD0012"
            ' passes, while "ABCD12" fails on length; the first four characters are not checked.
            ' The bad name is logged before the exception is thrown.
            If (fileName.Length <> 8) OrElse (Not IsNumeric(fileName.Substring(4))) Then
                Dim ex As New FileNameException("Nesprávny formát názvu súboru.",
                                                "Názov súboru musí byť v tvare XXXXNNNN, kde XXXX je pridelený identifikačný kód " &
                                                "a NNNN je poradové číslo súboru v rámci 12 mesiacov.")
                Logger.LogException(eException.InvalidFileName, ex, "Aktuálny názov súboru [Poštové poukazy]: " & fileName)
                Throw ex
            End If

            _separator = Environment.NewLine
            _totalAmount = 0
            _totalCharges = 0
            _count = 0

            Dim output As String = GenerateExportText(paymentOrder, fileName)
            IO.File.WriteAllText(outputPath, output, Encoding.GetEncoding("iso-8859-2"))

            ' The extension of the same path is replaced, so "ABCD0012.txt" produces a despatch
            ' note named "ABCD0012.spr" next to it.
            outputPath = IO.Path.ChangeExtension(outputPath, "spr")
            output = GenerateDespatchNote(paymentOrder, fileName)
            IO.File.WriteAllText(outputPath, output, Encoding.GetEncoding("iso-8859-2"))

        End Sub

#Region "Implementation"

        Private Function GenerateExportText(ByVal paymentOrder As XchangeObjects.PaymentOrder, ByVal fileName As String) As String
            Dim result As New StringBuilder
            Dim line As New StringBuilder
            Dim newAmount As Decimal
            Dim charges As Decimal
            Dim address As String

            Dim accountNrPrefix As String = String.Empty
            Dim accountNr As String = String.Empty
            Dim bankCode As String = String.Empty
            ' The header record holds type 1, the payer account with prefix, number and bank code
            ' joined without separators, 20 zeros, the current date (not the maturity date) and
            ' the batch number taken from the file name.
            line.Append("1")
            BankAccountTools.GetBankAccountFROMIBAN(paymentOrder.AccountNr, accountNrPrefix, accountNr, bankCode)
            line.Append(accountNrPrefix & accountNr & bankCode)
            line.Append(New String("0"c, 20))
            line.Append(Now.ToString("ddMMyyyy"))
            line.Append(fileName.Substring(4, 4)) 'Poradové číslo ELDP zo súboru
            line.Append("15IL2š" & New String("0"c, 8))
            line.Append(_separator)

            result.Append(line)

            For Each item As PaymentOrderItem In paymentOrder.Items
                _count += 1

                ' The one line builder is reused for every record, so it must be cleared first or
                ' the previous record's text would be repeated.
                line.Clear()
                line.Append("2")
                line.Append(item.BeneficiaryName.TrimToFixedLength(28, " "c))
                line.Append(New String(" "c, 28))
                ' BeneficiaryAddress is read without a null check, so every item must have one.
                ' When the street is empty but a house number exists, the city fills the
                ' 20-character sub-address slot: Street "", StreetNr "12" and City "X" write "X"
                ' there, followed by "12".
                address = item.BeneficiaryAddress.Street
                If String.IsNullOrEmpty(address) AndAlso (Not String.IsNullOrEmpty(item.BeneficiaryAddress.StreetNr)) Then
                    address = item.BeneficiaryAddress.City
                End If
                line.Append(address.TrimToFixedLength(20, " "c))                       'pod-adresa
                line.Append(item.BeneficiaryAddress.StreetNr.TrimToFixedLength(7, " "c))
                line.Append(item.BeneficiaryAddress.City.TrimToFixedLength(20, " "c))
                ' Whitespace is removed from the post code before it is fixed to five characters,
                ' so "811 01" becomes "81101".
                line.Append(item.BeneficiaryAddress.PostCode.RemoveWhiteSpaces.TrimToFixedLength(5, " "c))
                line.Append(New String(" "c, 28))                       '3.    nepoužité

                ' The amount is rounded with RoundDown, and the charge uses the rounded amount.
                ' For example, 30.004 is printed as 0000030.00 and charged 0.80, because it is
                ' not above 30.
                newAmount = item.Amount.RoundEx(2, DecimalExtensions.eRoundType.RoundDown)
                line.Append(newAmount.ToString("0000000.00", CultureInfo.InvariantCulture))                      '4.    Výška poštového poukazu
                ' The totals add up the rounded amounts, so the trailer and the despatch note
                ' match the sum of the printed item amounts.
                _totalAmount += newAmount
                charges = GetCharges(newAmount)

                _totalCharges += charges
                line.Append(charges.ToString("0000.00", CultureInfo.InvariantCulture))       '5.    Povinná výška poplatku
                line.Append(New String("0"c, 3))                    '5        nepoužité
                line.Append(New String(" "c, 20))                       '6.    Prázdne --> nepoužité
                ' Line breaks become spaces so the record stays on one line, and the result is
                ' fixed to 20 characters.
                line.Append(item.RemittanceInformation.RemoveNewLine(" "c).TrimToFixedLength(20, " "c))
                line.Append(_separator)
                result.Append(line)
            Next

            ' The trailer holds the item count and the three totals. Items of 30.00 and 200.00
            ' give 00002, 0000000230.00, 0000002.00 (0.80 + 1.20) and 0000000232.00.
            line.Clear()
            line.Append("3")
            line.Append(_count.ToString("00000")) '2.    Počet záznamov dátovej vety "2"
            line.Append(_totalAmount.ToString("0000000000.00", CultureInfo.InvariantCulture)) '3.    Súhrnná výška poštového poukazu
            line.Append(_totalCharges.ToString("0000000.00", CultureInfo.InvariantCulture)) '4.    Súhrnná výška povinného poplatku
            line.Append((_totalAmount + _totalCharges).ToString("0000000000.00", CultureInfo.InvariantCulture)) '5.    Predpokladaná súhrnná výška odoslaných platieb
            line.Append(_separator)
            result.Append(line)

            Return result.ToString
        End Function

        ''' <summary>
        ''' Writes one value per line: the submitter's name and address, the payer account, 20
        ''' zeros, the identification code and batch number from the file name, the count, the
        ''' totals and today's date. The totals are correct only after GenerateExportText has run in
        ''' the same Export call. Unlike the item records, the post code here is filled with '0'.
        ''' </summary>
        Private Function GenerateDespatchNote(ByVal paymentOrder As XchangeObjects.PaymentOrder, ByVal filename As String) As String
            Dim accountNrPrefix As String = String.Empty
            Dim accountNr As String = String.Empty
            Dim bankCode As String = String.Empty

            Dim result As New StringBuilder
            result.Append(paymentOrder.SubmitterName.TrimToFixedLength(28, " "c) & _separator)
            result.Append(paymentOrder.SubmitterAddress.Street.TrimToFixedLength(20, " "c) & _separator)
            result.Append(paymentOrder.SubmitterAddress.StreetNr.TrimToFixedLength(7, " "c) & _separator)
            result.Append(paymentOrder.SubmitterAddress.City.TrimToFixedLength(20, " "c) & _separator)
            result.Append(paymentOrder.SubmitterAddress.PostCode.TrimToFixedLength(5, "0"c) & _separator)
            BankAccountTools.GetBankAccountFROMIBAN(paymentOrder.AccountNr, accountNrPrefix, accountNr, bankCode)
            result.Append(accountNrPrefix & accountNr & bankCode & _separator) ' VII Výplatný účet tohto poistovateľa-skrátené číslo výplatného účtu
            result.Append(New String("0"c, 20) & _separator)
            result.Append(filename.Left(4) & _separator)
            result.Append(filename.Substring(4, 4) & _separator) ' X Číslo dávky poistovateľa
            result.Append(_count.ToString("00000") & _separator) ' XI Počet položiek dávky
            result.Append(_totalAmount.ToString("0000000000.00", CultureInfo.InvariantCulture) & _separator) 'XII Predpokladaná suma poštových poukážok
            result.Append(_totalCharges.ToString("0000000.00", CultureInfo.InvariantCulture) & _separator) 'XIII Predpokladaná suma povinného poplatku
            result.Append((_totalAmount + _totalCharges).ToString("0000000000.00", CultureInfo.InvariantCulture) & _separator)
            result.Append(Now.ToString("ddMMyyyy"))
            result.Append(_separator)
            Return result.ToString
        End Function

        ''' <summary>
        ''' Each band includes its upper bound: 30 gives 0.80, 30.01 gives 0.90, 150 gives 0.90,
        ''' 150.01 gives 1.20, and anything above 5000 gives 7. Zero and negative amounts fall into
        ''' the first band.
        ''' </summary>
        Private Function GetCharges(suma As Decimal) As Decimal
            If suma <= 30 Then
                Return 0.8D
            ElseIf suma <= 150 Then
                Return 0.9D
            ElseIf suma <= 300 Then
                Return 1.2D
            ElseIf suma <= 1500 Then
                Return 1.6D
            ElseIf suma <= 5000 Then
                Return 3
            Else
                Return 7
            End If
        End Function

#End Region

#Region "IExporter Properties"

        ''' <summary>
        ''' Export uses the logger to record an invalid file name; ExporterFactory sets it.
        ''' </summary>
        Public Property Logger As ILogger Implements ILoggableExporter.Logger

        Public Property AppType As XchangeObjects.eApplication Implements IExporter.AppType

        Public Property ExportVariant As XchangeObjects.eEbankingExportVariant Implements IExporter.ExportVariant

#End Region


    End Class

End Namespace
