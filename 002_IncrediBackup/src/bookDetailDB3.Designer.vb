<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bookDetailDB3
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.LabelFirstName = New System.Windows.Forms.Label()
        Me.TextFirstName = New System.Windows.Forms.TextBox()
        Me.LabelLastName = New System.Windows.Forms.Label()
        Me.TextLastName = New System.Windows.Forms.TextBox()
        Me.LabelDisplayName = New System.Windows.Forms.Label()
        Me.TextDisplayName = New System.Windows.Forms.TextBox()
        Me.LabelEmail = New System.Windows.Forms.Label()
        Me.TextEmail = New System.Windows.Forms.TextBox()
        Me.LabelNotes = New System.Windows.Forms.Label()
        Me.TextNotes = New System.Windows.Forms.TextBox()
        Me.LabelPhone = New System.Windows.Forms.Label()
        Me.TextPhone = New System.Windows.Forms.TextBox()
        Me.LabelAddress = New System.Windows.Forms.Label()
        Me.TextAddress = New System.Windows.Forms.TextBox()
        Me.LabelMobile = New System.Windows.Forms.Label()
        Me.TextMobile = New System.Windows.Forms.TextBox()
        Me.LabelWebSite = New System.Windows.Forms.Label()
        Me.TextWebSite = New System.Windows.Forms.TextBox()
        Me.LabelPhone2 = New System.Windows.Forms.Label()
        Me.TextPhone2 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'LabelFirstName
        '
        Me.LabelFirstName.AutoSize = True
        Me.LabelFirstName.Location = New System.Drawing.Point(3, 9)
        Me.LabelFirstName.Name = "LabelFirstName"
        Me.LabelFirstName.TabIndex = 0
        Me.LabelFirstName.Text = "First name"
        '
        'TextFirstName
        '
        Me.TextFirstName.Location = New System.Drawing.Point(150, 6)
        Me.TextFirstName.Name = "TextFirstName"
        Me.TextFirstName.ReadOnly = True
        Me.TextFirstName.Size = New System.Drawing.Size(220, 20)
        Me.TextFirstName.TabIndex = 1
        '
        'LabelLastName
        '
        Me.LabelLastName.AutoSize = True
        Me.LabelLastName.Location = New System.Drawing.Point(3, 35)
        Me.LabelLastName.Name = "LabelLastName"
        Me.LabelLastName.TabIndex = 2
        Me.LabelLastName.Text = "Last name"
        '
        'TextLastName
        '
        Me.TextLastName.Location = New System.Drawing.Point(150, 32)
        Me.TextLastName.Name = "TextLastName"
        Me.TextLastName.ReadOnly = True
        Me.TextLastName.Size = New System.Drawing.Size(220, 20)
        Me.TextLastName.TabIndex = 3
        '
        'LabelDisplayName
        '
        Me.LabelDisplayName.AutoSize = True
        Me.LabelDisplayName.Location = New System.Drawing.Point(3, 61)
        Me.LabelDisplayName.Name = "LabelDisplayName"
        Me.LabelDisplayName.TabIndex = 4
        Me.LabelDisplayName.Text = "Display name"
        '
        'TextDisplayName
        '
        Me.TextDisplayName.Location = New System.Drawing.Point(150, 58)
        Me.TextDisplayName.Name = "TextDisplayName"
        Me.TextDisplayName.ReadOnly = True
        Me.TextDisplayName.Size = New System.Drawing.Size(220, 20)
        Me.TextDisplayName.TabIndex = 5
        '
        'LabelEmail
        '
        Me.LabelEmail.AutoSize = True
        Me.LabelEmail.Location = New System.Drawing.Point(3, 87)
        Me.LabelEmail.Name = "LabelEmail"
        Me.LabelEmail.TabIndex = 6
        Me.LabelEmail.Text = "E-Mail"
        '
        'TextEmail
        '
        Me.TextEmail.Location = New System.Drawing.Point(150, 84)
        Me.TextEmail.Name = "TextEmail"
        Me.TextEmail.ReadOnly = True
        Me.TextEmail.Size = New System.Drawing.Size(220, 20)
        Me.TextEmail.TabIndex = 7
        '
        'LabelNotes
        '
        Me.LabelNotes.AutoSize = True
        Me.LabelNotes.Location = New System.Drawing.Point(3, 113)
        Me.LabelNotes.Name = "LabelNotes"
        Me.LabelNotes.TabIndex = 8
        Me.LabelNotes.Text = "Notes"
        '
        'TextNotes
        '
        Me.TextNotes.Location = New System.Drawing.Point(150, 110)
        Me.TextNotes.Name = "TextNotes"
        Me.TextNotes.ReadOnly = True
        Me.TextNotes.Size = New System.Drawing.Size(220, 20)
        Me.TextNotes.TabIndex = 9
        '
        'LabelPhone
        '
        Me.LabelPhone.AutoSize = True
        Me.LabelPhone.Location = New System.Drawing.Point(3, 139)
        Me.LabelPhone.Name = "LabelPhone"
        Me.LabelPhone.TabIndex = 10
        Me.LabelPhone.Text = "Phone"
        '
        'TextPhone
        '
        Me.TextPhone.Location = New System.Drawing.Point(150, 136)
        Me.TextPhone.Name = "TextPhone"
        Me.TextPhone.ReadOnly = True
        Me.TextPhone.Size = New System.Drawing.Size(220, 20)
        Me.TextPhone.TabIndex = 11
        '
        'LabelAddress
        '
        Me.LabelAddress.AutoSize = True
        Me.LabelAddress.Location = New System.Drawing.Point(3, 165)
        Me.LabelAddress.Name = "LabelAddress"
        Me.LabelAddress.TabIndex = 12
        Me.LabelAddress.Text = "Address"
        '
        'TextAddress
        '
        Me.TextAddress.Location = New System.Drawing.Point(150, 162)
        Me.TextAddress.Name = "TextAddress"
        Me.TextAddress.ReadOnly = True
        Me.TextAddress.Size = New System.Drawing.Size(220, 20)
        Me.TextAddress.TabIndex = 13
        '
        'LabelMobile
        '
        Me.LabelMobile.AutoSize = True
        Me.LabelMobile.Location = New System.Drawing.Point(3, 191)
        Me.LabelMobile.Name = "LabelMobile"
        Me.LabelMobile.TabIndex = 14
        Me.LabelMobile.Text = "Mobile phone"
        '
        'TextMobile
        '
        Me.TextMobile.Location = New System.Drawing.Point(150, 188)
        Me.TextMobile.Name = "TextMobile"
        Me.TextMobile.ReadOnly = True
        Me.TextMobile.Size = New System.Drawing.Size(220, 20)
        Me.TextMobile.TabIndex = 15
        '
        'LabelWebSite
        '
        Me.LabelWebSite.AutoSize = True
        Me.LabelWebSite.Location = New System.Drawing.Point(3, 217)
        Me.LabelWebSite.Name = "LabelWebSite"
        Me.LabelWebSite.TabIndex = 16
        Me.LabelWebSite.Text = "Web site"
        '
        'TextWebSite
        '
        Me.TextWebSite.Location = New System.Drawing.Point(150, 214)
        Me.TextWebSite.Name = "TextWebSite"
        Me.TextWebSite.ReadOnly = True
        Me.TextWebSite.Size = New System.Drawing.Size(220, 20)
        Me.TextWebSite.TabIndex = 17
        '
        'LabelPhone2
        '
        Me.LabelPhone2.AutoSize = True
        Me.LabelPhone2.Location = New System.Drawing.Point(3, 243)
        Me.LabelPhone2.Name = "LabelPhone2"
        Me.LabelPhone2.TabIndex = 18
        Me.LabelPhone2.Text = "Business phone"
        '
        'TextPhone2
        '
        Me.TextPhone2.Location = New System.Drawing.Point(150, 240)
        Me.TextPhone2.Name = "TextPhone2"
        Me.TextPhone2.ReadOnly = True
        Me.TextPhone2.Size = New System.Drawing.Size(220, 20)
        Me.TextPhone2.TabIndex = 19
        '
        'bookDetailDB3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TextPhone2)
        Me.Controls.Add(Me.LabelPhone2)
        Me.Controls.Add(Me.TextWebSite)
        Me.Controls.Add(Me.LabelWebSite)
        Me.Controls.Add(Me.TextMobile)
        Me.Controls.Add(Me.LabelMobile)
        Me.Controls.Add(Me.TextAddress)
        Me.Controls.Add(Me.LabelAddress)
        Me.Controls.Add(Me.TextPhone)
        Me.Controls.Add(Me.LabelPhone)
        Me.Controls.Add(Me.TextNotes)
        Me.Controls.Add(Me.LabelNotes)
        Me.Controls.Add(Me.TextEmail)
        Me.Controls.Add(Me.LabelEmail)
        Me.Controls.Add(Me.TextDisplayName)
        Me.Controls.Add(Me.LabelDisplayName)
        Me.Controls.Add(Me.TextLastName)
        Me.Controls.Add(Me.LabelLastName)
        Me.Controls.Add(Me.TextFirstName)
        Me.Controls.Add(Me.LabelFirstName)
        Me.Name = "bookDetailDB3"
        Me.Size = New System.Drawing.Size(394, 187)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelFirstName As System.Windows.Forms.Label
    Friend WithEvents TextFirstName As System.Windows.Forms.TextBox
    Friend WithEvents LabelLastName As System.Windows.Forms.Label
    Friend WithEvents TextLastName As System.Windows.Forms.TextBox
    Friend WithEvents LabelDisplayName As System.Windows.Forms.Label
    Friend WithEvents TextDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents LabelEmail As System.Windows.Forms.Label
    Friend WithEvents TextEmail As System.Windows.Forms.TextBox
    Friend WithEvents LabelNotes As System.Windows.Forms.Label
    Friend WithEvents TextNotes As System.Windows.Forms.TextBox
    Friend WithEvents LabelPhone As System.Windows.Forms.Label
    Friend WithEvents TextPhone As System.Windows.Forms.TextBox
    Friend WithEvents LabelAddress As System.Windows.Forms.Label
    Friend WithEvents TextAddress As System.Windows.Forms.TextBox
    Friend WithEvents LabelMobile As System.Windows.Forms.Label
    Friend WithEvents TextMobile As System.Windows.Forms.TextBox
    Friend WithEvents LabelWebSite As System.Windows.Forms.Label
    Friend WithEvents TextWebSite As System.Windows.Forms.TextBox
    Friend WithEvents LabelPhone2 As System.Windows.Forms.Label
    Friend WithEvents TextPhone2 As System.Windows.Forms.TextBox
End Class
