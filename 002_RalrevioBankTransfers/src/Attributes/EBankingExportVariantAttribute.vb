Imports Ralrevio.BankTransfers.XchangeObjects

Namespace Attributes
    ''' <summary>
    ''' Marks an eEbankingExportVariant member with its bank, display name, default file extension
    ''' and the exporter class that writes it.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Field)>
    Public Class EBankingExportVariantAttribute
        Inherits Attribute

        Public Sub New(bank As eEbankingBankType, name As String, defaultFileExtension As String, exporterType As Type)
            MyBase.New()
            Me.Bank = bank
            Me.Name = name
            Me.DefaultFileExtension = defaultFileExtension
            Me.ExporterType = exporterType
        End Sub

        Public ReadOnly Property Bank As eEbankingBankType
        Public ReadOnly Property Name As String
        Public ReadOnly Property DefaultFileExtension As String
        Public ReadOnly Property ExporterType As Type
    End Class
End Namespace
