''' <summary>The commands that end the program, run on the program itself as the README starts it.</summary>
Public Class CommandTests

    Private Shared Function StartProgram(ByRef url As String) As Process
        Dim program = Process.Start(New ProcessStartInfo("mono", "Server.exe") With {
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory, .UseShellExecute = False,
            .RedirectStandardInput = True, .RedirectStandardOutput = True})
        program.StandardInput.Close()
        url = NextUrl(program)
        Return program
    End Function

    ''' <summary>The next URL that a server writing to the program's output reports.</summary>
    Private Shared Function NextUrl(program As Process) As String
        Do
            Dim line = program.StandardOutput.ReadLineAsync()
            If Not line.Wait(20000) OrElse line.Result Is Nothing Then Throw New TimeoutException()
            If line.Result.Contains(" auf http://") Then Return line.Result.Substring(line.Result.IndexOf("http://"))
        Loop
    End Function

    <Fact>
    Public Sub ServerOffAnswersAndEndsTheProgram()
        Dim url As String = Nothing
        Using program = StartProgram(url)
            Try
                Assert.Equal("OFF", GetJson(url & "server-off")("Command").ToString())
                Assert.True(program.WaitForExit(20000))
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ServerRebootStartsANewInstanceAndEndsTheOld()
        Dim url As String = Nothing
        Using program = StartProgram(url)
            Try
                Assert.Equal("REBOOT", GetJson(url & "server-reboot")("Command").ToString())
                Assert.True(program.WaitForExit(20000))
                ' The new instance writes to the same output; ending it closes that output.
                Assert.Equal("OFF", GetJson(NextUrl(program) & "server-off")("Command").ToString())
                Assert.True(program.StandardOutput.ReadToEndAsync().Wait(20000))
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub
End Class
