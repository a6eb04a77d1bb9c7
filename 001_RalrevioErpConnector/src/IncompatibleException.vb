''' <summary>
''' Exception pri nekompatibilných verziách
''' </summary>
Public Class IncompatibleException
    Inherits Exception

    ''' <summary>
    ''' Verzia connectora
    ''' </summary>
    Public ReadOnly ConnectorVersion As Version

    ''' <summary>
    ''' Verzia Onixu
    ''' </summary>
    Public ReadOnly OnixVersion As Version

    ''' <summary>
    ''' Konštruktor
    ''' </summary>
    ''' <param name="connectorVersion">Verzia connectora</param>
    ''' <param name="onixVersion">Verzia Onixu</param>
    Public Sub New(ByVal connectorVersion As Version, ByVal onixVersion As Version)
        ' At the call site the first argument is this library's version and the second the
        ' provider's.
        Me.ConnectorVersion = connectorVersion
        Me.OnixVersion = onixVersion
    End Sub

End Class
