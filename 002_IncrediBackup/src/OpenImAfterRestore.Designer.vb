<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpenImAfterRestore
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OpenImAfterRestore))
        Me.ButtonRetoreSuccessful = New System.Windows.Forms.Button()
        Me.LabelOpenIM = New System.Windows.Forms.Label()
        Me.LabelTextOpenIM = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ButtonRetoreSuccessful
        '
        Me.ButtonRetoreSuccessful.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRetoreSuccessful.Location = New System.Drawing.Point(310, 50)
        Me.ButtonRetoreSuccessful.Name = "ButtonRetoreSuccessful"
        Me.ButtonRetoreSuccessful.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRetoreSuccessful.TabIndex = 0
        Me.ButtonRetoreSuccessful.Text = "OK"
        Me.ButtonRetoreSuccessful.UseVisualStyleBackColor = True
        '
        'LabelOpenIM
        '
        Me.LabelOpenIM.AutoSize = True
        Me.LabelOpenIM.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.LabelOpenIM.ForeColor = System.Drawing.Color.Blue
        Me.LabelOpenIM.Location = New System.Drawing.Point(12, 20)
        Me.LabelOpenIM.Name = "LabelOpenIM"
        Me.LabelOpenIM.Size = New System.Drawing.Size(59, 15)
        Me.LabelOpenIM.TabIndex = 1
        Me.LabelOpenIM.Text = "Click here"
        '
        'LabelTextOpenIM
        '
        Me.LabelTextOpenIM.AutoSize = True
        Me.LabelTextOpenIM.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LabelTextOpenIM.Location = New System.Drawing.Point(68, 20)
        Me.LabelTextOpenIM.Name = "LabelTextOpenIM"
        Me.LabelTextOpenIM.Size = New System.Drawing.Size(309, 15)
        Me.LabelTextOpenIM.TabIndex = 2
        Me.LabelTextOpenIM.Text = "to open TaldeNia and access the restored account files."
        '
        'OpenImAfterRestore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(407, 85)
        Me.Controls.Add(Me.LabelTextOpenIM)
        Me.Controls.Add(Me.LabelOpenIM)
        Me.Controls.Add(Me.ButtonRetoreSuccessful)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OpenImAfterRestore"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "IncrediBackup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonRetoreSuccessful As System.Windows.Forms.Button
    Friend WithEvents LabelOpenIM As System.Windows.Forms.Label
    Friend WithEvents LabelTextOpenIM As System.Windows.Forms.Label
End Class
