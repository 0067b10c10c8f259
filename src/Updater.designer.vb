<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Updater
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
        Me.pgr_Update = New System.Windows.Forms.ProgressBar()
        Me.lbl_UpdateStatus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'pgr_Update
        '
        Me.pgr_Update.Location = New System.Drawing.Point(12, 42)
        Me.pgr_Update.Name = "pgr_Update"
        Me.pgr_Update.Size = New System.Drawing.Size(280, 27)
        Me.pgr_Update.TabIndex = 0
        '
        'lbl_UpdateStatus
        '
        Me.lbl_UpdateStatus.AutoSize = True
        Me.lbl_UpdateStatus.Location = New System.Drawing.Point(12, 24)
        Me.lbl_UpdateStatus.Name = "lbl_UpdateStatus"
        Me.lbl_UpdateStatus.Size = New System.Drawing.Size(80, 15)
        Me.lbl_UpdateStatus.TabIndex = 1
        Me.lbl_UpdateStatus.Text = "Update Status"
        '
        'Updater
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(304, 81)
        Me.Controls.Add(Me.lbl_UpdateStatus)
        Me.Controls.Add(Me.pgr_Update)
        Me.Font = New System.Drawing.Font("Modern No. 20", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Updater"
        Me.Text = "Updater"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pgr_Update As ProgressBar
    Friend WithEvents lbl_UpdateStatus As Label
End Class
