''' <summary>
''' Connection result for Connector connection methods.
''' </summary>
<Serializable()>
Public Class ConnectionDBResult
    ''' <summary>
    ''' Result of connection.
    ''' </summary>
    ''' <value>
    ''' Result of connection.
    ''' </value>
    ''' <returns>
    ''' Result of connection.
    ''' </returns>
    Public Property Result As eConnectResult
    ''' <summary>
    ''' Error info if connection was failed.
    ''' </summary>
    ''' <value>
    ''' Error info if connection was failed.
    ''' </value>
    ''' <returns>
    ''' Error info if connection was failed.
    ''' </returns>
    Public Property ResultErrorInfo As String
End Class
