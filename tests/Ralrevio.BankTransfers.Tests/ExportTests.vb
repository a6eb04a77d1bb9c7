Imports System.IO
Imports System.Text
Imports System.Xml.Linq
Imports Ralrevio.BankTransfers.XchangeObjects
Imports Xunit

''' <summary>
''' The export formats written through EBankingManager from the example's order.
''' </summary>
Public Class ExportTests

    ''' <summary>
    ''' Every element lookup below qualifies names with this namespace. LINQ to XML matches on the
    ''' full name, so an unqualified Descendants("NbOfTxs") would find nothing.
    ''' </summary>
    Private Shared ReadOnly Pain03 As XNamespace = "urn:iso:std:iso:20022:tech:xsd:pain.001.001.03"

    ''' <summary>
    ''' Exports into memory and parses the result as XML. Passing no order uses the example order
    ''' from LoadOrder, and tests that change amounts or texts pass their own modified order.
    ''' </summary>
    Private Shared Function ExportSepa(exportVariant As eEbankingExportVariant, Optional order As PaymentOrder = Nothing) As XDocument
        Using stream As New MemoryStream
            NewManager().ExportToStream(If(order, LoadOrder()), exportVariant, stream)
            ' Rewound so that XDocument.Load reads from the first written byte rather than from
            ' where writing stopped.
            stream.Position = 0
            Return XDocument.Load(stream)
        End Using
    End Function

    <Fact>
    Public Sub Sepa_WritesPain001WithABatchPerMaturityOffsetAndSymbolsAsEndToEndId()
        Dim doc = ExportSepa(eEbankingExportVariant.TatraBanka_SEPA)
        Assert.Equal("3", doc.Descendants(Pain03 + "NbOfTxs").Single().Value)
        ' There are three transactions: 150.50 + 28.90 + 1240.00 = 1419.40.
        Assert.Equal("1419.40", doc.Descendants(Pain03 + "CtrlSum").Single().Value)
        ' Offsets 0, 1, 0: the items are taken in offset order, so each offset has one batch
        ' and one batch id.
        Assert.Equal({"2026-12-21", "2026-12-22"}, doc.Descendants(Pain03 + "ReqdExctnDt").Select(Function(e) e.Value))
        ' Only the last three characters of each PmtInfId are compared. The two batches must end
        ' in S00 and S01 in date order, and the rest of the id may vary.
        Assert.Equal({"S00", "S01"}, doc.Descendants(Pain03 + "PmtInfId").Select(Function(e) e.Value.Substring(e.Value.Length - 3)))
        ' Transactions appear sorted by offset: items 0 and 2 (offset 0), then item 1 (offset 1),
        ' which is why 1240.00 comes last. The first two ids are built from the variable, specific
        ' and constant symbols, and the third is the plain text PO-2026-77.
        Assert.Equal({"/VS2026001/SS0/KS0308", "/VS112233/SS77/KS0", "PO-2026-77"}, doc.Descendants(Pain03 + "EndToEndId").Select(Function(e) e.Value))
        Assert.Equal({"150.50", "28.90", "1240.00"}, doc.Descendants(Pain03 + "InstdAmt").Select(Function(e) e.Value))
        ' Diacritics are removed from names and remittance texts.
        Assert.Equal("Lubomir Cierny", doc.Descendants(Pain03 + "Cdtr").First().Element(Pain03 + "Nm").Value)
        ' ElementAt(1) is the second transaction in the file. After the offset sort that is the
        ' order's third item, the one whose text is lengthened to 150 characters below.
        Assert.Equal("Zaloha za ubytovanie", doc.Descendants(Pain03 + "Ustrd").ElementAt(1).Value)
        Assert.StartsWith("HORSKA CHATA DUM/", doc.Descendants(Pain03 + "MsgId").Single().Value)
        ' The control sum adds the amounts as written, each rounded down, and Ustrd is cut to 140.
        Dim order = LoadOrder()
        For Each item In order.Items
            ' With 0.009 added, the amounts are 150.509, 28.909 and 1240.009. Cut to 150.50, 28.90
            ' and 1240.00, they still total 1419.40, while summing first would give 1419.427 and
            ' so 1419.42.
            item.Amount += 0.009D
        Next
        order.Items(2).RemittanceInformation = New String("x"c, 150)
        doc = ExportSepa(eEbankingExportVariant.TatraBanka_SEPA, order)
        Assert.Equal("1419.40", doc.Descendants(Pain03 + "CtrlSum").Single().Value)
        Assert.Equal(140, doc.Descendants(Pain03 + "Ustrd").ElementAt(1).Value.Length)
    End Sub

    <Fact>
    Public Sub Sepa_PrimaBankaVariantWritesVersion04WithBicfiAndLocalInstrument()
        Dim ns As XNamespace = "urn:iso:std:iso:20022:tech:xsd:pain.001.001.04"
        Dim doc = ExportSepa(eEbankingExportVariant.PrimaBanka_SEPA)
        Assert.Equal(ns, doc.Root.Name.Namespace)
        ' Version 04 names the debtor bank's code BICFI instead of BIC. This checks the element
        ' name as well as the value TATRSKBX.
        Assert.Equal("TATRSKBX", doc.Descendants(ns + "DbtrAgt").First().Descendants(ns + "BICFI").Single().Value)
        Assert.Equal("TRF", doc.Descendants(ns + "LclInstrm").First().Element(ns + "Cd").Value)
    End Sub

    <Fact>
    Public Sub Ska_WritesMultiCashBlocksUnderTheShortFileName()
        ' The time is taken before the export, so the file name is accepted for either day if
        ' midnight passes during the call.
        Dim before = Date.Now
        Dim path = NewManager().ExportToFile(LoadOrder(), eEbankingExportVariant.SLSP_SKA, NewOutputDir())
        Assert.Contains(IO.Path.GetFileName(path), {"HB" & before.ToString("yyMMdd") & ".ska", "HB" & Date.Now.ToString("yyMMdd") & ".ska"})
        Dim text = File.ReadAllText(path)
        ' The header total uses a comma as the decimal separator and is followed by padding of at
        ' least ten spaces.
        Assert.Contains(":02:1419,40" & New String(" "c, 10), text)
        ' The :07: field carries the file name in upper case.
        Assert.Contains(":07:" & IO.Path.GetFileName(path).ToUpper(), text)
        ' Each payment is written as a block-structured message. Block 2 addresses the creditor's
        ' bank COBADEFF, and block 4 opens the payment fields.
        Assert.Contains("{1:F011100XXXXAXXX0001000002}{2:I100COBADEFFAXXXN1}{4:", text)
        ' :32A: joins the execution date as yyMMdd (261222), the currency and the amount with a
        ' decimal comma.
        Assert.Contains(":32A:261222EUR1240,00", text)
        ' :59: gives the creditor IBAN after a slash, then the upper-cased name on the next line.
        Assert.Contains(":59:/DE89370400440532013000" & Environment.NewLine & "BERGBAU WERKZEUGE GMBH", text)
        Assert.Contains(":71A:OUR", text)
        Assert.Equal(2, text.Split("$"c).Length - 1)
        ' The header total adds the amounts as :32A: writes them, halves rounded up.
        Dim order = LoadOrder()
        For Each item In order.Items
            ' With 0.005 added, :32A: writes 150.51, 28.91 and 1240.01, which sum to 1419.43.
            ' Rounding the raw sum 1419.415 would give 1419.42, so the header must add the amounts
            ' as written.
            item.Amount += 0.005D
        Next
        text = File.ReadAllText(NewManager().ExportToFile(order, eEbankingExportVariant.SLSP_SKA, NewOutputDir()))
        Assert.Contains(":32A:261221EUR150,51", text)
        Assert.Contains(":02:1419,43 ", text)
    End Sub

    <Fact>
    Public Sub Ska_RefusesAFileNameLongerThanTwelveCharacters()
        ' PAYMENTS01.ska has 14 characters, against the 12 of a default name such as HB261215.ska.
        ' The exception's CorrectFormat must state the limit.
        Dim ex = Assert.Throws(Of FileNameException)(Sub() NewManager().ExportToFile(LoadOrder(), eEbankingExportVariant.TatraBanka_SKA, NewOutputDir(), "PAYMENTS01.ska"))
        Assert.Contains("12", ex.CorrectFormat)
    End Sub

    <Fact>
    Public Sub Abo_WritesFixedWidthRecordsPaddedAndCut()
        Dim path = NewManager().ExportToFile(LoadOrder(), eEbankingExportVariant.PrimaBanka_ABO, NewOutputDir())
        Dim lines = File.ReadAllLines(path)
        ' There is one fixed-width record per payment, so every line has the same length.
        Assert.Equal(3, lines.Length)
        Assert.Single(lines.Select(Function(l) l.Length).Distinct())
        ' The second record is the 1240.00 payment due 2026-12-22. "COMMERZBANK AG" (14
        ' characters) is padded with 21 spaces to a 35-character field, as the creditor name is on
        ' the first line.
        Assert.StartsWith("INT00000220261222COMMERZBANK AG" & New String(" "c, 21) & "KAISERPLATZ 1", lines(1))
        Assert.Contains("LUBOMIR CIERNY" & New String(" "c, 21) & "HLAVNA 5", lines(0))
        ' The amount has no separator and is 16 digits long: 1240.00 is written as
        ' 0000000000124000. It is followed by the currency, the account 2612345678 and the
        ' creditor IBAN.
        Assert.Contains("0000000000124000EUR2612345678DE89370400440532013000            OURSUPDEINVOICE 77", lines(1))
        Assert.EndsWith("COBADEFFXXX", lines(1))
    End Sub

    <Fact>
    Public Sub Cdf_WritesQuotedRecordsWithEscSeparatedLines()
        Dim path = NewManager().ExportToFile(LoadOrder(), eEbankingExportVariant.VUB_CDF, NewOutputDir())
        Dim lines = File.ReadAllLines(path)
        ' ESC (character 27) separates the lines inside one quoted field, such as the parts of an
        ' address or of the remittance text.
        Dim esc = ChrW(27)
        Assert.Equal(3, lines.Length)
        Assert.StartsWith("" & """"",""BERGBAU WERKZEUGE GMBH" & esc & "HAUPTSTRASSE 10" & esc & "50667 KOLN" & esc & "DEUTSCHLAND"",DE89370400440532013000,", lines(1))
        ' The amount has a decimal comma and the date is written dd.MM.yy (22.12.26). The
        ' remittance field has four ESC-separated slots, and the last two are empty here.
        Assert.Contains(",""COBADEFFXXX"",EUR,""1240,00"",SUP,DE,1,1,000000-2612345678,""INVOICE 77" & esc & "DELIVERY NOVEMBER" & esc & esc & """,22.12.26,", lines(1))
        Assert.EndsWith(",""ZALOHA ZA UBYTOVANIE"",""""", lines(2))
    End Sub

    <Fact>
    Public Sub PostPoukazy_WritesDataFileAndDispatchNoteInIso88592()
        Dim manager = NewManager()
        Dim path = manager.ExportToFile(LoadOrder(), eEbankingExportVariant.SlovenskaPosta_Poukazy, NewOutputDir(), "HCDU0001.ppe")
        Dim latin2 = Encoding.GetEncoding("iso-8859-2")
        Dim bytes = File.ReadAllBytes(path)
        Dim lines = latin2.GetString(bytes).Split(Environment.NewLine)
        Assert.Equal(latin2.GetByteCount(latin2.GetString(bytes)), bytes.Length)
        Assert.Contains(CByte(&HA5), bytes) ' Ľ is one byte in ISO-8859-2
        Assert.Matches("^1000000261234567811000{20}\d{8}000115IL2š0{8}$", lines(0))
        Assert.StartsWith("2Ľubomír Čierny" & New String(" "c, 14 + 28) & "Hlavná              5      Košice              04001", lines(1))
        ' After the amount 150.50 comes its charge, 1.20. The end of this test shows that 150.00
        ' is charged 0.90.
        Assert.Contains("0000150.500001.20000", lines(1))
        ' The totals line holds three items, amounts of 1419.40, charges of 3.60 and their sum,
        ' 1423.00.
        Assert.Equal("3000030000001419.400000003.600000001423.00", lines(4))
        Dim note = File.ReadAllLines(IO.Path.ChangeExtension(path, "spr"), latin2)
        Assert.Equal({"HCDU", "0001", "00003", "0000001419.40", "0000003.60", "0000001423.00"}, note.Skip(7).Take(6))
        Assert.Equal("Horská chata Ďumbier s.r.o. ", note(0))
        ' The charge follows the printed amount: 150.004 is printed as 150.00 and charged 0.90.
        Dim order = LoadOrder()
        order.Items(0).Amount = 150.004D
        Dim cut = File.ReadAllLines(manager.ExportToFile(order, eEbankingExportVariant.SlovenskaPosta_Poukazy, NewOutputDir(), "HCDU0002.ppe"), latin2)
        Assert.Contains("0000150.000000.90000", cut(1))
    End Sub

    <Fact>
    Public Sub PostPoukazy_RefusesANameOtherThanCodeAndNumber()
        ' The part after the four-letter code must be a number, so ABCD is refused.
        Assert.Throws(Of FileNameException)(Sub() NewManager().ExportToFile(LoadOrder(), eEbankingExportVariant.SlovenskaPosta_Poukazy, NewOutputDir(), "HCDUABCD.ppe"))
    End Sub

    <Fact>
    Public Sub FileNames_DefaultAndShortFormatters()
        Dim manager = NewManager()
        Dim at = New Date(2026, 12, 15, 6, 12, 48)
        ' Default names are the variant name plus the time as yyyyMMdd_HHmmss, so 2026-12-15
        ' 06:12:48 gives 20261215_061248.
        Assert.Equal("TatraBanka_SEPA_20261215_061248.xml", manager.GetFileName(eEbankingExportVariant.TatraBanka_SEPA, at))
        Assert.Equal("VUB_CDF_20261215_061248.cdf", manager.GetFileName(eEbankingExportVariant.VUB_CDF, at))
        ' SKA variants use the short form instead: HB plus yyMMdd, which is 12 characters with the
        ' extension.
        Assert.Equal("HB261215.ska", manager.GetFileName(eEbankingExportVariant.UniCreditBank_SKA, at))
        Dim written = manager.ExportToFile(LoadOrder(), eEbankingExportVariant.SLSP_SEPA, NewOutputDir())
        ' This file is written with the current time, so only the pattern is checked.
        Assert.Matches("^SLSP_SEPA_\d{8}_\d{6}\.xml$", IO.Path.GetFileName(written))
    End Sub

    <Fact>
    Public Sub UnsupportedVariants_ThrowArgumentException()
        Dim manager = NewManager()
        Assert.Throws(Of ArgumentException)(Sub() manager.ExportToFile(LoadOrder(), eEbankingExportVariant.Undefined, NewOutputDir()))
        ' SLSP_DATABANKING is listed in the catalogue with an empty extension, yet the export
        ' refuses it.
        Assert.Throws(Of ArgumentException)(Sub() manager.ExportToFile(LoadOrder(), eEbankingExportVariant.SLSP_DATABANKING, NewOutputDir()))
        ' A refused variant throws from ExportToStream as well as from ExportToFile.
        Assert.Throws(Of ArgumentException)(Sub() manager.ExportToStream(LoadOrder(), eEbankingExportVariant.CSOB_SKA, New MemoryStream()))
    End Sub

End Class
