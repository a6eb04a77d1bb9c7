Namespace Attributes
    ''' <summary>
    ''' Marks an ePdfExportVariant member with its title, bank code, the file name of its embedded
    ''' PDF template and the filler class that fills it.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Field)>
    Public Class PdfExportVariantAttribute
        Inherits Attribute

        Public Sub New(title As String, bankCode As String, resourcePdfFileName As String, fillerClassType As Type)
            MyBase.New()
            Me.Title = title
            Me.BankCode = bankCode
            Me.ResourcePdfFileName = resourcePdfFileName
            Me.FillerClassType = fillerClassType
        End Sub

        Public ReadOnly Property Title As String
        Public ReadOnly Property BankCode As String
        Public ReadOnly Property ResourcePdfFileName As String
        Public ReadOnly Property FillerClassType As Type
    End Class
End Namespace
