''' <summary>
''' Parametre pre pripojenie na databázu
''' </summary>
''' <remarks>Musia byť serializovateľné, pošlú sa do ONIXu.</remarks>
<Serializable()>
Public Class ConnectDBParams

    ''' <summary>
    ''' Relatívna cesta k databáze voči priečinku s programom
    ''' </summary>
    Public ReadOnly DatabasePath As String

    ''' <summary>
    ''' Užívateľské meno
    ''' </summary>
    Public ReadOnly UserName As String

    ''' <summary>
    ''' Heslo
    ''' </summary>
    Public ReadOnly Password As String

    ''' <summary>
    ''' Názov servera
    ''' </summary>
    Public ReadOnly Server As String

    ''' <summary>
    ''' Port
    ''' </summary>
    Public ReadOnly PortNumber As Integer


    ''' <summary>
    ''' Konštruktor
    ''' </summary>
    ''' <param name="databasePath">Relatívna cesta k databáze voči priečinku s programom</param>
    ''' <param name="userName">Užívateľské meno</param>
    ''' <param name="password">Heslo</param>
    Public Sub New(ByVal databasePath As String,
                   ByVal userName As String,
                   ByVal password As String)
        ' No validation is done; Nothing values are stored as given. This overload leaves
        ' Server as Nothing and PortNumber as 0.
        Me.DatabasePath = databasePath
        Me.UserName = userName
        Me.Password = password

    End Sub

    ''' <summary>
    ''' Konštruktor
    ''' </summary>
    ''' <param name="databasePath">Relatívna cesta k databáze voči priečinku s programom</param>
    ''' <param name="userName">Užívateľské meno</param>
    ''' <param name="password">Heslo</param>
    ''' <param name="server">Názov servera</param>
    Public Sub New(ByVal databasePath As String,
                   ByVal userName As String,
                   ByVal password As String,
                   ByVal server As String)
        Me.DatabasePath = databasePath
        Me.UserName = userName
        Me.Password = password
        Me.Server = server
        Me.PortNumber = PortNumber
    End Sub

    ''' <summary>
    ''' Konštruktor
    ''' </summary>
    ''' <param name="databasePath">Relatívna cesta k databáze voči priečinku s programom</param>
    ''' <param name="userName">Užívateľské meno</param>
    ''' <param name="password">Heslo</param>
    ''' <param name="server">Názov servera</param>
    ''' <param name="portNumber">Port</param>
    Public Sub New(ByVal databasePath As String,
                   ByVal userName As String,
                   ByVal password As String,
                   ByVal server As String,
                   ByVal portNumber As Integer)
        ' Only this overload stores a port number taken from its argument.
        Me.DatabasePath = databasePath
        Me.UserName = userName
        Me.Password = password
        Me.Server = server
        Me.PortNumber = portNumber
    End Sub

End Class
