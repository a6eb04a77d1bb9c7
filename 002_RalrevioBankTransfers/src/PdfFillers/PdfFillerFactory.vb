Imports System.IO
Imports System.Reflection
Imports Ralrevio.BankTransfers.XchangeObjects
Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.PdfFillers
Imports Ralrevio.BankTransfers.Attributes


Namespace PdfFillers

	''' <summary>
	''' Factory for creating fillers and loading original PDF form files.
	''' </summary>
	Friend Class PdfFillerFactory

		''' <summary>
		''' Get filler for given PDF export variant.
		''' </summary>
		''' <param name="pdfVariant">PDF export variant.</param>
		''' <param name="logger">Logger class.</param>
		''' <returns>New filler plugin for given PDF export variant.</returns>
		Friend Shared Function GetFiller(pdfVariant As ePdfExportVariant,
										 logger As ILogger) As IPdfFiller

			' The enum value must carry PdfExportVariantAttribute. Otherwise the error is logged
			' and then thrown, so a FakeLogger still lets it reach the caller.
			Dim attrib = pdfVariant.GetAttribute(Of PdfExportVariantAttribute)()
			If attrib Is Nothing Then
				Dim ex As New ArgumentException("Nepodporovaný PDF variant!")
				logger.LogException(eException.UnsupportedExportVariant, ex, pdfVariant.ToString())
				Throw ex
			End If

			' FillerClassType needs a public constructor taking one ILogger and must implement
			' IPdfFiller. Otherwise creation or the cast fails.
			Return CType(Activator.CreateInstance(attrib.FillerClassType, logger), IPdfFiller)

		End Function


		''' <summary>
		''' Get original PDF with form fields.
		''' </summary>
		''' <param name="pdfVariant">PDF export variant.</param>
		''' <param name="logger">Logger class.</param>
		''' <returns>Stream containing original PDF file.</returns>
		Friend Shared Function GetSourcePdf(pdfVariant As ePdfExportVariant,
											logger As ILogger) As Stream

			Dim attrib = pdfVariant.GetAttribute(Of PdfExportVariantAttribute)()

			If attrib Is Nothing Then
				Dim ex As New ArgumentException("Nepodporovaný PDF variant!")
				logger.LogException(eException.UnsupportedExportVariant, ex, pdfVariant.ToString())
				Throw ex
			End If

			' The resource name is the namespace prefix plus the file name from the attribute.
			' GetManifestResourceStream returns Nothing when no resource has that name. The caller
			' owns the returned stream.
			Return Assembly.GetExecutingAssembly().GetManifestResourceStream(
					 "Ralrevio.BankTransfers." & attrib.ResourcePdfFileName)

		End Function
	End Class

End Namespace
