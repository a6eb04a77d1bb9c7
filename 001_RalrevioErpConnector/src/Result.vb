''' <summary>
''' Výsledok operácie
''' </summary>
<Serializable()>
Public Class Result

    ''' <summary>
    ''' Identifikátor záznamu.
    ''' </summary>
    Public ReadOnly Property RecordExternalIdentificator As String

    Private paResult As Boolean = True

    ''' <summary>
    ''' Stav správ
    ''' </summary>
    Public ReadOnly Property MessageType As eResultType
        Get
            Dim resultType As eResultType

            ' A False result always gives Error, whatever messages exist. With True, errors
            ' take precedence over warnings.
            If paResult Then
                ' Any throws if Errors or Warnings is Nothing. Lazy sequences are enumerated
                ' again on each read.
                If Errors.Any() Then
                    resultType = eResultType.OKWithErrors
                ElseIf Warnings.Any Then
                    resultType = eResultType.OKWithWarnings
                Else
                    resultType = eResultType.OK
                End If
            Else
                resultType = eResultType.Error
            End If

            Return resultType
        End Get
    End Property

    ''' <summary>
    ''' Chyby
    ''' </summary>
    Public ReadOnly Property Errors As IEnumerable(Of Message)


    ''' <summary>
    ''' Varovania
    ''' </summary>
    Public ReadOnly Property Warnings As IEnumerable(Of Message)

    ''' <summary>
    ''' Konštruktor
    ''' </summary>
    ''' <param name="errors"></param>
    Public Sub New(ByVal recordId As String,
                   ByVal errors As IEnumerable(Of Message),
                   ByVal warnings As IEnumerable(Of Message),
                   ByVal result As Boolean)

        ' Sequences are stored as given, without copying.
        Me.Errors = errors
        Me.Warnings = warnings
        Me.paResult = result
        Me.RecordExternalIdentificator = recordId

    End Sub

    ''' <summary>
    ''' Convenience konstruktor
    ''' </summary>
    ''' <param name="recordId">Id záznamu, ktorého sa správa týka.</param>
    ''' <param name="errorText">Chyba pre {<paramref name="recordId"/>}</param>
    Public Sub New(ByVal recordId As String,
                   ByVal errorText As String,
                   ByVal result As Boolean)

        ' errorText always becomes one error, so with result True MessageType is OKWithErrors.
        Me.New(recordId, New Message() {New Message(recordId, errorText)}, New Message() {}, result)
    End Sub
    ''' <summary>
    ''' Convenience konstruktor
    ''' </summary>
    ''' <param name="recordId">Id záznamu, ktorého sa správa týka.</param>
    ''' <param name="errorText">Chyba pre {<paramref name="recordId"/>}</param>
    Public Sub New(ByVal recordId As String,
                   ByVal errorText As String,
                   ByVal warnings As IEnumerable(Of Message),
                   ByVal result As Boolean)

        Me.New(recordId, New Message() {New Message(recordId, errorText)}, warnings, result)
    End Sub

End Class
