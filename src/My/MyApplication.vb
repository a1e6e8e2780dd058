Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Names Startpage as the main form the application framework opens first.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Server.Startpage
        End Sub
    End Class
End Namespace
