<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class main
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BuyNowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListIdentities = New System.Windows.Forms.ListBox
        Me.ButtonBackup = New System.Windows.Forms.Button
        Me.ButtonRestore = New System.Windows.Forms.Button
        Me.ButtonExportEML = New System.Windows.Forms.Button
        Me.ButtonBookExtract = New System.Windows.Forms.Button
        Me.AdressBookPan1 = New IncrediBackup.AdressBookPan
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegisterToolStripMenuItem, Me.BuyNowToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Text = "&Register..."
        '
        'BuyNowToolStripMenuItem
        '
        Me.BuyNowToolStripMenuItem.Name = "BuyNowToolStripMenuItem"
        Me.BuyNowToolStripMenuItem.Text = "&Buy Now"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Identities:"
        '
        'ListIdentities
        '
        Me.ListIdentities.Location = New System.Drawing.Point(12, 52)
        Me.ListIdentities.Name = "ListIdentities"
        Me.ListIdentities.Size = New System.Drawing.Size(200, 225)
        Me.ListIdentities.TabIndex = 1
        '
        'ButtonBackup
        '
        Me.ButtonBackup.Location = New System.Drawing.Point(12, 290)
        Me.ButtonBackup.Name = "ButtonBackup"
        Me.ButtonBackup.Size = New System.Drawing.Size(200, 28)
        Me.ButtonBackup.TabIndex = 2
        Me.ButtonBackup.Text = "Backup an Account"
        '
        'ButtonRestore
        '
        Me.ButtonRestore.Location = New System.Drawing.Point(12, 322)
        Me.ButtonRestore.Name = "ButtonRestore"
        Me.ButtonRestore.Size = New System.Drawing.Size(200, 28)
        Me.ButtonRestore.TabIndex = 3
        Me.ButtonRestore.Text = "Restore an Account"
        '
        'ButtonExportEML
        '
        Me.ButtonExportEML.Location = New System.Drawing.Point(12, 354)
        Me.ButtonExportEML.Name = "ButtonExportEML"
        Me.ButtonExportEML.Size = New System.Drawing.Size(200, 28)
        Me.ButtonExportEML.TabIndex = 4
        Me.ButtonExportEML.Text = "Export Emails to .eml"
        '
        'ButtonBookExtract
        '
        Me.ButtonBookExtract.Location = New System.Drawing.Point(12, 386)
        Me.ButtonBookExtract.Name = "ButtonBookExtract"
        Me.ButtonBookExtract.Size = New System.Drawing.Size(200, 28)
        Me.ButtonBookExtract.TabIndex = 5
        Me.ButtonBookExtract.Text = "Extract an Address Book"
        '
        'AdressBookPan1
        '
        Me.AdressBookPan1.Location = New System.Drawing.Point(224, 30)
        Me.AdressBookPan1.Name = "AdressBookPan1"
        Me.AdressBookPan1.Size = New System.Drawing.Size(404, 390)
        Me.AdressBookPan1.TabIndex = 6
        '
        'main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 426)
        Me.Controls.Add(Me.AdressBookPan1)
        Me.Controls.Add(Me.ButtonBookExtract)
        Me.Controls.Add(Me.ButtonExportEML)
        Me.Controls.Add(Me.ButtonRestore)
        Me.Controls.Add(Me.ButtonBackup)
        Me.Controls.Add(Me.ListIdentities)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IncrediBackup"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuyNowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListIdentities As System.Windows.Forms.ListBox
    Friend WithEvents ButtonBackup As System.Windows.Forms.Button
    Friend WithEvents ButtonRestore As System.Windows.Forms.Button
    Friend WithEvents ButtonExportEML As System.Windows.Forms.Button
    Friend WithEvents ButtonBookExtract As System.Windows.Forms.Button
    Friend WithEvents AdressBookPan1 As IncrediBackup.AdressBookPan
End Class
