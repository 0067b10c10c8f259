Imports System.IO

Public Class YourNotes
    'Inits
    Dim Path As String
    Dim LocalNotesLocation As String
    ''' <summary>
    ''' Shared writer, opened and closed within each save.
    ''' </summary>
    Dim SaveNote As StreamWriter

    Private Sub btn_SaveNote_Click(sender As Object, e As EventArgs) Handles btn_SaveNote.Click

        Dim txtNoteText As String = txt_Note.Text
        ' An empty answer, which is also what InputBox returns on Cancel, leaves without saving.
        Dim NoteName As String = InputBox("Give a name to your note: ")
        If NoteName = "" Then
            Exit Sub
        ElseIf NoteName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) >= 0 Then
            MessageBox.Show("Sorry, but that name can't be used for a note.")
            Exit Sub
        End If
        ' For example, the name "Shopping" becomes Documents\YourNotes\Notes\Shopping.txt.
        LocalNotesLocation = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "YourNotes\Notes\" & NoteName & ".txt")

        ' The False argument overwrites any existing note with the same name rather than appending
        ' to it.
        SaveNote = My.Computer.FileSystem.OpenTextFileWriter(LocalNotesLocation, False)
        SaveNote.WriteLine(txtNoteText)
        SaveNote.Close()

        ' The editor is cleared only after the file has been written and closed.
        txt_Note.Clear()
    End Sub

    Private Sub YourNotes_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        lbl_Version.Text = "YourNotes" & Application.ProductVersion
        Path = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "YourNotes\Notes")

        If My.Computer.FileSystem.DirectoryExists(Path) Then
            'doesnt need to do anything
        Else
            ' Creates the Notes folder, and any missing parent folders, before any save or open
            ' needs it.
            Directory.CreateDirectory(Path)
        End If
        ' Holds only the folder path; each save or open replaces it with a full file path before
        ' use.
        LocalNotesLocation = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "YourNotes\Notes\")
    End Sub

    Private Sub btn_OpenNote_Click(sender As Object, e As EventArgs) Handles btn_OpenNote.Click
        Dim NoteName As String = InputBox("Wich note would you like to open?")
        ' The name is used exactly as typed. An empty answer looks for a file named ".txt" and
        ' ends up in the not-found message.
        LocalNotesLocation = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "YourNotes\Notes\") & NoteName & ".txt"

        If My.Computer.FileSystem.FileExists(LocalNotesLocation) Then
            Dim ReadNote As StreamReader
            ReadNote = My.Computer.FileSystem.OpenTextFileReader(LocalNotesLocation)
            txt_Note.Text = ReadNote.ReadToEnd()
            ReadNote.Close()
        Else
            MessageBox.Show("Sorry, but no Note with that name exists.")
        End If
        
    End Sub

    Private Sub btn_Exit_Click(sender As Object, e As EventArgs) Handles btn_Exit.Click
        ' The DialogResult returned by the dialog is held as an Integer and compared against
        ' DialogResult.Yes.
        Dim Response As Integer = MessageBox.Show("Make sure you have saved your note, would you like to exit?", "caption", MessageBoxButtons.YesNo)
        If Response = DialogResult.Yes Then
            ' Ends the application without saving; choosing No leaves the editor open with its
            ' text intact.
            Application.Exit()
        Else
        End If
    End Sub

    Private Sub btn_About_Click(sender As Object, e As EventArgs) Handles btn_About.Click
        MessageBox.Show("YourNotes is a free to use application in wich you can create and save notes on your local machine. YourNotes is still in development and may experience bugs or errors.")
    End Sub

End Class
