Imports System.IO
Imports System.Security.Cryptography

Public Class Register

    Dim UserInfoLocation As String
    Dim Path As String

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Saves only when both secret code boxes match and neither the username nor the secret code is
    ''' empty. Any other combination shows the mismatch message below and writes nothing.
    ''' </summary>
    Private Sub btn_Register_Click(sender As Object, e As EventArgs) Handles btn_Register.Click
        Dim Username As String = txt_Username.Text
        Dim SecretCode As String = txt_SecretCode.Text
        Dim SecretCodeValidation As String = txt_SecretCodeValidation.Text

        If (SecretCode = SecretCodeValidation And Username <> "" And SecretCode <> "") Then
            Dim SaveUserInfo As StreamWriter
            ' The False argument truncates the file, so registering replaces any account already
            ' stored there. That is what the warning in Register_Load refers to.
            SaveUserInfo = My.Computer.FileSystem.OpenTextFileWriter(UserInfoLocation, False)
            SaveUserInfo.WriteLine(Username)
            ' Derives a key with PBKDF2: a random 16-byte salt, 100000 iterations and SHA-256. The
            ' plain secret code is never written.
            Dim SecretCodeHash As New Rfc2898DeriveBytes(SecretCode, 16, 100000, HashAlgorithmName.SHA256)
            ' The file's second line is the Base64 salt, a colon, then the Base64 32-byte derived
            ' key. A check must reuse that salt and the same iterations, algorithm and length to
            ' get an equal key.
            SaveUserInfo.WriteLine(Convert.ToBase64String(SecretCodeHash.Salt) & ":" & Convert.ToBase64String(SecretCodeHash.GetBytes(32)))
            SaveUserInfo.Close()
            Me.Close()
        Else
            MessageBox.Show("Your secret codes do not match, please retry.")
        End If
        
    End Sub

    Private Sub Register_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These paths are set on Load, which runs before the register button can be clicked.
        UserInfoLocation = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "YourNotes\userInfo.txt")
        Path = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "YourNotes")

        If My.Computer.FileSystem.FileExists(UserInfoLocation) Then
            MessageBox.Show("A local account has been found on this machine, creating a new account will delete your old account.")
        Else
            Directory.CreateDirectory(Path)
        End If

    End Sub
End Class
