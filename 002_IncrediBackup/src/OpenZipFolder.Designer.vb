<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpenZipFolder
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
        Me.LabelSaved = New System.Windows.Forms.Label()
        Me.TextZipLocation = New System.Windows.Forms.TextBox()
        Me.ButtonOpenFolder = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelSaved
        '
        Me.LabelSaved.AutoSize = True
        Me.LabelSaved.Location = New System.Drawing.Point(12, 12)
        Me.LabelSaved.Name = "LabelSaved"
        Me.LabelSaved.TabIndex = 0
        Me.LabelSaved.Text = "The backup was saved to:"
        '
        'TextZipLocation
        '
        Me.TextZipLocation.Location = New System.Drawing.Point(12, 32)
        Me.TextZipLocation.Name = "TextZipLocation"
        Me.TextZipLocation.ReadOnly = True
        Me.TextZipLocation.Size = New System.Drawing.Size(400, 20)
        Me.TextZipLocation.TabIndex = 1
        '
        'ButtonOpenFolder
        '
        Me.ButtonOpenFolder.Location = New System.Drawing.Point(232, 64)
        Me.ButtonOpenFolder.Name = "ButtonOpenFolder"
        Me.ButtonOpenFolder.Size = New System.Drawing.Size(99, 23)
        Me.ButtonOpenFolder.TabIndex = 2
        Me.ButtonOpenFolder.Text = "Open folder"
        Me.ButtonOpenFolder.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(337, 64)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClose.TabIndex = 3
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'OpenZipFolder
        '
        Me.AcceptButton = Me.ButtonOpenFolder
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(424, 99)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonOpenFolder)
        Me.Controls.Add(Me.TextZipLocation)
        Me.Controls.Add(Me.LabelSaved)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OpenZipFolder"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "IncrediBackup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelSaved As System.Windows.Forms.Label
    Friend WithEvents TextZipLocation As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOpenFolder As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
