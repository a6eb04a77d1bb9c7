Imports System.IO
Imports System.Text
Imports iTextSharp.text.pdf
Imports Ralrevio.BankTransfers.PdfFillers
Imports Ralrevio.BankTransfers.XchangeObjects
Imports Xunit

''' <summary>
''' Payment-order PDF forms, filled from the order, flattened and merged.
''' </summary>
Public Class PdfFormTests

    ''' <summary>
    ''' Writes the orders through a new manager into a new temporary folder, naming the file after
    ''' the variant. It then reopens the written file so a test can read its page count, form and
    ''' page texts; the returned reader is left open.
    ''' </summary>
    Private Shared Function ExportPdf(orders As List(Of PaymentOrder), pdfVariant As ePdfExportVariant) As PdfReader
        Dim path = IO.Path.Combine(NewOutputDir(), pdfVariant.ToString() & ".pdf")
        NewManager().ExportPdf(orders, pdfVariant, path)
        Return New PdfReader(path)
    End Function

    ''' <summary>
    ''' The texts shown on a page: the flattened field values sit in form XObjects, in Cp1250.
    ''' </summary>
    Private Shared Function PageTexts(reader As PdfReader, pageNumber As Integer) As List(Of String)
        Dim texts As New List(Of String)
        ' Text collection starts from the page's own content stream and resource dictionary, and
        ' any form XObject drawn on the page is resolved against these resources.
        CollectTexts(reader.GetPageContent(pageNumber), reader.GetPageN(pageNumber).GetAsDict(PdfName.Resources), texts)
        Return texts
    End Function

    ''' <summary>
    ''' Walks a content stream one operator at a time. It adds the string of each Tj to texts and
    ''' recurses into each XObject drawn with Do, so text inside flattened field appearances is
    ''' collected in drawing order.
    ''' </summary>
    Private Shared Sub CollectTexts(content As Byte(), resources As PdfDictionary, texts As List(Of String))
        Dim parser As New PdfContentParser(New PrTokeniser(content))
        Dim operands As New List(Of PdfObject)
        ' Parse fills operands with the operator's operands followed by the operator itself, so
        ' the last entry names the operator. The loop ends when the parser returns no more
        ' objects.
        Do While parser.Parse(operands).Count > 0
            Select Case operands.Last().ToString()
                Case "Tj"
                    ' Only the first operand of Tj is read, and its raw bytes are decoded with
                    ' code page 1250. Slovak letters such as Ž or Ľ then compare equal to the
                    ' expected .NET strings.
                    texts.Add(Encoding.GetEncoding(1250).GetString(DirectCast(operands(0), PdfString).GetBytes()))
                Case "Do"
                    ' The operand of Do is a resource name. It is looked up in the XObject
                    ' dictionary of the current resources and dereferenced to its stream.
                    Dim form = DirectCast(PdfReader.GetPdfObject(resources.GetAsDict(PdfName.Xobject).Get(DirectCast(operands(0), PdfName))), PrStream)
                    ' A form with no Resources of its own uses the enclosing resources, so names
                    ' inside it still resolve.
                    CollectTexts(PdfReader.GetStreamBytes(form), If(form.GetAsDict(PdfName.Resources), resources), texts)
            End Select
        Loop
    End Sub

    <Fact>
    Public Sub Pdf_FillsTheFormFromTheOrderKeepingSlovakDiacritics()
        ' One order exported with the CSOB variant must fit on one page.
        Dim reader = ExportPdf(New List(Of PaymentOrder) From {LoadOrder()}, ePdfExportVariant.CSOB)
        Assert.Equal(1, reader.NumberOfPages)
        ' Nothing for AcroForm means no interactive fields remain, because their values were drawn
        ' into the page content.
        Assert.Null(reader.AcroForm) ' flattened
        Dim texts = PageTexts(reader, 1) ' amounts use the Slovak group separator, a no-break space
        ' Only presence is checked, not order or position. Each value must match one collected Tj
        ' string exactly, so a value split across several text operators would not be found.
        For Each expected In {"SK31 1100 0000 0026 1234 5678", "21.12.2026", "1" & ChrW(160) & "419,40", "Horská chata Ďumbier s.r.o.", "Žilina, 15.12.2026",
                              "SK68 0720 0002 8919 8742 6353", "Ľubomír Čierny", "150,50", "2026001", "0308", "Faktúra 2026001",
                              "Bergbau Werkzeuge GmbH", "1" & ChrW(160) & "240,00", "PO-2026-77", "Mária Šťastná", "28,90", "77"}
            Assert.Contains(expected, texts)
        Next
    End Sub

    <Fact>
    Public Sub Pdf_MoreItemsThanFitOnAPageGiveExpectedPagesCount()
        Dim big = LoadOrder()
        ' Adds the items of two more loads to the loaded three, giving the large order nine items.
        ' With three per page that is three pages, and the second order adds one more, so four
        ' pages in all.
        big.Items.AddRange(LoadOrder().Items.Concat(LoadOrder().Items)) ' 9 items: 3 pages of 3
        Dim orders As New List(Of PaymentOrder) From {big, LoadOrder()}
        Dim reader = ExportPdf(orders, ePdfExportVariant.TatraBanka)
        ' Compares the filler's own page prediction with the real output, so the two cannot drift
        ' apart. The filler is built with Nothing because only the count is used.
        Assert.Equal(New Filler_TatraBanka(Nothing).ExpectedPagesCount(orders), reader.NumberOfPages)
        Assert.Equal(4, reader.NumberOfPages)
        ' Each page totals its own items only, and the foreign form takes one item per page.
        Assert.Contains("1419,40", PageTexts(reader, 4))
        ' The total adds the amounts as each is printed: Tatra banka cuts them, CSOB rounds them.
        Dim order = LoadOrder()
        For Each item In order.Items
            ' Each of the three amounts gains a third decimal, which adds 0.018 to the sum.
            ' Cutting each amount to two places drops every 0.006, so the total stays 1419,40.
            ' Rounding each amount adds 0.01 per item, so the total becomes 1419,43.
            item.Amount += 0.006D
        Next
        ' The TatraBanka total is printed without a group separator, while the CSOB total at the
        ' next line uses the no-break space.
        Assert.Contains("1419,40", PageTexts(ExportPdf(New List(Of PaymentOrder) From {order}, ePdfExportVariant.TatraBanka), 1))
        Assert.Contains("1" & ChrW(160) & "419,43", PageTexts(ExportPdf(New List(Of PaymentOrder) From {order}, ePdfExportVariant.CSOB), 1))
        ' The ZahranicnyPP variant gives the three-item order three pages.
        Assert.Equal(3, ExportPdf(New List(Of PaymentOrder) From {LoadOrder()}, ePdfExportVariant.ZahranicnyPP).NumberOfPages)
    End Sub

    <Fact>
    Public Sub Pdf_EveryVariantHasItsTemplateAndAnUnknownVariantIsReported()
        ' Exports the sample order with every variant the manager lists. Integer division turns
        ' ZahranicnyPP's three pages into 1, so every variant is held to the same check.
        For Each pdfVariant In EBankingManager.GetPdfExportVariants()
            Assert.Equal(1, ExportPdf(New List(Of PaymentOrder) From {LoadOrder()}, pdfVariant.ExportVariant).NumberOfPages \ If(pdfVariant.ExportVariant = ePdfExportVariant.ZahranicnyPP, 3, 1))
        Next
        ' A manager built with the recording logger, so the exception type it logs can be checked.
        Dim logger As New RecordingLogger()
        Dim path = IO.Path.Combine(NewOutputDir(), "unknown.pdf")
        ' Undefined has no template, so the export throws ArgumentException. The next line
        ' compares the whole log, so UnsupportedExportVariant must be the only entry.
        Assert.Throws(Of ArgumentException)(Sub() Call New EBankingManager(eApplication.Omega, logger).ExportPdf(New List(Of PaymentOrder) From {LoadOrder()}, ePdfExportVariant.Undefined, path))
        Assert.Equal({eException.UnsupportedExportVariant}, logger.Logged)
    End Sub

End Class
