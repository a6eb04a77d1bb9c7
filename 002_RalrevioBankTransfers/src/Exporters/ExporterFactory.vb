' Picks the exporter class named by the EBankingExportVariantAttribute on an export variant,
' creates an instance of it, and sets its application, its variant and, when the exporter accepts
' one, its logger.
Imports Ralrevio.BankTransfers.Attributes
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects

Namespace Exporters

    Friend Class ExporterFactory

        Public Shared Function GetExporter(ByVal exportVariant As eEbankingExportVariant, ByVal app As eApplication, ByVal logger As ILogger) As IExporter

            Dim ea As EBankingExportVariantAttribute = exportVariant.GetAttribute(Of EBankingExportVariantAttribute)()
            Dim exporter As IExporter

            If ea Is Nothing Then Throw New ArgumentException("Nepodporovaný variant exportu!")

            ' Activator.CreateInstance needs a public parameterless constructor on ExporterType,
            ' and the created object must implement IExporter for this assignment to work.
            exporter = Activator.CreateInstance(ea.ExporterType)
            exporter.AppType = app
            exporter.ExportVariant = exportVariant

            If TypeOf exporter Is ILoggableExporter Then
                DirectCast(exporter, ILoggableExporter).Logger = logger
            End If

            Return exporter

        End Function

    End Class

End Namespace
