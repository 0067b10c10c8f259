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
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim builder As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("Marker"), AssemblyBuilderAccess.Save, folder)
        Dim program As TypeBuilder = builder.DefineDynamicModule("Marker", "Marker.exe").DefineType("Program")
        Dim main As MethodBuilder = program.DefineMethod("Main", MethodAttributes.Public Or MethodAttributes.Static, GetType(Void), Type.EmptyTypes)
        Dim il As ILGenerator = main.GetILGenerator()
        il.Emit(OpCodes.Ldstr, marker)
        il.Emit(OpCodes.Ldstr, "started")
        il.Emit(OpCodes.Call, GetType(File).GetMethod("WriteAllText", {GetType(String), GetType(String)}))
        il.Emit(OpCodes.Ret)
        program.CreateType()
        builder.SetEntryPoint(main)
        builder.Save("Marker.exe")
        Return File.ReadAllBytes(Path.Combine(folder, "Marker.exe"))
    End Function

    <Fact>
    Public Sub Update_DownloadsFromUpdateLocation_ThenStartsDownloadedProgram()
        Directory.CreateDirectory(Ui.Folder) ' as an earlier run of the program left it
        Dim marker As String = Path.Combine(Ui.Folder, "started.txt")
        Dim served As Byte() = MarkerProgram(marker)
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim server As New HttpListener()
        server.Prefixes.Add("http://127.0.0.1:" & port & "/")
        server.Start()
        Task.Run(
            Sub()
                Dim context As HttpListenerContext = server.GetContext()
                context.Response.ContentLength64 = served.Length
                context.Response.OutputStream.Write(served, 0, served.Length)
                context.Response.Close()
            End Sub)
        Global.YourNotes.My.MySettings.Default("UpdateLocation") = "http://127.0.0.1:" & port & "/YourNotes.exe"
        Dim updater As Global.YourNotes.Updater = Nothing
        Try
            Ui.Run({"/update"},
                Ui.Use(Of Global.YourNotes.Updater)(Sub(form) updater = form),
                Ui.Answer("OK", message:="Download completed"))
        Finally
            server.Stop()
        End Try
        Assert.Equal(100, updater.pgr_Update.Value)
        Assert.Equal("Download completed", updater.lbl_UpdateStatus.Text)
        Assert.Equal(served, File.ReadAllBytes(Path.Combine(Ui.Folder, "YourNotes.exe")))
        Assert.True(Threading.SpinWait.SpinUntil(Function() File.Exists(marker), 10000), "The downloaded program was not started")
    End Sub
End Class
