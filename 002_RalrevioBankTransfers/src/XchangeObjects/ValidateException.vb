Namespace XchangeObjects
'''<summary>
''' Validačná chyba, ktorá sa vyvolá v prípade validácie platobnej šablóny
''' </summary>
Public Class ValidateException
    Inherits Exception

    ''' <summary>
    ''' Vytvorí novú inštanciu triedy <see cref="ValidateException"/>.
    ''' </summary>
    ''' <param name="message">
    ''' Chybová správa, ktorá popisuje validačnú chybu.
    ''' </param>
    Public Sub New(ByVal message As String)
        ' Only the message is kept; no inner exception or other data travels with a validation
        ' failure.
        MyBase.New(message)
    End Sub

End Class
End Namespace
