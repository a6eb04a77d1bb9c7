' Builds file names from the export variant's name, the date as yyyyMMdd and the time as HHmmss,
' joined by underscores, with the extension taken from the variant's
' EBankingExportVariantAttribute; FileNameMaxLength reports 0.
Imports Ralrevio.BankTransfers.Extensions

Namespace FileNameFormatters
  Friend Class DefaultFileNameFormatter
    Implements IEBankingFileNameFormatter

    Public ReadOnly Property FileNameMaxLength As Integer Implements IEBankingFileNameFormatter.FileNameMaxLength
      Get
        Return 0
      End Get
    End Property

    Public Function GetFileName(atDate As Date, exportVariant As XchangeObjects.eEbankingExportVariant) As String Implements IEBankingFileNameFormatter.GetFileName
      Dim attr = exportVariant.GetAttribute(Of Attributes.EBankingExportVariantAttribute)
      Return String.Format("{0}_{1}_{2}.{3}", exportVariant.ToString(), atDate.ToString("yyyyMMdd"), atDate.ToString("HHmmss"), attr.DefaultFileExtension)

    End Function

  End Class
End Namespace
