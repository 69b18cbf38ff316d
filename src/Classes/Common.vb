''' <summary>
''' The site's shared page helpers that this page calls.
''' </summary>
Public Class Common

    ''' <summary>
    ''' Sets a new session up from the web.config appSettings of the same names: CultureInfo,
    ''' UserCultureInfo (empty means the site's culture), ScreenResolution and PassiveNode.
    ''' </summary>
    Public Shared Sub QuerySessionStatus(ByVal path As String)
        Dim session As SessionState.HttpSessionState = HttpContext.Current.Session
        If session("CultureInfo") IsNot Nothing Then Return
        session("CultureInfo") = ConfigurationManager.AppSettings("CultureInfo")
        session("UserCultureInfo") = ConfigurationManager.AppSettings("UserCultureInfo")
        session("ScreenResolution") = ConfigurationManager.AppSettings("ScreenResolution")
        session("PassiveNode") = CBool(ConfigurationManager.AppSettings("PassiveNode"))
    End Sub

    ''' <summary>
    ''' The site's styling for the page head: a style element holding the appSettings "CSSStyling".
    ''' </summary>
    Public Shared Function ReturnCSSStyling() As String
        Return "<style type=""text/css"">" & ConfigurationManager.AppSettings("CSSStyling") & "</style>"
    End Function

    ''' <summary>
    ''' An open connection to the site's database, the connection string "Discovery".
    ''' </summary>
    Friend Shared Function OpenConnection() As SqliteConnection
        Dim connection As New SqliteConnection(ConfigurationManager.ConnectionStrings("Discovery").ConnectionString)
        connection.Open()
        Return connection
    End Function

End Class
