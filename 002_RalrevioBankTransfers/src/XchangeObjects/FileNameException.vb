Namespace XchangeObjects
''' <summary>
''' Exception carrying a message plus, depending on the constructor, either an expected format
''' string or an inner exception; no constructor sets both.
''' </summary>
Public Class FileNameException
    Inherits Exception

    ''' <summary>
    ''' Stays empty unless the constructor taking correctFormat is used.
    ''' </summary>
    Public Property CorrectFormat As String = String.Empty

    Public Sub New(description As String)
        MyBase.New(description)
    End Sub

    ''' <summary>
    ''' Sets the message and CorrectFormat together, so a handler can report the expected format
    ''' alongside the error.
    ''' </summary>
    Public Sub New(description As String, correctFormat As String)
        MyBase.New(description)
        Me.CorrectFormat = correctFormat
    End Sub

    ''' <summary>
    ''' Keeps the original failure as InnerException.
    ''' </summary>
    Public Sub New(description As String, innerException As Exception)
        MyBase.New(description, innerException)
    End Sub

End Class
End Namespace
