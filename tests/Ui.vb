Imports System.IO
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs the program as its start does, and takes a user's steps on a timer of the program's own thread.
Public Module Ui

    Public ReadOnly Documents As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
    Public ReadOnly Folder As String = Path.Combine(Documents, "YourNotes")

    ' Empties the tests' own Documents folder (tests.runsettings), never a user's.
    Public Sub Reset()
        Assert.Equal("/tmp/YourNotes.Tests", Documents)
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
    End Sub

    ' Starts the program with these switches and returns when it ends. Each tick runs the next step, again while it returns False.
    ' A timer doesn't tick while its own Tick waits in a dialog under Mono, so each tick starts the next timer before its step.
    Public Sub Run(switches As String(), ParamArray steps As Func(Of Boolean)())
        Dim nextStep As Integer = 0
        Dim failure As Exception = Nothing
        Dim deadline As Date = Date.Now.AddSeconds(20)
        Dim timers As New List(Of Timer)
        Dim tick As EventHandler = Nothing
        Dim start As Action =
            Sub()
                Dim timer As New Timer With {.Interval = 100}
                AddHandler timer.Tick, tick
                timers.Add(timer)
                timer.Start()
            End Sub
        tick =
            Sub(sender, e)
                CType(sender, Timer).Stop()
                If failure IsNot Nothing Then Return
                start()
                Try
                    If Date.Now > deadline Then Throw New TimeoutException("The program did not end after step " & nextStep)
                    If nextStep >= steps.Length Then Return
                    Dim current As Integer = nextStep
                    nextStep += 1
                    If Not steps(current)() Then nextStep = current
                Catch ex As Exception
                    failure = ex
                    Application.Exit()
                End Try
            End Sub
        start()
        Call New Global.YourNotes.My.MyApplication().Run(switches)
        timers.ForEach(Sub(timer) timer.Dispose())
        If failure IsNot Nothing Then Throw failure
        Assert.True(nextStep = steps.Length, "The program ended before step " & nextStep)
    End Sub

    ' A step on the open form of type T; it waits while there is none.
    Public Function Use(Of T As Form)(action As Action(Of T)) As Func(Of Boolean)
        Return Function()
                   Dim form As T = Application.OpenForms.OfType(Of T)().LastOrDefault()
                   If form Is Nothing Then Return False
                   action(form)
                   Return True
               End Function
    End Function

    ' A step that answers the newest modal dialog with the button, once it has one: checks its message, types the text into its box.
    Public Function Answer(button As String, Optional message As String = Nothing, Optional text As String = Nothing) As Func(Of Boolean)
        Return Function()
                   Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
                   Dim target As Button = dialog?.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = button)
                   If target Is Nothing Then Return False
                   If message IsNot Nothing Then Assert.Contains(message, CStr(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)))
                   If text IsNot Nothing Then dialog.Controls.OfType(Of TextBox)().Single().Text = text
                   target.PerformClick()
                   Return True
               End Function
    End Function
End Module
