' Names one export variant of a bank and its file extension.
Namespace XchangeObjects
Public Class EBankingExportVariantInfo
    Public Property ExportVariant As eEbankingExportVariant
    Public Property Name As String
    Public Property FileExtension() As String
End Class
End Namespace
