''' <summary>
''' Holds the first free port from 8080 on, as another program would, for as long as the tests run, then
''' shows a Startpage and waits until its own timers reach stage three.
''' </summary>
Public Class DashboardFixture
    Implements IDisposable

    ''' <summary>
    ''' Starts at 8080 and rises by one for each port already taken; only the constructor can change
    ''' it, as it is ReadOnly.
    ''' </summary>
    Public ReadOnly HeldPort As Integer = 8080
    Public Form As Startpage
    Private ReadOnly held As TcpListener

    Public Sub New()
        ' Binds ports in turn until one succeeds, with no upper limit; any SocketException counts
        ' as taken. The listener stays open until Dispose.
        Do
            Try
                held = New TcpListener(IPAddress.Loopback, HeldPort)
                held.Start()
                Exit Do
            Catch ex As SocketException
                HeldPort += 1
            End Try
        Loop
        ' IsBackground keeps the UI thread from holding the test process open. Form is set on that
        ' thread, so it is polled for rather than read at once.
        Dim ui As New Thread(Sub()
                                 Form = New Startpage()
                                 Application.Run(Form)
                             End Sub)
        ui.IsBackground = True
        ui.Start()
        WaitForStageThree()
    End Sub

    ''' <summary>
    ''' Runs the delegate on the form's thread through Invoke, since controls are read on the thread
    ''' that made them, and casts the boxed result to T.
    ''' </summary>
    Public Function Read(Of T)(value As Func(Of T)) As T
        Return CType(Form.Invoke(value), T)
    End Function

    Public Sub WaitForStageThree()
        ' The checks short-circuit in order: Read needs a created handle to Invoke on. A
        ' WebException from GetPage while the server is down counts as not yet in WaitUntil.
        WaitUntil(Function() Form IsNot Nothing AndAlso Form.IsHandleCreated AndAlso
                      Read(Function() Form.RestartButton.Enabled) AndAlso GetPage(LocalHttpServer.URL).Status = 200)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Invoke(Sub() Form.Close())
        held.Stop()
    End Sub
End Class

''' <summary>
''' The fixture makes one form and one held port for all tests here, and the assembly attribute in
''' Http.vb disables parallel runs, so tests that change the form restore it or wait for stage three
''' again.
''' </summary>
Public Class DashboardTests
    Implements IClassFixture(Of DashboardFixture)

    Private ReadOnly dashboard As DashboardFixture

    Public Sub New(dashboard As DashboardFixture)
        Me.dashboard = dashboard
    End Sub

    <Fact>
    Public Sub StartReachesStageThreeAndServes()
        Dim form = dashboard.Form
        Assert.Equal("Status: Alle Dienste sind im Betrieb.", dashboard.Read(Function() form.Label1.Text))
        Assert.Equal("URL: " & LocalHttpServer.URL, dashboard.Read(Function() form.Server_URL_Link.Text))
        Assert.True(dashboard.Read(Function() form.RestartButton.Enabled AndAlso form.RootPathButton.Enabled))
        Assert.Equal(200, GetPage(LocalHttpServer.URL).Status)
    End Sub

    <Fact>
    Public Sub BusyPortLeadsToTheNextOne()
        Assert.Equal($"http://localhost:{dashboard.HeldPort + 1}/", LocalHttpServer.URL)
        Assert.Equal(200, GetPage(LocalHttpServer.URL).Status)
    End Sub

    <Fact>
    Public Sub RootGivesIndexHtmlWithItsMimeType()
        Dim index = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WWW", "HTML", "index.html"))
        Dim page = GetPage(LocalHttpServer.URL)
        Assert.Equal("text/html", page.Type)
        Assert.Equal(index, page.Body)
    End Sub

    <Fact>
    Public Sub MissingFileGives404AndGuardedPathsGive403()
        Assert.Equal(404, GetPage(LocalHttpServer.URL & "missing.html").Status)
        For Each guarded In {"admin", "config/app.ini", "cgi-bin/run"}
            Assert.Equal(403, GetPage(LocalHttpServer.URL & guarded).Status)
        Next
    End Sub

    <Fact>
    Public Sub ClientLeavingMidFileLeavesTheServerServing()
        Dim big = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WWW", "HTML", "big.bin")
        ' New Byte(50000000) has upper bound 50000000, so the file is 50,000,001 zero bytes, large
        ' enough that the server is still writing when the client leaves.
        File.WriteAllBytes(big, New Byte(50000000) {})
        Try
            Using client As New TcpClient("localhost", New Uri(LocalHttpServer.URL).Port)
                Dim request = System.Text.Encoding.ASCII.GetBytes("GET /big.bin HTTP/1.1" & vbCrLf & "Host: localhost" & vbCrLf & vbCrLf)
                client.GetStream().Write(request, 0, request.Length)
                ' Reading up to 100 bytes waits until the server has started its response.
                client.GetStream().Read(New Byte(99) {}, 0, 100)
                ' Leave at once, before the server has written the file.
                client.LingerState = New LingerOption(True, 0)
            End Using
            Assert.Equal(200, GetPage(LocalHttpServer.URL).Status)
        Finally
            File.Delete(big)
        End Try
    End Sub

    <Fact>
    Public Sub ServerInfoGivesItsJson()
        Dim info = GetJson(LocalHttpServer.URL & "server-info")
        Assert.Equal(GetType(Startpage).Assembly.GetName().Version.ToString(), info("Version").ToString())
        Assert.Contains("Static File Serving", info("Features").ToObject(Of String()))
        Assert.Contains("HTTP:TRUE", info("Status").ToObject(Of String()))
    End Sub

    <Fact>
    Public Sub UncheckedBoxRefusesItsCommand()
        Dim box = dashboard.Form.CheckBox_Info
        dashboard.Form.Invoke(Sub() box.Checked = False)
        Try
            Assert.Equal(404, GetPage(LocalHttpServer.URL & "server-info").Status)
        Finally
            ' Restored in Finally, since the shared form serves the other tests; the GetJson call
            ' after checks the command answers again.
            dashboard.Form.Invoke(Sub() box.Checked = True)
        End Try
        GetJson(LocalHttpServer.URL & "server-info")
    End Sub

    <Fact>
    Public Sub NeustartStopsTheRunningServerAndServesAgain()
        Dim before = LocalHttpServer.URL
        dashboard.Form.Invoke(Sub() dashboard.Form.RestartButton.PerformClick())
        dashboard.WaitForStageThree()
        ' The same port again: the stopped server has let it go.
        Assert.Equal(before, LocalHttpServer.URL)
    End Sub
End Class
