''' <summary>
''' Chyba / Varovanie
''' </summary>
<Serializable()>
Public Class Message

    ''' <summary>
    ''' Identifikátor záznamu.
    ''' </summary>
    Public ReadOnly Property RecordExternalIdentificator As String

    ''' <summary>
    ''' Text chyby / varovania
    ''' </summary>
    Public ReadOnly Property Message As String

    ''' <summary>
    ''' Konštruktor
    ''' </summary>
    ''' <param name="recordExternalIdentificator">Identifikátor zaznamu</param>
    ''' <param name="message">Text správy</param>
    Public Sub New(ByVal recordExternalIdentificator As String, ByVal message As String)
        Me.RecordExternalIdentificator = recordExternalIdentificator
        Me.Message = NormalizeMessage(message)
    End Sub

    ''' <summary>
    ''' Konštruktor
    ''' </summary>
    ''' <param name="message">Text správy</param>
    Public Sub New(ByVal message As String)
        ' Messages without a record get the identifier "0".
        Me.New("0", message)
    End Sub


    ''' <summary>
    ''' Text správy
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Message
    End Function

    Private Function NormalizeMessage(text As String) As String
        ' Only Environment.NewLine is replaced, so a lone line feed stays. "a" + NewLine +
        ' "[b]b" becomes "a b". Text of Nothing throws.
        Return text.Replace(Environment.NewLine, " ").Replace("[b]", String.Empty).Replace("[]", String.Empty)
    End Function

End Class
