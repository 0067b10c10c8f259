Imports System.IO
Imports System.Security.Cryptography
Imports Xunit

Public Class RegisterTests

    ''' <summary>
    ''' The account file sits beside the Notes folder, in the folder that Reset deletes.
    ''' </summary>
    Private ReadOnly UserInfo As String = Path.Combine(Ui.Folder, "userInfo.txt")

    Public Sub New()
        Ui.Reset()
    End Sub

    Private Shared Function Create(username As String, secretCode As String, secretCodeValidation As String) As Func(Of Boolean)
        ' Each call makes one step that waits for the Register form, fills in all three boxes and
        ' clicks Register.
        Return Ui.Use(Of Global.YourNotes.Register)(
            Sub(register)
                register.txt_Username.Text = username
                register.txt_SecretCode.Text = secretCode
                register.txt_SecretCodeValidation.Text = secretCodeValidation
                register.btn_Register.PerformClick()
            End Sub)
    End Function

    ' The account holds the username, then the secret code only as its salt and PBKDF2 hash.
    Private Sub AssertAccount(username As String, secretCode As String)
        Dim lines As String() = File.ReadAllLines(UserInfo)
        ' The second line is salt and hash, both Base64, split at the colon into index 0 and index
        ' 1.
        Dim saltAndHash As String() = lines(1).Split(":"c)
        Assert.Equal(2, lines.Length)
        Assert.Equal(username, lines(0))
        ' The hash is derived again from the given code and the stored salt with 100000 iterations
        ' of SHA-256, taking 32 bytes, so the check passes only if the code was stored this way
        ' and not as plain text.
        Assert.Equal(Convert.FromBase64String(saltAndHash(1)), New Rfc2898DeriveBytes(secretCode, Convert.FromBase64String(saltAndHash(0)), 100000, HashAlgorithmName.SHA256).GetBytes(32))
    End Sub

    <Fact>
    Public Sub Register_CreateWritesAccount_ThenNotesWindowOpens()
        ' With /register the Register dialog opens first, and the notes window opens once the
        ' account is created.
        Ui.Run({"/register"},
            Create("ann", "1234", "1234"),
            Ui.Use(Of Global.YourNotes.YourNotes)(Sub(window) window.Close()))
        AssertAccount("ann", "1234")
    End Sub

    <Fact>
    Public Sub Register_RefusesDifferentCodesOrEmptyUsername_CancelHides()
        ' A mismatched code and an empty username get the same refusal text.
        Dim refusal As String = "Your secret codes do not match, please retry."
        ' After each refusal Register stays open, so the next Create finds it again; Cancel hides
        ' it and the notes window follows.
        Ui.Run({"/register"},
            Create("ann", "1234", "4321"),
            Ui.Answer("OK", message:=refusal),
            Create("", "1234", "1234"),
            Ui.Answer("OK", message:=refusal),
            Ui.Use(Of Global.YourNotes.Register)(Sub(register) register.btn_Cancel.PerformClick()),
            Ui.Use(Of Global.YourNotes.YourNotes)(Sub(window) window.Close()))
        Assert.False(File.Exists(UserInfo))
    End Sub

    <Fact>
    Public Sub Register_WarnsThatExistingAccountWillBeReplaced()
        ' The folder must exist before the old account is written; the warning is the first step,
        ' before any input.
        Directory.CreateDirectory(Ui.Folder)
        File.WriteAllLines(UserInfo, {"old", "0000"})
        Ui.Run({"/register"},
            Ui.Answer("OK", message:="A local account has been found on this machine, creating a new account will delete your old account."),
            Create("new", "9999", "9999"),
            Ui.Use(Of Global.YourNotes.YourNotes)(Sub(window) window.Close()))
        ' The old two lines are replaced, not added to.
        AssertAccount("new", "9999")
    End Sub
End Class
