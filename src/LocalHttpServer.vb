Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json


Module LocalHttpServer
    ''' <summary>
    ''' Shared between StartHttpListener, which replaces it on each start or port retry, and
    ''' ProcessRequests, which takes its current value once at entry.
    ''' </summary>
    Private server As HttpListener
    Public URL As String
    ' The Settings tab's "allow commands" boxes, handed on by Startpage; a command whose box is unchecked is a plain path.
    Public AllowShutdown As Boolean = True
    Public AllowReboot As Boolean = True
    Public AllowInfo As Boolean = True

    ''' <summary>
    ''' The listener runs on a pool thread while this thread waits for a key; when Main returns, the
    ''' process ends and takes the listener with it.
    ''' </summary>
    Sub Main()
        ' Runs first so that a fresh install gets the WWW\HTML folder before the existence check
        ' below.
        EnsureDirectories()

        Dim appPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WWW", "HTML")
        If Not Directory.Exists(appPath) Then
            Console.WriteLine($"[FEHLER] Das Verzeichnis existiert nicht: {appPath}")
            ' Holds the console open so the error can be read before the program ends.
            Console.ReadKey()
            Return
        End If

        ' Server im Hintergrund starten
        Task.Run(Sub() StartHttpListener(appPath))

        ' Programm offen halten
        Console.WriteLine("Server läuft im Hintergrund. Drücke eine Taste zum Beenden...")
        Console.ReadKey()
    End Sub

    ''' <summary>
    ''' Any exception from MkDir is swallowed, so a folder that already exists or cannot be made
    ''' does not stop startup; Main checks afterwards whether the HTML folder is really there. The
    ''' parent WWW is made before WWW\HTML.
    ''' </summary>
    Public Sub EnsureDirectories()
        Try
            MkDir(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WWW"))
        Catch ex As Exception
        End Try

        Try
            MkDir(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WWW", "HTML"))
        Catch ex As Exception
        End Try
    End Sub

    Public Sub StartHttpListener(appPath As String)
        ' Stopping a running listener makes its blocked GetContext call throw, which ends the old
        ' ProcessRequests loop.
        If server IsNot Nothing AndAlso server.IsListening Then
            Console.WriteLine("Der Server läuft bereits. Beende den aktuellen Server.")
            server.Stop()
            server.Close()
        End If

        server = New HttpListener()

        ' Versuche, Ports dynamisch zuzuweisen
        Dim httpPort As Integer = 8080
        Dim serverStarted As Boolean = False

        ' Tries ports upward from 8080 until Start succeeds; each failure moves to the next port,
        ' so 8080 and 8081 busy gives 8082.
        While Not serverStarted
            Try
                Dim httpUrl As String = $"http://localhost:{httpPort}/"

                URL = httpUrl
                server.Prefixes.Add(httpUrl)

                server.Start()
                serverStarted = True

                Console.WriteLine($"Server läuft auf {httpUrl}")
                Console.WriteLine($"Serving Directory: {appPath}")
            Catch ex As Exception When TypeOf ex Is HttpListenerException OrElse TypeOf ex Is Sockets.SocketException
                Console.WriteLine($"[WARNUNG] Port {httpPort} belegt. Versuche Port {httpPort + 1}.")
                httpPort += 1
                ' The failed listener still holds the old prefix, so a fresh one is made before
                ' the next port's prefix is added.
                server = New HttpListener()
            End Try
        End While

        ' Blocks the calling thread for the listener's lifetime; StartHttpListener returns only
        ' after the request loop ends.
        ProcessRequests(appPath)
    End Sub

    Public Sub ProcessRequests(appPath As String)
        ' A restart puts a new listener into server while this loop ends: stop only the one it serves.
        Dim listener As HttpListener = server
        ' Only files under root are served; a rooted or climbing path is not found.
        Dim root As String = Path.GetFullPath(appPath) & Path.DirectorySeparatorChar
        Try
            ' Requests are handled one after another on this thread; the loop ends only when
            ' GetContext throws, such as after the listener is stopped.
            While True
                Dim context = listener.GetContext()
                Dim request = context.Request
                Dim response = context.Response

                ' A failed request, e.g. a client that leaves mid-answer, ends only itself.
                Try
                    ' The root path maps to index.html; otherwise the leading slash is dropped, so
                    ' /css/site.css becomes css/site.css relative to appPath.
                    Dim filePath As String = If(request.Url.LocalPath = "/", "index.html", request.Url.LocalPath.TrimStart("/"c))

                    ' Commands are matched before the forbidden check and the file lookup, so
                    ' while a command is enabled, a file of the same name in the folder is never
                    ' served.
                    If AllowInfo AndAlso filePath.Equals("server-info", StringComparison.OrdinalIgnoreCase) Then
                        SendServerInfo(response)
                    ElseIf AllowShutdown AndAlso filePath.Equals("server-off", StringComparison.OrdinalIgnoreCase) Then
                        SendServerOFF(response)
                    ElseIf AllowReboot AndAlso filePath.Equals("server-reboot", StringComparison.OrdinalIgnoreCase) Then
                        SendServerReboot(response)
                    ElseIf IsForbiddenPath(filePath) Then
                        SendErrorPage(response, 403, "Zugriff verweigert", $"Der Zugriff auf '{filePath}' ist nicht erlaubt.")
                    Else
                        ' GetFullPath resolves segments such as .. before the prefix test, so
                        ' css/../../x ends up outside root and is answered with 404.
                        Dim fullPath As String = Path.GetFullPath(Path.Combine(appPath, filePath))
                        ' The trailing separator on root keeps a sibling folder such as HTML2 from
                        ' passing as a match for the HTML prefix.
                        If fullPath.StartsWith(root, StringComparison.Ordinal) AndAlso File.Exists(fullPath) Then
                            Try
                                Dim content As Byte() = File.ReadAllBytes(fullPath)
                                response.ContentType = GetMimeType(fullPath)
                                ' Length and type are set before the first write, because the
                                ' headers are sent when the body starts.
                                response.ContentLength64 = content.Length
                                response.OutputStream.Write(content, 0, content.Length)
                            Catch ex As Exception
                                SendErrorPage(response, 500, "Interner Serverfehler", $"Fehler beim Laden der Datei '{filePath}': {ex.Message}")
                            End Try
                        Else
                            SendErrorPage(response, 404, "Datei nicht gefunden", $"Die angeforderte Datei '{filePath}' wurde nicht gefunden.")
                        End If
                    End If

                    ' Sends the finished answer; the handlers above have already closed their
                    ' writers, and with them the output stream.
                    response.Close()
                Catch ex As Exception
                    Console.WriteLine($"[FEHLER] {ex.Message}")
                    ' On any failure the connection is dropped instead of closed, since a
                    ' half-written answer cannot be completed.
                    response.Abort()
                End Try
            End While
        Catch ex As Exception
            Console.WriteLine($"[FEHLER] {ex.Message}")
        Finally
            ' Only the listener captured at entry is stopped, and only if it is still listening.
            If listener IsNot Nothing AndAlso listener.IsListening Then
                listener.Stop()
                listener.Close()
            End If
        End Try
    End Sub

    Public Sub SendServerInfo(response As HttpListenerResponse)
        ' Status and type must be set before writing, because the first write sends the headers.
        response.StatusCode = 200
        response.ContentType = "application/json"

        Dim serverInfo = New With {
            .ServerName = "Custom HTTP Server",
            .Version = My.Application.Info.Version.ToString(),
            .Framework = ".NET Framework 4.8.1",
            .Copyright = My.Application.Info.Copyright,
            .RunningOn = Environment.OSVersion.ToString(),
            .Features = {"Static File Serving", "Error Pages", "Dynamic Routes"},
            .Status = {"Server-Status", "HTTP:TRUE", "HTTPS:FALSE"}
        }

        Dim serverInfoJson As String = JsonConvert.SerializeObject(serverInfo, Newtonsoft.Json.Formatting.Indented)

        ' Disposing the writer flushes the JSON and closes the response stream.
        Using writer As New StreamWriter(response.OutputStream, Encoding.UTF8)
            writer.Write(serverInfoJson)
        End Using
    End Sub


    ''' <summary>
    ''' Writes the JSON answer first, then saves settings and asks the application to exit; a
    ''' failure in either is only logged.
    ''' </summary>
    Public Sub SendServerOFF(response As HttpListenerResponse)
        ' Setzt den Statuscode und den Content-Type
        response.StatusCode = 200
        response.ContentType = "application/json"

        ' Erstellt ein anonymes Objekt, das den Server-Status darstellt
        Dim serverInfo = New With {.Command = "OFF", .Server_Answer = {"Server:Shutdown"}}

        ' Serialisiert das Objekt in JSON
        Dim serverInfoJson As String = Newtonsoft.Json.JsonConvert.SerializeObject(serverInfo, Newtonsoft.Json.Formatting.Indented)

        ' Schreibt die JSON-Antwort in den OutputStream
        Using writer As New StreamWriter(response.OutputStream, System.Text.Encoding.UTF8)
            writer.Write(serverInfoJson)
        End Using

        ' Speichert die Einstellungen und beendet die Anwendung
        Try
            ' Settings are saved before exit is requested so that changes are not lost.
            My.Settings.Save()
            Application.Exit()
        Catch ex As Exception
            Console.WriteLine($"[FEHLER] Fehler beim Beenden: {ex.Message}")
        End Try
    End Sub
    ''' <summary>
    ''' Writes the answer, starts Server.exe from the program folder, then saves settings and asks
    ''' the application to exit. If starting the new process throws, nothing is saved, the current
    ''' instance keeps running and the error is logged.
    ''' </summary>
    Public Sub SendServerReboot(response As HttpListenerResponse)
        ' Setzt den Statuscode und den Content-Type
        response.StatusCode = 200
        response.ContentType = "application/json"

        ' Erstellt ein anonymes Objekt, das den Server-Status darstellt
        Dim serverInfo = New With {.Command = "REBOOT", .Server_Answer = {"Server:Reboot"}}

        ' Serialisiert das Objekt in JSON
        Dim serverInfoJson As String = Newtonsoft.Json.JsonConvert.SerializeObject(serverInfo, Newtonsoft.Json.Formatting.Indented)

        ' Schreibt die JSON-Antwort in den OutputStream
        Using writer As New StreamWriter(response.OutputStream, System.Text.Encoding.UTF8)
            writer.Write(serverInfoJson)
        End Using

        ' Startet eine neue Instanz und beendet die aktuelle Anwendung
        Try
            Process.Start(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Server.exe"))
            My.Settings.Save()
            Application.Exit()
        Catch ex As Exception
            Console.WriteLine($"[FEHLER] Fehler beim Beenden: {ex.Message}")
        End Try
    End Sub

    Public Function IsForbiddenPath(path As String) As Boolean
        Dim forbiddenPaths As New List(Of String) From {"/admin", "/config", "/cgi-bin"}
        ' Adds back the slash that ProcessRequests stripped, so admin/x becomes /admin/x; a path
        ' that already starts with a slash is used as it is.
        Dim requestPath As String = If(path IsNot Nothing AndAlso Not path.StartsWith("/", StringComparison.Ordinal), "/" & path, path)
        ' The comparison is a case-insensitive prefix test, so /Config/app.json matches /config.
        Return forbiddenPaths.Any(Function(fp) requestPath.StartsWith(fp, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' Writes a self-contained HTML error page with the given status code; it must be called before
    ''' anything else has been written to the response.
    ''' </summary>
    Public Sub SendErrorPage(response As HttpListenerResponse, statusCode As Integer, title As String, message As String)
        response.StatusCode = statusCode
        ' StreamWriter without an encoding writes UTF-8 without a byte order mark, which matches
        ' the charset declared in the page.
        Using writer As New StreamWriter(response.OutputStream)
            writer.WriteLine("<!DOCTYPE html>")
            writer.WriteLine("<html lang=""de"">")
            writer.WriteLine("<head>")
            writer.WriteLine("<meta charset=""UTF-8"">")
            writer.WriteLine("<meta name=""viewport"" content=""width=device-width, initial-scale=1.0, user-scalable=yes, minimal-ui"" />")
            writer.WriteLine("<meta http-equiv=""X-UA-Compatible"" content=""IE=edge"" />")
            writer.WriteLine($"<title>{statusCode} - {WebUtility.HtmlEncode(title)}</title>")
            writer.WriteLine("<style>")
            writer.WriteLine("body { font-family: Arial, sans-serif; background-color: #f8f8f8; color: #333; margin: 2rem; text-align: center; }")
            writer.WriteLine("h1 { color: #d9534f; }")
            writer.WriteLine("p { margin-top: 1rem; font-size: 1.2rem; }")
            writer.WriteLine("button {")
            writer.WriteLine("    background-color: #5bc0de;")
            writer.WriteLine("    color: white;")
            writer.WriteLine("    border: none;")
            writer.WriteLine("    padding: 10px 20px;")
            writer.WriteLine("    font-size: 16px;")
            writer.WriteLine("    cursor: pointer;")
            writer.WriteLine("    border-radius: 5px;")
            writer.WriteLine("    margin-top: 20px;")
            writer.WriteLine("}")
            writer.WriteLine("button:hover {")
            writer.WriteLine("    background-color: #31b0d5;")
            writer.WriteLine("}")
            writer.WriteLine("</style>")
            writer.WriteLine("</head>")
            writer.WriteLine("<body>")
            writer.WriteLine($"<h1>{statusCode} - {WebUtility.HtmlEncode(title)}</h1>")
            ' Title and message are HTML-encoded because the callers build the message from the
            ' requested path and from exception text.
            writer.WriteLine($"<p>{WebUtility.HtmlEncode(message)}</p>")
            writer.WriteLine("<button onclick=""window.location.reload();"">Seite aktualisieren</button>")
            writer.WriteLine("</body>")
            writer.WriteLine("</html>")
        End Using
    End Sub

    ''' <summary>
    ''' Maps an extension to a content type; the lookup ignores case, so .PNG gives image/png, and a
    ''' missing or unknown extension gives application/octet-stream.
    ''' </summary>
    Public Function GetMimeType(filePath As String) As String
        Dim extension As String = Path.GetExtension(filePath).ToLower()
        Select Case extension
            Case ".html", ".htm" : Return "text/html"
            Case ".php" : Return "application/x-httpd-php"
            Case ".css" : Return "text/css"
            Case ".js" : Return "application/javascript"
            Case ".png" : Return "image/png"
            Case ".jpg", ".jpeg" : Return "image/jpeg"
            Case ".gif" : Return "image/gif"
            Case ".svg" : Return "image/svg+xml"
            Case ".json" : Return "application/json"
            Case ".txt" : Return "text/plain"
            Case ".ico" : Return "image/x-icon"
            Case Else : Return "application/octet-stream"
        End Select
    End Function
End Module
