Imports System.IO
Imports Xunit

Public Class NotesWindowTests

    ''' <summary>
    ''' Ui.Reset deletes Ui.Folder before each test, so this Notes folder and any note in it start
    ''' out missing every time.
    ''' </summary>
    Private ReadOnly Notes As String = Path.Combine(Ui.Folder, "Notes")

    Public Sub New()
        Ui.Reset()
    End Sub

    <Fact>
    Public Sub Start_OpensNotesWindow_CreatesNotesFolder_ShowsVersion()
        ' No switches means a plain start, so neither Register nor Updater opens, and the one step
        ' waits until the notes window is open.
        Ui.Run({}, Ui.Use(Of Global.YourNotes.YourNotes)(
            Sub(window)
                Assert.True(window.Visible)
                Assert.Equal("YourNotes1.0.0.0", window.lbl_Version.Text)
                ' The folder was deleted by Reset, so it can only exist here if starting the notes
                ' window created it.
                Assert.True(Directory.Exists(Notes))
                ' Closing the notes window ends the program, and Run returns only then; otherwise
                ' Run fails on its 20-second deadline.
                window.Close()
            End Sub))
    End Sub

    <Fact>
    Public Sub SaveNote_WritesNoteUnderPromptedName_ClearsNoteBox_KeepsNoteWhenNameIsCancelledOrNotAFileName()
        ' One step used three times: each use checks that the draft is still in the box before
        ' clicking save, so the cancelled and the refused name are both shown to leave the note
        ' untouched.
        Dim save As Func(Of Boolean) = Ui.Use(Of Global.YourNotes.YourNotes)(
            Sub(window)
                Assert.Equal("buy milk", window.txt_Note.Text)
                window.btn_SaveNote.PerformClick()
            End Sub)
        ' The name prompt is answered three ways in turn: Cancel, then "a/b", which holds a path
        ' separator and is refused with a message, then "shopping", which is saved.
        Ui.Run({},
            Ui.Use(Of Global.YourNotes.YourNotes)(Sub(window) window.txt_Note.Text = "buy milk"),
            save,
            Ui.Answer("Cancel"),
            save,
            Ui.Answer("OK", text:="a/b"),
            Ui.Answer("OK", message:="Sorry, but that name can't be used for a note."),
            save,
            Ui.Answer("OK", text:="shopping"),
            Ui.Use(Of Global.YourNotes.YourNotes)(
                Sub(window)
                    Assert.Equal("", window.txt_Note.Text)
                    window.Close()
                End Sub))
        ' Only one file exists, so neither Cancel nor "a/b" wrote anything, and the prompted name
        ' gets ".txt" added.
        Assert.Equal({Path.Combine(Notes, "shopping.txt")}, Directory.GetFiles(Notes))
        ' The saved text ends with a newline that the note box did not have.
        Assert.Equal("buy milk" & Environment.NewLine, File.ReadAllText(Path.Combine(Notes, "shopping.txt")))
    End Sub

    <Fact>
    Public Sub OpenNote_LoadsNoteByPromptedName_UnknownNameSaysSorryAndLoadsNothing()
        ' The note must be on disk before the program starts, since Reset removed the folder.
        Directory.CreateDirectory(Notes)
        File.WriteAllText(Path.Combine(Notes, "todo.txt"), "call mum")
        Ui.Run({},
            Ui.Use(Of Global.YourNotes.YourNotes)(
                Sub(window)
                    ' The draft marks whether a failed open changes the box.
                    window.txt_Note.Text = "draft"
                    window.btn_OpenNote.PerformClick()
                End Sub),
            Ui.Answer("OK", text:="nothing"),
            Ui.Answer("OK", message:="Sorry, but no Note with that name exists."),
            Ui.Use(Of Global.YourNotes.YourNotes)(
                Sub(window)
                    Assert.Equal("draft", window.txt_Note.Text)
                    window.btn_OpenNote.PerformClick()
                End Sub),
            Ui.Answer("OK", text:="todo"),
            Ui.Use(Of Global.YourNotes.YourNotes)(
                Sub(window)
                    ' The file was written without a newline, so the box holds exactly its text,
                    ' replacing the draft.
                    Assert.Equal("call mum", window.txt_Note.Text)
                    window.Close()
                End Sub))
    End Sub

    <Fact>
    Public Sub Exit_NoKeepsWindowOpen_YesEndsProgram()
        ' Exit asks Yes or No; Run checks that every step ran and the program ended, so the final
        ' Yes must end it.
        Ui.Run({},
            Ui.Use(Of Global.YourNotes.YourNotes)(Sub(window) window.btn_Exit.PerformClick()),
            Ui.Answer("No"),
            Ui.Use(Of Global.YourNotes.YourNotes)(
                Sub(window)
                    Assert.True(window.Visible)
                    window.btn_Exit.PerformClick()
                End Sub),
            Ui.Answer("Yes"))
    End Sub

    <Fact>
    Public Sub About_ShowsAboutMessage()
        Ui.Run({},
            Ui.Use(Of Global.YourNotes.YourNotes)(Sub(window) window.btn_About.PerformClick()),
            Ui.Answer("OK", message:="YourNotes is a free to use application in wich you can create and save notes on your local machine."),
            Ui.Use(Of Global.YourNotes.YourNotes)(Sub(window) window.Close()))
    End Sub
End Class
