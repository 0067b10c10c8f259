Imports System.ComponentModel
Imports System.IO
Imports System.Net

Public Class Updater

    Dim InstallUpdateLocation As String

    Private Sub Updater_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The download target is the executable inside the same Documents\YourNotes folder that
        ' Register and YourNotes use.
        InstallUpdateLocation = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "YourNotes\YourNotes.exe")

        Dim InstallUpdate As WebClient

        InstallUpdate = New WebClient

        AddHandler InstallUpdate.DownloadProgressChanged, AddressOf client_ProgressChanged
        AddHandler InstallUpdate.DownloadFileCompleted, AddressOf client_DownloadCompleted

        ' The download runs in the background and reports back through the two handlers above.
        ' Those handlers update controls directly.
        InstallUpdate.DownloadFileAsync(New Uri(My.Settings.UpdateLocation), InstallUpdateLocation)

        lbl_UpdateStatus.Text = "Download in Progress"
    End Sub

    Private Sub client_ProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs)
        Dim bytesin As Double = e.BytesReceived
        Dim totalbytes As Double = e.TotalBytesToReceive
        ' When the total size is zero or unknown, this division gives a meaningless value; the
        ' check below skips it. For example, 512 of 2048 bytes gives 25.
        Dim percentage As Double = bytesin / totalbytes * 100

        If totalbytes > 0 Then
            pgr_Update.Value = CInt(Math.Truncate(percentage))
        End If
    End Sub

    Private Sub client_DownloadCompleted(sender As Object, e As AsyncCompletedEventArgs)
        If e.Error IsNot Nothing Then
            MessageBox.Show("Download failed: " & e.Error.Message)
            lbl_UpdateStatus.Text = "Download failed"
            Exit Sub
        End If
        MessageBox.Show("Download completed")
        lbl_UpdateStatus.Text = "Download completed"
        ' Runs only after a successful download: it starts the new executable and then ends this
        ' application.
        Process.Start(InstallUpdateLocation)
        Application.Exit()
    End Sub
End Class
