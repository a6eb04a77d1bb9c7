''' <summary>
''' Helper class for column name mapping (between plain version of text column and rtf stored version).
''' </summary>
Public Class HtmlFormattableColumnDef
    ''' <summary>
    ''' Public fields, not properties. The constructor sets all three together, but any caller can
    ''' reassign them afterwards.
    ''' </summary>
    Public PlainTextColName As String
    Public RtfColName As String
    Public InterfaceName As String

    Public Sub New(ByVal plainTextColName As String, ByVal rtfColName As String, ByVal interfaceName As String)
        Me.PlainTextColName = plainTextColName
        Me.RtfColName = rtfColName
        Me.InterfaceName = interfaceName
    End Sub
End Class
