<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class YourNotes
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
        Me.txt_Note = New System.Windows.Forms.TextBox()
        Me.btn_SaveNote = New System.Windows.Forms.Button()
        Me.btn_OpenNote = New System.Windows.Forms.Button()
        Me.btn_Exit = New System.Windows.Forms.Button()
        Me.btn_About = New System.Windows.Forms.Button()
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txt_Note
        '
        Me.txt_Note.Location = New System.Drawing.Point(12, 12)
        Me.txt_Note.Multiline = True
        Me.txt_Note.Name = "txt_Note"
        Me.txt_Note.Size = New System.Drawing.Size(613, 332)
        Me.txt_Note.TabIndex = 0
        '
        'btn_SaveNote
        '
        Me.btn_SaveNote.Location = New System.Drawing.Point(785, 12)
        Me.btn_SaveNote.Name = "btn_SaveNote"
        Me.btn_SaveNote.Size = New System.Drawing.Size(87, 27)
        Me.btn_SaveNote.TabIndex = 1
        Me.btn_SaveNote.Text = "Save Note"
        Me.btn_SaveNote.UseVisualStyleBackColor = True
        '
        'btn_OpenNote
        '
        Me.btn_OpenNote.Location = New System.Drawing.Point(631, 12)
        Me.btn_OpenNote.Name = "btn_OpenNote"
        Me.btn_OpenNote.Size = New System.Drawing.Size(87, 27)
        Me.btn_OpenNote.TabIndex = 2
        Me.btn_OpenNote.Text = "Open Note"
        Me.btn_OpenNote.UseVisualStyleBackColor = True
        '
        'btn_Exit
        '
        Me.btn_Exit.Location = New System.Drawing.Point(785, 45)
        Me.btn_Exit.Name = "btn_Exit"
        Me.btn_Exit.Size = New System.Drawing.Size(87, 27)
        Me.btn_Exit.TabIndex = 3
        Me.btn_Exit.Text = "Exit"
        Me.btn_Exit.UseVisualStyleBackColor = True
        '
        'btn_About
        '
        Me.btn_About.Location = New System.Drawing.Point(733, 326)
        Me.btn_About.Name = "btn_About"
        Me.btn_About.Size = New System.Drawing.Size(50, 20)
        Me.btn_About.TabIndex = 4
        Me.btn_About.Text = "About"
        Me.btn_About.UseVisualStyleBackColor = True
        '
        'lbl_Version
        '
        Me.lbl_Version.AutoSize = True
        Me.lbl_Version.Location = New System.Drawing.Point(631, 329)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(0, 15)
        Me.lbl_Version.TabIndex = 5
        '
        'YourNotes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 351)
        Me.Controls.Add(Me.lbl_Version)
        Me.Controls.Add(Me.btn_About)
        Me.Controls.Add(Me.btn_Exit)
        Me.Controls.Add(Me.btn_OpenNote)
        Me.Controls.Add(Me.btn_SaveNote)
        Me.Controls.Add(Me.txt_Note)
        Me.Font = New System.Drawing.Font("Modern No. 20", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "YourNotes"
        Me.Text = "YourNotes"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txt_Note As TextBox
    Friend WithEvents btn_SaveNote As Button
    Friend WithEvents btn_OpenNote As Button
    Friend WithEvents btn_Exit As Button
    Friend WithEvents btn_About As Button
    Friend WithEvents lbl_Version As Label
End Class
