''' <summary>
'''     Parameters needed to connect to a database (web API adaptation including server name and port).
''' </summary>
<Serializable()>
Public Class ConnectDBParamsWebApi
    Inherits ConnectDBParams

    '''<summary>
    '''     Create new instance of parameters needed to connect to a database.
    '''</summary>
    '''<param name="databasePath">Application server name or full path to DB</param>
    '''<param name="userName">user name</param>
    '''<param name="password">password</param>
    Public Sub New(ByVal databasePath As String, ByVal userName As String, ByVal password As String)
        ' Adds nothing of its own: server and port are left to whatever defaults the
        ' three-argument ConnectDBParams constructor applies.
        MyBase.New(databasePath, userName, password)
    End Sub

    '''<summary>
    '''     Create new instance of parameters needed to connect to a database.
    '''</summary>
    '''<param name="databasePath">Application server name or full path to DB</param>
    '''<param name="userName">user name</param>
    '''<param name="password">password</param>
    '''<param name="server">server name</param>
    Public Sub New(ByVal databasePath As String, ByVal userName As String, ByVal password As String,
                   ByVal server As String)
        ' Forwards unchanged to the matching base constructor; the port is left at the base
        ' default.
        MyBase.New(databasePath, userName, password, server)
    End Sub

    '''<summary>
    '''     Create new instance of parameters needed to connect to a database.
    '''</summary>
    '''<param name="databasePath">Application server name or full path to DB</param>
    '''<param name="userName">User name</param>
    '''<param name="password">Password</param>
    '''<param name="server">Server name</param>
    '''<param name="portNumber">Port number</param>
    Public Sub New(ByVal databasePath As String, ByVal userName As String, ByVal password As String,
                   ByVal server As String, ByVal portNumber As Integer)
        ' Forwards all five values unchanged; no range check on portNumber is done here.
        MyBase.New(databasePath, userName, password, server, portNumber)
    End Sub
End Class
