Imports Ralrevio.BankTransfers.XchangeObjects


Namespace XchangeObjects
''' <summary>
''' Typ pre vystup dat do PDF
''' </summary>
Public Class PdfExportVariant

#Region "Properties"

    ''' <summary>
    ''' Typ vystupu
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Property ExportVariant As ePdfExportVariant

    ''' <summary>
    ''' Jedinečný názov pre rozlíšenie
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Property Name As String

    ''' <summary>
    ''' bank kod
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Property BankCode As String

#End Region

#Region "New"

    ''' <summary>
    ''' Leaves every property at its default: Name and BankCode stay Nothing until they are
    ''' assigned.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

End Class
End Namespace
