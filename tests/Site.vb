''' <summary>
''' The site as the README starts it, on free loopback ports, with the database that it serves.
''' </summary>
Public Class Site
    Implements IDisposable

    Public Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", ".."))
    Private ReadOnly _server As Process
    Public ReadOnly PageUrl As String

    Public Sub New()
        _server = Process.Start(New ProcessStartInfo("bash", $"start.sh {FreePort()} {FreePort()}") With {
            .WorkingDirectory = Root, .UseShellExecute = False, .RedirectStandardOutput = True})
        Dim url As String = _server.StandardOutput.ReadLine()
        PageUrl = url.Substring(0, url.IndexOf("?"c))
        Using client As New HttpClient()
            For attempt = 1 To 120
                Try
                    If client.GetAsync(url).Result.StatusCode = HttpStatusCode.OK Then Return
                Catch ex As AggregateException
                End Try
                Threading.Thread.Sleep(500)
            Next
        End Using
        Throw New TimeoutException("The site did not answer at " & url)
    End Sub

    Private Shared Function FreePort() As Integer
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function

    ''' <summary>Runs SQL with its parameters, given as name and value pairs, against the site's database.</summary>
    Public Shared Function Execute(sql As String, ParamArray parameters As Object()) As Object
        Using connection As New SqliteConnection("Data Source=" & Path.Combine(Root, "src", "App_Data", "discovery.db")),
              command As New SqliteCommand(sql, connection)
            connection.Open()
            For i = 0 To parameters.Length - 1 Step 2
                command.Parameters.AddWithValue(CStr(parameters(i)), parameters(i + 1))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Replaces the job's history by rows 1 to count, row i executed i days after the first of
    ''' October, named Host(i), with user "Admin" on every fifth row and "user" on the others, and
    ''' only row 1 in simulation mode.
    ''' </summary>
    Public Shared Sub MakeHistory(jobID As Integer, count As Integer)
        Execute("DELETE FROM DiscoveryJobHistory WHERE DiscoveryJobID = @Job", "@Job", jobID)
        For i = 1 To count
            Execute("INSERT INTO DiscoveryJobHistory (DiscoveryJobID, ExecutedAt, HostName, UserName, Results, SimulationMode) VALUES (@Job, @At, @Host, @User, 'ok', @Simulation)",
                    "@Job", jobID, "@At", HistoryDate(i).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture), "@Host", Host(i), "@User", If(i Mod 5 = 0, "Admin", "user"), "@Simulation", i = 1)
        Next
    End Sub

    ''' <summary>Host names that are not in the order of the rows' dates, so that sorting by name shows.</summary>
    Public Shared Function Host(i As Integer) As String
        Return $"host{i * 7 Mod 26:00}"
    End Function

    Public Shared Function HistoryDate(i As Integer) As DateTime
        Return New DateTime(2026, 10, 1, 14, 5, 9).AddDays(i)
    End Function

    Public Shared Sub ClearGridSettings()
        Execute("DELETE FROM GridSettings")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", "-TERM " & _server.Id).WaitForExit()
        _server.WaitForExit()
    End Sub

End Class

''' <summary>
''' One browser session on the page: its cookie, and the form of the page it shows last.
''' </summary>
Public Class Browser

    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False})
    Private _url As String
    Public Html As String
    Public Response As HttpResponseMessage

    Public Function Open(url As String) As Browser
        _url = url
        Return Answer(_client.GetAsync(url).Result)
    End Function

    ''' <summary>Posts the page's form back as __doPostBack(target, argument) does, with fields changed or added.</summary>
    Public Function PostBack(target As String, Optional argument As String = "", Optional fields As Dictionary(Of String, String) = Nothing) As Browser
        Dim form As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input type=""(?:hidden|text)"" name=""([^""]+)""[^>]*? value=""([^""]*)""")
            form(input.Groups(1).Value) = WebUtility.HtmlDecode(input.Groups(2).Value)
        Next
        form("__EVENTTARGET") = target
        form("__EVENTARGUMENT") = argument
        If fields IsNot Nothing Then
            For Each field In fields
                form(field.Key) = field.Value
            Next
        End If
        Return Answer(_client.PostAsync(_url, New FormUrlEncodedContent(form)).Result)
    End Function

    Private Function Answer(message As HttpResponseMessage) As Browser
        Response = message
        Html = message.Content.ReadAsStringAsync().Result
        If message.StatusCode = HttpStatusCode.InternalServerError Then Throw New HttpRequestException(Html)
        Return Me
    End Function

    ''' <summary>The host names in the grid's rows, in order.</summary>
    Public ReadOnly Property Hosts As List(Of String)
        Get
            Return Regex.Matches(Html, "<td>(host\d+)</td>").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToList()
        End Get
    End Property

    Public ReadOnly Property Headers As List(Of String)
        Get
            Return Regex.Matches(Html, "<th>(?:<a [^>]*>)?([^<]*)").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToList()
        End Get
    End Property

End Class
