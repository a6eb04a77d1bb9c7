' Builds short names as "HB", then yyMMdd, then "." and the variant's default extension; with a
' three-character extension the name has 12 characters, the value FileNameMaxLength returns and
' the most SkaExporter accepts.
Imports Ralrevio.BankTransfers.Extensions

Namespace FileNameFormatters
  Friend Class ShortFileNameFormatter
    Implements IEBankingFileNameFormatter

    Public ReadOnly Property FileNameMaxLength As Integer Implements IEBankingFileNameFormatter.FileNameMaxLength
      Get
        Return 12
      End Get
    End Property

    Public Function GetFileName(atDate As Date, exportVariant As XchangeObjects.eEbankingExportVariant) As String Implements IEBankingFileNameFormatter.GetFileName
      Dim attr = exportVariant.GetAttribute(Of Attributes.EBankingExportVariantAttribute)
      Return "HB" & atDate.ToString("yyMMdd") & "." & attr.DefaultFileExtension
    End Function
  End Class
End Namespace
