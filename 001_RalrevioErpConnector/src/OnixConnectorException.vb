Imports System.Runtime.Serialization

''' <summary>
''' Exception pri chybách objektov ONIXu
''' </summary>
<Serializable()>
Public Class OnixConnectorException
    Inherits ApplicationException

    ''' <summary>
    ''' Konštruktor
    ''' </summary>
    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
    End Sub

    ''' <summary>
    ''' Konštruktor
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="context"></param>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        ' Needed to deserialize the exception after it crosses the domain boundary.
        MyBase.New(info, context)
    End Sub

End Class
