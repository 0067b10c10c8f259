Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Reflection.Emit
Imports Xunit

Public Class UpdaterTests

    Public Sub New()
        Ui.Reset()
    End Sub

    ' A managed program that leaves the marker file when it runs: Process.Start runs such a file with mono.
    Private Shared Function MarkerProgram(marker As String) As Byte()
        ' A fresh random folder, because AssemblyBuilder saves into a directory and the file is
        ' read back from there.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim builder As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("Marker"), AssemblyBuilderAccess.Save, folder)
        Dim program As TypeBuilder = builder.DefineDynamicModule("Marker", "Marker.exe").DefineType("Program")
        Dim main As MethodBuilder = program.DefineMethod("Main", MethodAttributes.Public Or MethodAttributes.Static, GetType(Void), Type.EmptyTypes)
        Dim il As ILGenerator = main.GetILGenerator()
        ' Main pushes the marker path and "started", calls File.WriteAllText(path, contents) and
        ' returns.
        il.Emit(OpCodes.Ldstr, marker)
        il.Emit(OpCodes.Ldstr, "started")
        il.Emit(OpCodes.Call, GetType(File).GetMethod("WriteAllText", {GetType(String), GetType(String)}))
        il.Emit(OpCodes.Ret)
        ' The type must be created before Save, and the entry point makes the saved file an
        ' executable.
        program.CreateType()
        builder.SetEntryPoint(main)
        builder.Save("Marker.exe")
        Return File.ReadAllBytes(Path.Combine(folder, "Marker.exe"))
    End Function

    ' Answers the update request once from this machine with the status and body, and points UpdateLocation at it.
    Private Shared Function Serve(status As Integer, body As Byte()) As HttpListener
        ' Binding to port 0 lets the system choose a free port, which is then released for
        ' HttpListener to use.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim server As New HttpListener()
        server.Prefixes.Add("http://127.0.0.1:" & port & "/")
        server.Start()
        ' A background task answers only the first request it receives, with the given status and
        ' body.
        Task.Run(
            Sub()
                Dim response As HttpListenerResponse = server.GetContext().Response
                response.StatusCode = status
                ' With an empty body the length is 0 and nothing is written.
                response.ContentLength64 = body.Length
                response.OutputStream.Write(body, 0, body.Length)
                response.Close()
            End Sub)
        ' The program reads this setting, so the download comes from this server under the name
        ' YourNotes.exe.
        Global.YourNotes.My.MySettings.Default("UpdateLocation") = "http://127.0.0.1:" & port & "/YourNotes.exe"
        Return server
    End Function

    ' Starts the program with /update against the server, takes the steps and returns the Updater.
    Private Shared Function Update(server As HttpListener, ParamArray steps As Func(Of Boolean)()) As Global.YourNotes.Updater
        Dim updater As Global.YourNotes.Updater = Nothing
        Directory.CreateDirectory(Ui.Folder) ' as an earlier run of the program left it
        Try
            ' The first step keeps the Updater once it opens, so it can be checked after Run ends;
            ' with /update startup is cancelled after the dialog closes, so no notes window opens.
            Ui.Run({"/update"}, {Ui.Use(Of Global.YourNotes.Updater)(Sub(form) updater = form)}.Concat(steps).ToArray())
        Finally
            ' The listener is stopped even when Run throws.
            server.Stop()
        End Try
        Return updater
    End Function

    <Fact>
    Public Sub Update_DownloadsFromUpdateLocation_ThenStartsDownloadedProgram()
        Dim marker As String = Path.Combine(Ui.Folder, "started.txt")
        Dim served As Byte() = MarkerProgram(marker)
        ' A 200 response carrying the marker program; the completion message is answered with OK.
        Dim updater As Global.YourNotes.Updater = Update(Serve(200, served), Ui.Answer("OK", message:="Download completed"))
        Assert.Equal(100, updater.pgr_Update.Value)
        Assert.Equal("Download completed", updater.lbl_UpdateStatus.Text)
        ' The download is saved as YourNotes.exe in Ui.Folder, byte for byte.
        Assert.Equal(served, File.ReadAllBytes(Path.Combine(Ui.Folder, "YourNotes.exe")))
        ' The downloaded program runs in another process, so the test polls for the marker for up
        ' to 10 seconds.
        Assert.True(Threading.SpinWait.SpinUntil(Function() File.Exists(marker), 10000), "The downloaded program was not started")
    End Sub

    <Fact>
    Public Sub Update_FailedDownload_SaysSo()
        ' A 404 with an empty body; Assert.Contains only checks that the message includes
        ' "Download failed: ", and the Updater must then be closed by the test.
        Dim updater As Global.YourNotes.Updater = Update(Serve(404, {}),
            Ui.Answer("OK", message:="Download failed: "),
            Ui.Use(Of Global.YourNotes.Updater)(Sub(form) form.Close()))
        ' The label shows the status without the colon or anything after it.
        Assert.Equal("Download failed", updater.lbl_UpdateStatus.Text)
        updater.Dispose() ' closed as a dialog, it stays hidden for the next /update in this process
    End Sub
End Class
