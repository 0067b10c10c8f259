<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Register
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_Username = New System.Windows.Forms.Label()
        Me.lbl_SecretCode = New System.Windows.Forms.Label()
        Me.lbl_SecretCodeValidation = New System.Windows.Forms.Label()
        Me.txt_Username = New System.Windows.Forms.TextBox()
        Me.txt_SecretCode = New System.Windows.Forms.TextBox()
        Me.txt_SecretCodeValidation = New System.Windows.Forms.TextBox()
        Me.btn_Register = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbl_Username
        '
        Me.lbl_Username.AutoSize = True
        Me.lbl_Username.Location = New System.Drawing.Point(14, 10)
        Me.lbl_Username.Name = "lbl_Username"
        Me.lbl_Username.Size = New System.Drawing.Size(62, 15)
        Me.lbl_Username.TabIndex = 0
        Me.lbl_Username.Text = "Username:"
        '
        'lbl_SecretCode
        '
        Me.lbl_SecretCode.AutoSize = True
        Me.lbl_SecretCode.Location = New System.Drawing.Point(14, 40)
        Me.lbl_SecretCode.Name = "lbl_SecretCode"
        Me.lbl_SecretCode.Size = New System.Drawing.Size(69, 15)
        Me.lbl_SecretCode.TabIndex = 1
        Me.lbl_SecretCode.Text = "Secret Code:"
        '
        'lbl_SecretCodeValidation
        '
        Me.lbl_SecretCodeValidation.AutoSize = True
        Me.lbl_SecretCodeValidation.Location = New System.Drawing.Point(14, 68)
        Me.lbl_SecretCodeValidation.Name = "lbl_SecretCodeValidation"
        Me.lbl_SecretCodeValidation.Size = New System.Drawing.Size(69, 15)
        Me.lbl_SecretCodeValidation.TabIndex = 2
        Me.lbl_SecretCodeValidation.Text = "Secret Code:"
        '
        'txt_Username
        '
        Me.txt_Username.Location = New System.Drawing.Point(89, 7)
        Me.txt_Username.Name = "txt_Username"
        Me.txt_Username.Size = New System.Drawing.Size(159, 21)
        Me.txt_Username.TabIndex = 3
        '
        'txt_SecretCode
        '
        Me.txt_SecretCode.Location = New System.Drawing.Point(89, 37)
        Me.txt_SecretCode.Name = "txt_SecretCode"
        Me.txt_SecretCode.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_SecretCode.Size = New System.Drawing.Size(159, 21)
        Me.txt_SecretCode.TabIndex = 4
        '
        'txt_SecretCodeValidation
        '
        Me.txt_SecretCodeValidation.Location = New System.Drawing.Point(89, 64)
        Me.txt_SecretCodeValidation.Name = "txt_SecretCodeValidation"
        Me.txt_SecretCodeValidation.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_SecretCodeValidation.Size = New System.Drawing.Size(159, 21)
        Me.txt_SecretCodeValidation.TabIndex = 5
        '
        'btn_Register
        '
        Me.btn_Register.Location = New System.Drawing.Point(173, 91)
        Me.btn_Register.Name = "btn_Register"
        Me.btn_Register.Size = New System.Drawing.Size(75, 23)
        Me.btn_Register.TabIndex = 6
        Me.btn_Register.Text = "Create"
        Me.btn_Register.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(17, 91)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel.TabIndex = 7
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'Register
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(257, 121)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_Register)
        Me.Controls.Add(Me.txt_SecretCodeValidation)
        Me.Controls.Add(Me.txt_SecretCode)
        Me.Controls.Add(Me.txt_Username)
        Me.Controls.Add(Me.lbl_SecretCodeValidation)
        Me.Controls.Add(Me.lbl_SecretCode)
        Me.Controls.Add(Me.lbl_Username)
        Me.Font = New System.Drawing.Font("Modern No. 20", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Register"
        Me.Text = "Register"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbl_Username As Label
    Friend WithEvents lbl_SecretCode As Label
    Friend WithEvents lbl_SecretCodeValidation As Label
    Friend WithEvents txt_Username As TextBox
    Friend WithEvents txt_SecretCode As TextBox
    Friend WithEvents txt_SecretCodeValidation As TextBox
    Friend WithEvents btn_Register As Button
    Friend WithEvents btn_Cancel As Button
End Class
