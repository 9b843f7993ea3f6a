''' <summary>
''' Starts the page's host with the README's start script on a scratch copy of the web root
''' (src/ with its bin/ and App_Data) at a free loopback port, and stops it afterwards.
''' </summary>
Public Class HostFixture
    Implements IDisposable

    Public ReadOnly BaseUrl As String
    ''' <summary>
    ''' Tests that change App_Data/Mediware.xml edit it here and write it back, so the project's
    ''' seeded file is never touched.
    ''' </summary>
    Public ReadOnly WebRoot As String
    Private ReadOnly _host As Process

    Public Sub New()
        ' A new GUID names the folder for each fixture, so separate test classes and runs never
        ' share data files.
        WebRoot = Path.Combine(Path.GetTempPath(), "ns-host-" & Guid.NewGuid().ToString("N"))
        For Each source As String In Directory.GetFiles(TestPaths.SrcDir, "*", SearchOption.AllDirectories)
            ' Cuts the src prefix and the separator after it; for example
            ' ".../src/App_Data/Mediware.xml" gives "App_Data/Mediware.xml", which is then
            ' recreated under WebRoot.
            Dim relative As String = source.Substring(TestPaths.SrcDir.Length + 1)
            ' Build output under obj and any existing error log are not copied, so the copy's log
            ' holds only entries written by this host.
            If relative.StartsWith("obj" & Path.DirectorySeparatorChar) OrElse relative.StartsWith("App_Data" & Path.DirectorySeparatorChar & "ErrorLog") Then Continue For
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(WebRoot, relative)))
            File.Copy(source, Path.Combine(WebRoot, relative))
        Next

        ' Port 0 makes the system pick a free loopback port. The listener is stopped at once so
        ' that the host can bind that port.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        BaseUrl = "http://127.0.0.1:" & port

        ' bash runs start.sh from the folder above src with two arguments, the port and then the
        ' web root, each path quoted so that spaces survive.
        Dim start As New ProcessStartInfo("bash", """" & Path.Combine(TestPaths.SrcDir, "..", "start.sh") & """ " & port & " """ & WebRoot & """")
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        start.RedirectStandardError = True
        _host = Process.Start(start)
        ' Both redirected streams are read asynchronously, so the host never stalls writing to a
        ' full pipe.
        _host.BeginOutputReadLine()
        _host.BeginErrorReadLine()
        ' Requests the sign-in path up to 120 times, 500 ms apart (about a minute), until the host
        ' answers.
        For attempt As Integer = 1 To 120
            Try
                Call New PageSession(Me).Get("/Login.aspx")
                Exit For
            Catch ex As WebException When attempt < 120
                Threading.Thread.Sleep(500)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Sends SIGTERM through kill and waits for kill itself, then gives the host up to 20
        ' seconds to exit.
        Process.Start("kill", "-TERM " & _host.Id).WaitForExit()
        _host.WaitForExit(20000)
    End Sub
End Class

''' <summary>
''' One browser session against the host: a cookie container, and forms posted as a browser
''' posts them.
''' </summary>
Public Class PageSession
    Private ReadOnly _host As HostFixture
    ''' <summary>
    ''' One container for every request of this session, so the session cookie set at sign-in goes
    ''' with each later get and postback.
    ''' </summary>
    Private ReadOnly _cookies As New CookieContainer()
    ''' <summary>
    ''' Holds the body of the last response. PostBack, SelectedValue, InputTag and IsChecked all
    ''' read it, so they describe whichever page was fetched last.
    ''' </summary>
    Public Html As String = ""

    Public Sub New(host As HostFixture)
        _host = host
    End Sub

    ''' <summary>
    ''' A Nothing form makes a GET. Otherwise the already encoded string is posted as the body of a
    ''' form POST.
    ''' </summary>
    Private Function Send(path As String, form As String) As HttpWebResponse
        Dim request As HttpWebRequest = CType(WebRequest.Create(_host.BaseUrl & path), HttpWebRequest)
        request.CookieContainer = _cookies
        request.Timeout = 60000
        If form IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Using body As New StreamWriter(request.GetRequestStream())
                body.Write(form)
            End Using
        End If
        ' Redirects are followed, so a sign-in lands on the settings page. GetResponse throws a
        ' WebException when the host can't be reached; the start loop waits on that.
        Return CType(request.GetResponse(), HttpWebResponse)
    End Function

    Public Function [Get](path As String) As String
        Using response As HttpWebResponse = Send(path, Nothing), reader As New StreamReader(response.GetResponseStream())
            Html = reader.ReadToEnd()
        End Using
        Return Html
    End Function

    Public Function SignIn(userCode As String, outletCode As String) As String
        ' The codes are put into the query without escaping, so only plain codes such as "U001" or
        ' "OU01" fit.
        Return [Get]("/Login.aspx?HoCode=HO1&UserCode=" & userCode & "&UserName=Tester&OutletCode=" & outletCode)
    End Function

    ''' <summary>
    ''' Posts the page's form as a browser would, with the given fields changed (Nothing removes
    ''' one), and __EVENTTARGET set to the control that posts it.
    ''' </summary>
    Public Function PostBack(eventTarget As String, changes As Dictionary(Of String, String)) As String
        Dim fields As New Dictionary(Of String, String)
        ' Hidden fields such as the view state are matched in the attribute order the page
        ' renders. Each value is HTML-decoded so that it is posted as a browser would send it.
        For Each m As Match In Regex.Matches(Html, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]*"" value=""([^""]*)""")
            fields(m.Groups(1).Value) = WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        For Each m As Match In Regex.Matches(Html, "<input name=""([^""]+)"" id=""[^""]+"" type=""text""[^>]*value=""([^""]*)""")
            fields(m.Groups(1).Value) = WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        ' A box is posted as "on" only when it is checked and not disabled, as a browser omits
        ' unchecked and disabled boxes.
        For Each m As Match In Regex.Matches(Html, "<input name=""([^""]+)"" id=""[^""]+"" type=""checkbox""[^>]*>")
            If m.Value.Contains("checked=""checked""") AndAlso Not m.Value.Contains("disabled") Then fields(m.Groups(1).Value) = "on"
        Next
        ' The lazy match ends each list at its own closing tag, so one list's options are never
        ' read as another's.
        For Each m As Match In Regex.Matches(Html, "<select name=""([^""]+)""[\s\S]*?</select>")
            fields(m.Groups(1).Value) = SelectedValue(m.Groups(1).Value)
        Next
        ' Set before the changes are applied, so a caller can still override the event target.
        fields("__EVENTTARGET") = eventTarget
        For Each change In changes
            If change.Value Is Nothing Then fields.Remove(change.Key) Else fields(change.Key) = change.Value
        Next
        ' Each key and value is percent-encoded, for example "a b" becomes "a%20b", and the pairs
        ' are joined with "&".
        Dim form As String = String.Join("&", From f In fields Select pair = Uri.EscapeDataString(f.Key) & "=" & Uri.EscapeDataString(f.Value))
        ' Always posts to the settings page, whatever page Html came from.
        Using response As HttpWebResponse = Send("/NS/NSSettings.aspx", form), reader As New StreamReader(response.GetResponseStream())
            Html = reader.ReadToEnd()
        End Using
        Return Html
    End Function

    ''' <summary>The value a list shows: its selected option, else its first.</summary>
    Public Function SelectedValue(listName As String) As String
        Dim list As String = Regex.Match(Html, "<select name=""" & listName & """[\s\S]*?</select>").Value
        ' For example, a list with options 0 and 2 and 2 selected gives "2"; with none selected it
        ' gives "0".
        Dim chosen As Match = Regex.Match(list, "<option selected=""selected"" value=""([^""]*)""")
        If Not chosen.Success Then chosen = Regex.Match(list, "<option value=""([^""]*)""")
        Return chosen.Groups(1).Value
    End Function

    Public Function InputTag(id As String) As String
        ' The quote after the name makes the match exact, so "chkLab" would not match
        ' "chkLabtype". A missing control gives "", which IsChecked reads as False.
        Return Regex.Match(Html, "<input name=""" & id & """[^>]*>").Value
    End Function

    Public Function IsChecked(id As String) As Boolean
        Return InputTag(id).Contains("checked=""checked""")
    End Function
End Class
