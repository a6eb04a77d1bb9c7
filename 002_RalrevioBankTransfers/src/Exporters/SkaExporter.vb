' Writes a payment order to an ASCII text file as a series of tagged fields: first a file header
' with the total, item count, payer BIC, payer name and file name, then one message per item with
' a block header, amount, accounts, beneficiary, specification and charges. Export checks the
' length of the name and opens the file. SkaCore then fills the private pa fields from the order
' before AddHeader and each AddItem call read them, so those fields hold per-call state and must
' be set in that order. GetNameAndAddress and RozdelDoDvochRiadkov cut names and addresses into
' 35-character lines, and CustomFileNameFormatter supplies names that fit the 12-character limit.
Imports Ralrevio.BankTransfers.Extensions
Imports System.IO
Imports System.Text
Imports System.Globalization
Imports Ralrevio.BankTransfers.XchangeObjects

Namespace Exporters
  ''' <summary>
  ''' Exporter pre E-banking SKA.
  ''' </summary>
  Friend Class SkaExporter
    Implements IExporterToFile, ILoggableExporter, ICustomFileNameExporter
#Region " Source "

    Property AppType As eApplication Implements IExporter.AppType
    Property ExportVariant As eEbankingExportVariant Implements IExporter.ExportVariant
    ''' <summary>
    ''' Logger is used without a null check when validation or writing fails, so it must be assigned
    ''' before Export is called.
    ''' </summary>
    Public Property Logger As XchangeObjects.ILogger Implements ILoggableExporter.Logger

    ''' <summary>
    ''' Vyexportuje príkazy do súboru "fileName"
    ''' </summary>
    ''' <param name="paymentOrder">Zoznam platieb vrátane ich položiek</param>
    ''' <param name="outputPath">Celý názov výstupného súboru</param>
    ''' <exception cref="Ralrevio.BankTransfers.XchangeObjects.FileNameException">
    ''' Neplatný názov súboru. Názov musí byť v SKA Exporte najviac 12 znakov.
    ''' </exception>
    Public Sub Export(ByVal paymentOrder As PaymentOrder, ByVal outputPath As String) Implements IExporterToFile.Export
      Dim fileName = Path.GetFileName(outputPath)
      ' Only the name part of outputPath counts toward the limit, so the directory may be of any
      ' length; the rejected name goes into the log entry.
      If fileName.Length() > 12 Then
        Dim ex = New Ralrevio.BankTransfers.XchangeObjects.FileNameException("Nesprávny formát názvu súboru.",
                                                                         "Názov súboru môže mať maximálne 12 znakov.")
        Me.Logger.LogException(XchangeObjects.eException.InvalidFileName, ex, "Aktuálny názov súboru [SKA]: " & fileName)
        Throw ex
      End If
      ' Every tag and line break is built from the separator, so it must be set before any write;
      ' it is the platform newline.
      paSeparator = Environment.NewLine
      Try
        ' Append is False, so an existing file is overwritten; ASCIIEncoding writes any non-ASCII
        ' character as "?", so text fields pass through RemoveDiacritics first to keep letters
        ' readable.
        Using fs = New StreamWriter(outputPath, False, New ASCIIEncoding)
          SkaCore(fs, paymentOrder, fileName)
          fs.Close()
        End Using
      Catch ex As Exception
        ' Any failure while creating or writing the file, including one raised inside SkaCore, is
        ' logged with the path and rethrown; a partly written file may remain.
        Me.Logger.LogException(XchangeObjects.eException.CouldntCreateFile, ex, "Nepodarilo sa vytvoriť nový výstupný súbor: " & outputPath)
        Throw ex
      End Try
    End Sub

    ''' <summary>
    ''' The payer name and address must be ready before AddHeader writes :05:. The header template,
    ''' maturity date, currency codes and payer account must be set before the item loop, because
    ''' AddItem and GetItemHeader read only these fields.
    ''' </summary>
    Private Sub SkaCore(ByVal fs As StreamWriter, ByVal paymentOrder As PaymentOrder, ByVal fileName As String)
      If fs Is Nothing Then Return
      paPayerNameAndAddress = GetNameAndAddress(paymentOrder.SubmitterName, paymentOrder.SubmitterAddress)

      AddHeader(fs, paymentOrder, fileName)

      PrepareItemHeaderString(paymentOrder.AccountNr)
      paMaturityDate = paymentOrder.MaturityDate
      ' Both currency codes are cut to three characters, stripped of diacritics, uppercased and
      ' reused for every item.
      paCurrencyCode = paymentOrder.CurrencyCode.TrimToFixedLength(3).RemoveDiacritics().ToUpper()
      paAccountCurrencyCode = paymentOrder.AccountCurrencyCode.TrimToFixedLength(3).RemoveDiacritics().ToUpper()

      If paymentOrder.AccountNr.Length < 24 Then
        'Nema zmysel vyhadzovat exceptiony a točiť tým program kvuli takejto hlupnosti
        paPayerAccountNr = New String(" "c, 16)
      Else
        ' Characters 9 to 24 are taken: for "SK0012340000001234567890" the result is
        ' "0000001234567890".
        paPayerAccountNr = paymentOrder.AccountNr.Substring(8, 16)
      End If

      ' Items are numbered from 1 in list order; the number goes into each message header and
      ' decides whether the message starts with "$".
      Dim i As Integer
      For Each paItem In paymentOrder.Items
        i += 1
        AddItem(fs, paItem, i)
      Next
    End Sub

    ''' <summary>
    ''' These fields are filled by Export and SkaCore and read by the writing helpers, so one
    ''' instance must not run two exports at the same time.
    ''' </summary>
    Private paSeparator As String
    Private paItemHdrString As String
    ''' <summary>
    ''' Set by PrepareItemHeaderString; used in the header template and inserted after the eighth
    ''' BIC character of each item header.
    ''' </summary>
    Private paZnak As Char
    Private paPayerNameAndAddress As String
    Private paMaturityDate As Date
    Private paCurrencyCode As String
    Private paAccountCurrencyCode As String
    Private paPayerAccountNr As String


    Private Sub AddHeader(ByVal fs As StreamWriter, ByVal paymentOrder As PaymentOrder, ByVal fileName As String)
      ' The header starts with a separator, so the file begins with an empty line; :01: carries no
      ' value.
      fs.Write(paSeparator & ":01:")

      ' The sum of the item amounts as :32A: writes them, each rounded to nearest with halves
      ' away from zero: 10.005 becomes 10.01. The sk-SK culture writes a decimal comma, e.g.
      ' "1234,50".
      Dim total = paymentOrder.Items.Sum(Function(x) x.Amount.RoundEx(2, DecimalExtensions.eRoundType.Natural))
      fs.Write(paSeparator & ":02:" & total.ToString("0.00", CultureInfo.GetCultureInfo("sk-SK")).TrimToFixedLength(17))

      ' Item count as five digits, e.g. 3 items give "00003".
      fs.Write(paSeparator & ":03:" & paymentOrder.Items.Count.ToString("00000"))
      fs.Write(paSeparator & ":04:" & GetPayerBIC(paymentOrder.BIC))
      fs.Write(paSeparator & ":05:" & paPayerNameAndAddress)
      ' The trailing separator makes the first item header start on its own line.
      fs.Write(paSeparator & ":07:" & fileName.RemoveDiacritics().ToUpper() & paSeparator)
    End Sub

    Private Sub AddItem(ByVal fs As StreamWriter, ByVal pi As PaymentOrderItem, ByVal orderNumber As Integer)
      ' Each item is one message: a header ending in "{4:", then its fields, then "-}". For BEN
      ' charges the second :52D: line becomes 16 zeros and the second currency becomes three
      ' spaces, so a line reading "EUR EUR" turns into "EUR" followed by four spaces.
      fs.Write(GetItemHeader(orderNumber, pi.BIC))
      ' Field :20: always holds 16 spaces.
      fs.Write(paSeparator & ":20:" & New String(" "c, 16))

      ' The order maturity date is shifted by the item's day offset and written as yyMMdd. The
      ' three-letter currency follows, then the amount with a decimal comma and two decimals,
      ' formatted directly rather than through RoundEx as in the :02: total.
      fs.Write(paSeparator & ":32A:" & paMaturityDate.AddDays(pi.MaturityDateOffset).ToString("yyMMdd") & paCurrencyCode & pi.Amount.ToString("0.00", CultureInfo.GetCultureInfo("sk-SK")).Replace(".", ","))

      'Meno prikazcu: max.35 bežných znakov
      fs.Write(paSeparator & ":50:" & paPayerNameAndAddress)

      'Protiucet + 4 editacne riadky
      fs.Write(paSeparator & ":52D:" & paPayerAccountNr _
         & paSeparator & If(pi.BankCharges = eBankCharges.BEN, New String("0"c, 16), paPayerAccountNr) _
         & paSeparator & paAccountCurrencyCode & " " & If(pi.BankCharges = eBankCharges.BEN, New String(" "c, 3), paAccountCurrencyCode) _
         & paSeparator & pi.PaymentPurposeCode.Left(3).RemoveDiacritics.ToUpper() & " " & pi.BeneficiaryStateCode.Left(2).ToUpper() & " " _
                      & pi.BankStateCode.Left(2).ToUpper())

      'Definićný riadok 1: BIC ban. účtu príjemcu do 11 znakov
      fs.Write(paSeparator & ":57A:" & pi.BIC.Replace(" ", "").Left(11).ToUpper())

      'Definićné riadky 2 a 3: názov a adresa banky príjemcu - po 35 bežných znakoch na riadok (max. 70 bežných znakov)
      fs.Write(paSeparator & ":57D:" & GetNameAndAddress(pi.BankName, pi.BankAddress))

      'Definićný riadok 1: "/" + číslo účtu príjemcu do 34 bežných znakov
      'Definićné riadky 2 a 3: meno a adresa príjemcu - po 35 bežných znakoch na riadok (max. 70 bežných znakov)
      fs.Write(paSeparator & ":59:/" & pi.AccountNr.Left(34).ToUpper() & paSeparator _
         & GetNameAndAddress(pi.BeneficiaryName, pi.BeneficiaryAddress))


      'Specifikácia platby: 4 riadky po max. 35 znakov
      AddPaymentSpecification(fs, pi.PaymentSpecifics)

      'Poľe 71A - Bankové príplatky - "BEN", "SHA" alebo "OUR"
      Dim DetailsOfCharges As String

      ' BEN maps to "BN2", OUR to "OUR", and every other value to "BN1".
      Select Case pi.BankCharges
        Case eBankCharges.BEN
          DetailsOfCharges = "BN2"
        Case eBankCharges.OUR
          DetailsOfCharges = "OUR"
        Case Else
          DetailsOfCharges = "BN1"
      End Select

      fs.Write(paSeparator & ":71A:" & DetailsOfCharges)

      ' Field :72: has three lines: the fixed "00 00 00 00", 35 spaces, and the purpose
      ' description cut to 35 characters and uppercased.
      fs.Write(paSeparator & ":72:00 00 00 00" & paSeparator & New String(" "c, 35) & paSeparator _
         & pi.PaymentPurposeDescription.RemoveDiacritics().TrimToFixedLength(35).ToUpper())


      ' Closes the block opened by "{4:" in GetItemHeader; the next item's header follows directly
      ' and starts with "$".
      fs.Write(paSeparator & "-}")

    End Sub
    ''' <summary>
    ''' The BIC is brought to 11 characters with "X" as fill, and paZnak is inserted after the
    ''' eighth character. For example, "ABCDSKBX" becomes "ABCDSKBXXXX" and then "ABCDSKBXAXXX" when
    ''' paZnak is "A". The first message has no prefix and each later one starts with "$", so item 2
    ''' yields "$" plus the template plus "000002}{2:I100...N1}{4:".
    ''' </summary>
    Private Function GetItemHeader(ByVal orderNumber As Integer, ByVal BIC As String) As String
      Dim s = BIC.TrimToFixedLength(11, "X"c)
      s = s.Left(8) & paZnak & s.Substring(8)

      If orderNumber = 1 Then
        Return paItemHdrString & orderNumber.ToString("000000") & "}{2:I100" & s & "N1}{4:"
      Else
        Return "$" & paItemHdrString & orderNumber.ToString("000000") & "}{2:I100" & s & "N1}{4:"
      End If
    End Function

    ''' <summary>
    ''' Vytvori sablonu pre zostavenie hlavicky jednotlivych príkazov
    ''' (kvoli "odľahčeniu" následnej prace v cykle)
    ''' </summary>
    Private Sub PrepareItemHeaderString(ByVal IBAN As String)
      ' Depends on ExportVariant, which must be set before Export; one variant uses "X" and all
      ' others use "A".
      If ExportVariant = eEbankingExportVariant.UniCreditBank_SKA Then
        paZnak = "X"c
      Else
        paZnak = "A"c
      End If

      Dim paAccountIdCode As String
      ' IBAN characters 5 to 8 go into the header; for "SK0012340000001234567890" that is "1234",
      ' which gives "{1:F011234XXXXAXXX0001" when paZnak is "A".
      If IBAN.Length > 8 Then
        paAccountIdCode = IBAN.Substring(4, 4).ToUpper()
      Else
        paAccountIdCode = "XXXX"
      End If

      paItemHdrString = "{1:F01" & paAccountIdCode & "XXXX" & paZnak & "XXX0001"

    End Sub

    ''' <summary>
    ''' Jednoducha korektna funkcia na validaciu a prípadné opravy BICu (zatial iba v oddelovaní medzrer medzi jedn. trojicami,
    ''' a odstránenie možných medzier na začiatku a konci)
    ''' </summary>
    Private Function GetPayerBIC(ByVal BIC As String) As String
      ' Without a BIC, a fixed code is picked per export variant; a variant not listed leaves the
      ' result empty.
      Dim payerBIC As String = String.Empty
      If String.IsNullOrEmpty(BIC) Then
        Select Case ExportVariant
          Case eEbankingExportVariant.CSOB_SKA
            payerBIC = "CEKOSKBX"
          Case eEbankingExportVariant.Sberbank_SKA
            payerBIC = "LUBASKBX"
          Case eEbankingExportVariant.SLSP_SKA
            payerBIC = "GIBASKBX"
          Case eEbankingExportVariant.TatraBanka_SKA
            payerBIC = "TATRSKBX"
          Case eEbankingExportVariant.UniCreditBank_SKA
            payerBIC = "UNCRSKBX"
        End Select
      Else
        payerBIC = BIC
        ' All whitespace is removed before cutting to 11 characters, so "ABCD SK BX" becomes
        ' "ABCDSKBX".
        payerBIC = payerBIC.RemoveWhiteSpaces.Left(11).ToUpper()
      End If
      Return payerBIC
    End Function
    ''' <summary>
    ''' Produces up to four lines: the name split at 35 characters, street and number, and post code
    ''' and city, each address part cut to 35 characters. MergeNotEmptyStrings joins them with
    ''' paSeparator and the result is uppercased; adresa is dereferenced, so it must not be Nothing.
    ''' </summary>
    Private Function GetNameAndAddress(ByVal nazov As String, ByVal adresa As Address) As String
      Dim meno_riadok1 = ""
      Dim meno_riadok2 = ""
      nazov = nazov.RemoveDiacritics()

      ' Names of up to 35 characters stay on one line; only longer ones are split by words.
      If nazov.Length > 35 Then
        RozdelDoDvochRiadkov(nazov, 35, meno_riadok1, meno_riadok2)
      Else
        meno_riadok1 = nazov
        meno_riadok2 = ""
      End If
      Dim adresa_riadok1 = adresa.StreetAndNr.RemoveDiacritics().Left(35)
      Dim adresa_riadok2 = adresa.PostCodeAndCity.RemoveDiacritics().Left(35)

      Return paSeparator.MergeNotEmptyStrings(meno_riadok1, meno_riadok2, adresa_riadok1, adresa_riadok2).ToUpper()
    End Function

    Private Sub RozdelDoDvochRiadkov(ByVal celyNazov As String, ByVal dlzkaRiadku As Integer, ByRef riadok1 As String, ByRef riadok2 As String)
      'Rozdelit meno na maximálne 2 riadky po dlzkaRiadku znakov
      'Slová sa vždy vzájomne oddeľujú
      'aj za najposlednejším slovom je medzera a vynásobí to aj dĺžkou

      Dim pomZoznamSlov() As String
      Dim znostavajuceMoznostiRiadok1 As Integer
      Dim znostavajuceMoznostiRiadok2 As Integer

      znostavajuceMoznostiRiadok1 = dlzkaRiadku
      znostavajuceMoznostiRiadok2 = dlzkaRiadku

      ' Consecutive spaces produce empty words, and each of these still costs one character.
      pomZoznamSlov = celyNazov.Split(" "c)

      riadok1 = ""
      riadok2 = ""
      Dim dlzkaSlova As Integer

      For Each slovo In pomZoznamSlov
        dlzkaSlova = slovo.Length()

        If Not dlzkaSlova > znostavajuceMoznostiRiadok1 Then
          riadok1 += slovo & " "
          znostavajuceMoznostiRiadok1 -= dlzkaSlova + 1
        Else
          znostavajuceMoznostiRiadok1 = 0
          If Not dlzkaSlova > znostavajuceMoznostiRiadok2 Then
            riadok2 += slovo & " "
            znostavajuceMoznostiRiadok2 -= dlzkaSlova + 1
          ElseIf znostavajuceMoznostiRiadok2 > 1 Then
            riadok2 += slovo.Left(znostavajuceMoznostiRiadok2 - 1)
            Exit Sub
          Else
            Exit Sub
          End If
        End If
      Next
    End Sub

    Private Sub AddPaymentSpecification(ByVal fs As StreamWriter, ByVal riadky As List(Of String))
      ' Without specification lines no :70: field is written at all.
      If riadky Is Nothing OrElse riadky.Count = 0 Then
        Exit Sub
      End If

      Dim paTemp = New StringBuilder()
      Try
        For Each riadok In riadky
          ' Empty lines are skipped, so the field holds only the non-empty lines joined by
          ' paSeparator.
          If Not String.IsNullOrEmpty(riadok) Then
            paTemp.Append(riadok & paSeparator)
          End If
        Next

        If paTemp.Length() > 0 Then
          ' Drops the separator after the last line; if every line was empty, nothing is written.
          paTemp.Remove(paTemp.Length() - paSeparator.Length(), paSeparator.Length())
          fs.Write(paSeparator & ":70:" & paTemp.ToString().RemoveDiacritics().ToUpper())
        End If
      Catch ex As Exception
        ' Any error here, including a failed write, drops the field silently, and the export
        ' continues.
        paTemp.Clear()
      Finally
        paTemp = Nothing
      End Try
    End Sub

    Public ReadOnly Property CustomFileNameFormatter As FileNameFormatters.IEBankingFileNameFormatter Implements ICustomFileNameExporter.CustomFileNameFormatter
      Get
        ' Returns a new ShortFileNameFormatter on each call; its 12-character names fit the limit
        ' that Export checks.
        Return New FileNameFormatters.ShortFileNameFormatter()
      End Get
    End Property
#End Region

  End Class

End Namespace
