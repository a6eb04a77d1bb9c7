' Wraps a deserialization failure. DetailedMessage joins this message and every inner exception
' message, each one preceded by a line break.
Namespace XchangeObjects
Public Class ImportException
    Inherits Exception

    Public Sub New(ByVal message As String, ByVal deserializeException As Exception)
        MyBase.New(message, deserializeException)
    End Sub

    Public ReadOnly Property DetailedMessage() As String
        Get
            ' For example, outer "A" with inner "B" gives a line break, A, a line break, B, so the
            ' result starts with a line break.
            Dim result As String = String.Empty
            Dim currentException As Exception = Me
            While currentException IsNot Nothing
                result = String.Format("{0}{1}{2}", result, Environment.NewLine, currentException.Message)
                currentException = currentException.InnerException
            End While
            Return result
        End Get
    End Property

End Class
End Namespace
