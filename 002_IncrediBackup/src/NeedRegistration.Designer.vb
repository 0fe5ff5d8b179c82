<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NeedRegistration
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NeedRegistration))
        Me.REGISTER_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ButtonBuy = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'REGISTER_Button
        '
        Me.REGISTER_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.REGISTER_Button.AutoSize = True
        Me.REGISTER_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.REGISTER_Button.Location = New System.Drawing.Point(183, 3)
        Me.REGISTER_Button.Name = "REGISTER_Button"
        Me.REGISTER_Button.Size = New System.Drawing.Size(126, 30)
        Me.REGISTER_Button.TabIndex = 27
        Me.REGISTER_Button.Text = "Start IncrediBackup!"
        Me.REGISTER_Button.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(149, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(268, 33)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Welcome to IncrediBackup!"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(149, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(289, 41)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Use IncrediBackup and you'll have your Emails and Data backed up and protected!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(149, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(289, 53)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "IncrediBackup allows you to backup your TaldeNia Emails, Folders, Contacts and" & _
            " Content in just a few seconds." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.IncrediBackup.My.Resources.Resources.incredibackup_128x128
        Me.PictureBox1.Location = New System.Drawing.Point(12, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(118, 106)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        '
        'ButtonBuy
        '
        Me.ButtonBuy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonBuy.AutoSize = True
        Me.ButtonBuy.Image = CType(resources.GetObject("ButtonBuy.Image"), System.Drawing.Image)
        Me.ButtonBuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonBuy.Location = New System.Drawing.Point(322, 3)
        Me.ButtonBuy.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.ButtonBuy.Name = "ButtonBuy"
        Me.ButtonBuy.Size = New System.Drawing.Size(109, 30)
        Me.ButtonBuy.TabIndex = 3
        Me.ButtonBuy.Text = "Get a License..."
        Me.ButtonBuy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonBuy.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonBuy)
        Me.FlowLayoutPanel1.Controls.Add(Me.REGISTER_Button)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(12, 155)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(434, 39)
        Me.FlowLayoutPanel1.TabIndex = 31
        '
        'NeedRegistration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(458, 206)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NeedRegistration"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welcome to IncrediBackup"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonBuy As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents REGISTER_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
End Class
