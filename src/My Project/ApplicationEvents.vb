Namespace My

    ' Startup: opens Register before the notes window for /register, and only Updater for /update.
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            If e.CommandLine.Contains("/register") Then Register.ShowDialog()
            If e.CommandLine.Contains("/update") Then
                Updater.ShowDialog()
                e.Cancel = True
            End If
        End Sub
    End Class
End Namespace
