Imports System.IO
Imports System.Text
Imports Ralrevio.BankTransfers.Attributes
Imports Ralrevio.BankTransfers.Exporters
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.FileNameFormatters
Imports Ralrevio.BankTransfers.Import
Imports Ralrevio.BankTransfers.PdfFillers
Imports Ralrevio.BankTransfers.SLSPDatabanking
Imports Ralrevio.BankTransfers.XchangeObjects

''' <summary>
''' Public start of the part: the catalogue of banks and variants, payment-order exports to files
''' and streams, payment-order PDF forms and the camt.053 statement import.
''' </summary>
Public Class EBankingManager

    Shared Sub New()
        ' Post-office money orders are written in ISO-8859-2, which .NET serves through the
        ' code-pages provider.
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
    End Sub

    ''' <summary>
    ''' The application goes into the exporters (e.g. the SEPA document comment); errors go to the
    ''' logger, or nowhere when none is given.
    ''' </summary>
    Public Sub New(application As eApplication, Optional logger As ILogger = Nothing)
        Me.Application = application
        Me.Logger = If(logger, New FakeLogger)
    End Sub

    Public ReadOnly Property Application As eApplication
    Public ReadOnly Property Logger As ILogger

#Region "Catalogue"

    ''' <summary>
    ''' The banks with their export variants, from the enum attributes.
    ''' </summary>
    Public Shared Function GetBanks() As List(Of EBankingBankInfo)
        Dim variants = [Enum].GetValues(Of eEbankingExportVariant)().
            Select(Function(v) New With {.Variant = v, .Attr = v.GetAttribute(Of EBankingExportVariantAttribute)()}).
            Where(Function(x) x.Attr IsNot Nothing).ToList()
        Dim banks As New List(Of EBankingBankInfo)
        For Each bankType As eEbankingBankType In [Enum].GetValues(Of eEbankingBankType)()
            Dim bankAttr = bankType.GetAttribute(Of EBankingExportBankType)()
            If bankAttr Is Nothing Then Continue For
            Dim bank As New EBankingBankInfo With {.BankType = bankType, .BankName = bankAttr.BankName, .BankCode = bankAttr.BankCode}
            bank.ExportVariants.AddRange(variants.Where(Function(x) x.Attr.Bank = bankType).
                Select(Function(x) New EBankingExportVariantInfo With {.ExportVariant = x.Variant, .Name = x.Attr.Name, .FileExtension = x.Attr.DefaultFileExtension}))
            banks.Add(bank)
        Next
        Return banks
    End Function

    ''' <summary>
    ''' The payment-order PDF forms, from the enum attributes.
    ''' </summary>
    Public Shared Function GetPdfExportVariants() As List(Of PdfExportVariant)
        Return [Enum].GetValues(Of ePdfExportVariant)().
            Select(Function(v) New With {.Variant = v, .Attr = v.GetAttribute(Of PdfExportVariantAttribute)()}).
            Where(Function(x) x.Attr IsNot Nothing).
            Select(Function(x) New PdfExportVariant With {.ExportVariant = x.Variant, .Name = x.Attr.Title, .BankCode = x.Attr.BankCode}).
            ToList()
    End Function

#End Region

#Region "Exports"

    ''' <summary>
    ''' The file name that the variant's formatter gives an export made at atDate.
    ''' </summary>
    Public Function GetFileName(exportVariant As eEbankingExportVariant, atDate As Date) As String
        Dim exporter As IExporter = ExporterFactory.GetExporter(exportVariant, Application, Logger)
        Dim formatter As IEBankingFileNameFormatter = If(TryCast(exporter, ICustomFileNameExporter)?.CustomFileNameFormatter, New DefaultFileNameFormatter())
        Return formatter.GetFileName(atDate, exportVariant)
    End Function

    ''' <summary>
    ''' Writes the payment order in the variant's format into outputDirectory, under fileName or,
    ''' without one, under the name of the variant's formatter. Returns the path written.
    ''' </summary>
    Public Function ExportToFile(paymentOrder As PaymentOrder, exportVariant As eEbankingExportVariant, outputDirectory As String, Optional fileName As String = Nothing) As String
        Dim exporter = TryCast(ExporterFactory.GetExporter(exportVariant, Application, Logger), IExporterToFile)
        If exporter Is Nothing Then Throw New ArgumentException("Variant " & exportVariant.ToString() & " sa neexportuje do súboru.")
        Dim outputPath As String = Path.Combine(outputDirectory, If(fileName, GetFileName(exportVariant, Date.Now)))
        exporter.Export(paymentOrder, outputPath)
        Return outputPath
    End Function

    ''' <summary>
    ''' Writes the payment order in the variant's format to a stream (the SEPA XML variants).
    ''' </summary>
    Public Sub ExportToStream(paymentOrder As PaymentOrder, exportVariant As eEbankingExportVariant, outputStream As Stream)
        Dim exporter = TryCast(ExporterFactory.GetExporter(exportVariant, Application, Logger), IExporterToStream)
        If exporter Is Nothing Then Throw New ArgumentException("Variant " & exportVariant.ToString() & " sa neexportuje do prúdu.")
        exporter.Export(paymentOrder, outputStream)
    End Sub

    ''' <summary>
    ''' Writes the payment-order form of the PDF variant for the orders into one PDF file: a page
    ''' per ItemsPerPage items of each order, flattened.
    ''' </summary>
    Public Sub ExportPdf(paymentOrders As List(Of PaymentOrder), pdfVariant As ePdfExportVariant, outputPath As String)
        Using output As New FileStream(outputPath, FileMode.Create)
            PdfFormExporter.Export(pdfVariant, paymentOrders, output, Logger)
        End Using
    End Sub

#End Region

#Region "Imports"

    ''' <summary>
    ''' Reads a camt.053.001.02 statement file.
    ''' </summary>
    Public Function ImportStatements(path As String) As List(Of BankStatement)
        Return New ImporterXML().DeserializeXMLFile(path)
    End Function

#End Region

#Region "SLSP databanking"

    ''' <summary>
    ''' Sends the payment order to the SLSP databanking server (the SLSPServerAddress setting) and
    ''' signs it: the caller's authentication gives the login, the signing type and the code.
    ''' </summary>
    Public Sub ExportToSLSPDatabanking(paymentOrder As PaymentOrder, authentication As ISLSPDatabankingAuthentification, Optional progressBar As IProgressBar = Nothing)
        Dim exporter = DirectCast(ExporterFactory.GetExporter(eEbankingExportVariant.SLSP_DATABANKING, Application, Logger), SLSPDatabankingExporter)
        exporter.Export(paymentOrder, authentication, progressBar)
    End Sub

    ''' <summary>
    ''' Reads a statement from the SLSP databanking server, for the account and period that the
    ''' caller's options provider picks from the accounts offered.
    ''' </summary>
    Public Function ImportFromSLSPDatabanking(authentication As ISLSPDatabankingAuthentification, importOptionsProvider As ISLSPDatabankingImportOptionsProvider, Optional progressBar As IProgressBar = Nothing) As BankStatement
        Return New SLSPDataBankingImporter(authentication, importOptionsProvider, Logger).Import(progressBar)
    End Function

#End Region

End Class
