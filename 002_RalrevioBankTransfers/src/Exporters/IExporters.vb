Imports Ralrevio.BankTransfers.FileNameFormatters
Imports Ralrevio.BankTransfers.XchangeObjects

Namespace Exporters
    ''' <summary>
    ''' Common exporter interface - all exporters can be configured using this
    ''' </summary>
    Friend Interface IExporter
        ''' <summary>
        ''' Both the file exporters and the stream exporters inherit these two settings, so one
        ''' configuration path serves either kind.
        ''' </summary>
        Property ExportVariant As eEbankingExportVariant
        Property AppType As eApplication
    End Interface

    ''' <summary>
    ''' Provides option to set custom file name formatter to exporters
    ''' </summary>
    Friend Interface ICustomFileNameExporter
        ''' <summary>
        ''' Read-only on the interface; the implementing exporter supplies the formatter rather than
        ''' having it assigned through this member.
        ''' </summary>
        ReadOnly Property CustomFileNameFormatter As IEBankingFileNameFormatter
    End Interface

    ''' <summary>
    ''' Common exporter interface - exports payment orders to file
    ''' </summary>
    Friend Interface IExporterToFile
        Inherits IExporter

        ''' <summary>
        ''' Exports payment order
        ''' </summary>
        ''' <param name="paymentOrder">Payment order to export</param>
        ''' <param name="outputPath">Path to file to which payment order is exported</param>
        Sub Export(ByVal paymentOrder As PaymentOrder, ByVal outputPath As String)

    End Interface

    ''' <summary>
    ''' Common exporter interface - exports payment orders to stream
    ''' </summary>
    Friend Interface IExporterToStream
        Inherits IExporter


        ''' <summary>
        ''' Exports payment order
        ''' </summary>
        ''' <param name="paymentOrder">Payment order to export</param>
        ''' <param name="outputStream">Stream to which payment order is exported</param>
        Sub Export(ByVal paymentOrder As PaymentOrder, ByVal outputStream As IO.Stream)

    End Interface

    ''' <summary>
    ''' Interface for exporters with logging
    ''' </summary>
    Friend Interface ILoggableExporter
        ''' <summary>
        ''' Kept apart from IExporter, so an exporter can be configured without having to expose a
        ''' logger.
        ''' </summary>
        Property Logger As ILogger
    End Interface
End Namespace
