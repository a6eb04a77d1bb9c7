Imports System.IO
Imports Ralrevio.BankTransfers.XchangeObjects
Imports iTextSharp.text.pdf

Namespace PdfFillers
    ''' <summary>
    ''' The page pipeline of the PDF forms: the variant's template is filled once per page of
    ''' ItemsPerPage items, flattened, and the pages are merged into one PDF.
    ''' (PdfCopy is not used: for flattened pages it names an AcroForm object it never writes.)
    ''' </summary>
    Friend Class PdfFormExporter

        Friend Shared Sub Export(pdfVariant As ePdfExportVariant, paymentOrders As List(Of PaymentOrder), outputStream As Stream, logger As ILogger)
            Dim filler As IPdfFiller = PdfFillerFactory.GetFiller(pdfVariant, logger)
            Dim template As Byte()
            Using source As Stream = PdfFillerFactory.GetSourcePdf(pdfVariant, logger), buffer As New MemoryStream
                source.CopyTo(buffer)
                template = buffer.ToArray()
            End Using

            ' The flattened pages are stamped as imported pages onto the pages of one new document.
            Dim document As New iTextSharp.text.Document(New PdfReader(template).GetPageSizeWithRotation(1))
            Dim writer As PdfWriter = PdfWriter.GetInstance(document, outputStream)
            document.Open()
            For Each order As PaymentOrder In paymentOrders
                For first As Integer = 0 To order.Items.Count - 1 Step filler.ItemsPerPage
                    ' The fillers pad the list they get, so each page gets its own copy.
                    Dim pageItems As List(Of PaymentOrderItem) = order.Items.Skip(first).Take(filler.ItemsPerPage).ToList()
                    Dim page As New PdfReader(FillPage(filler, template, order, pageItems))
                    For pageNumber As Integer = 1 To page.NumberOfPages
                        document.SetPageSize(page.GetPageSizeWithRotation(pageNumber))
                        document.NewPage()
                        writer.DirectContent.AddTemplate(writer.GetImportedPage(page, pageNumber), 0, 0)
                    Next
                    writer.FreeReader(page)
                    page.Close()
                Next
            Next
            document.Close()
        End Sub

        Private Shared Function FillPage(filler As IPdfFiller, template As Byte(), order As PaymentOrder, items As List(Of PaymentOrderItem)) As Byte()
            Dim reader As New PdfReader(template)
            Using output As New MemoryStream
                Dim stamper As New PdfStamper(reader, output)
                filler.FillPage(stamper.AcroFields, order, items)
                stamper.FormFlattening = True
                stamper.Close()
                reader.Close()
                Return output.ToArray()
            End Using
        End Function

    End Class
End Namespace
