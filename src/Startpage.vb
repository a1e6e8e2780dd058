''' <summary>
''' A startup window that runs three stages in a chain of timers: each Tick stops its own timer,
''' updates the label and panel colour, does its work, then starts the next timer. Stage one pings
''' localhost:8080, stage two calls LocalHttpServer.Main, and stage three shows the server URL and
''' enables the buttons. Restart replays the chain from stage one, and the checkboxes copy three
''' permission flags into LocalHttpServer. Every handler swallows its exceptions.
''' </summary>
Public Class Startpage

    Private Sub Startpage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            StageOneTimer.Start()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub StageOneTimer_Tick(sender As Object, e As EventArgs) Handles StageOneTimer.Tick
        Try
            ' Stopping first makes each stage run once per start; otherwise the tick would repeat
            ' at every interval.
            StageOneTimer.Stop()
            Label1.Text = "Starte Server-Dienste ..."
            StatusPanel.ShadowColor = Color.Orange
            Try
                ' The ping's result is not acted on, and a failed ping is caught here so the chain
                ' still moves on to stage two.
                If My.Computer.Network.Ping("localhost:8080") = "" Then
                End If
            Catch ex As Exception
            End Try
            StageTwoTimer.Start()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub StageTwoTimer_Tick(sender As Object, e As EventArgs) Handles StageTwoTimer.Tick
        Try
            StageTwoTimer.Stop()
            Label1.Text = "Starte Web-Dienste ..."
            StatusPanel.ShadowColor = Color.Green
            Try
                ' Because this inner Try swallows failures, stage three still reports all services
                ' running even if Main throws.
                LocalHttpServer.Main()
            Catch ex As Exception
            End Try
            StageThreeTimer.Start()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub StageThreeTimer_Tick(sender As Object, e As EventArgs) Handles StageThreeTimer.Tick
        Try
            StageThreeTimer.Stop()
            Label1.Text = "Status: Alle Dienste sind im Betrieb."
            Server_URL_Link.Text = "URL: " & LocalHttpServer.URL
            StatusPanel.ShadowColor = Color.DarkGreen
            RestartButton.Enabled = True
            RootPathButton.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Server_URL_Link_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Server_URL_Link.LinkClicked
        Try
            Process.Start(LocalHttpServer.URL)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RestartButton_Click(sender As Object, e As EventArgs) Handles RestartButton.Click
        Try
            ' Disabled so a second restart can't begin mid-chain; stage three enables it again.
            RestartButton.Enabled = False
            StageOneTimer.Start()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RootPathButton_Click(sender As Object, e As EventArgs) Handles RootPathButton.Click
        Try
            Process.Start(My.Application.Info.DirectoryPath & "/WWW/HTML/")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CommandBox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Shutdown.CheckedChanged, CheckBox_Reboot.CheckedChanged, CheckBox_Info.CheckedChanged
        Try
            ' The server runs on its own thread, where this window's boxes can't be read: hand their state on.
            LocalHttpServer.AllowShutdown = CheckBox_Shutdown.Checked
            LocalHttpServer.AllowReboot = CheckBox_Reboot.Checked
            LocalHttpServer.AllowInfo = CheckBox_Info.Checked
        Catch ex As Exception
        End Try
    End Sub
End Class
