<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bookDetailIMH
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
        Me.LabelPrenom = New System.Windows.Forms.Label()
        Me.TextPrenom = New System.Windows.Forms.TextBox()
        Me.LabelDeuxiemePrenom = New System.Windows.Forms.Label()
        Me.TextDeuxiemePrenom = New System.Windows.Forms.TextBox()
        Me.LabelNom2Famille = New System.Windows.Forms.Label()
        Me.TextNom2Famille = New System.Windows.Forms.TextBox()
        Me.LabelNomAffichage = New System.Windows.Forms.Label()
        Me.TextNomAffichage = New System.Windows.Forms.TextBox()
        Me.Labelmail = New System.Windows.Forms.Label()
        Me.Textmail = New System.Windows.Forms.TextBox()
        Me.LabelMonTitre = New System.Windows.Forms.Label()
        Me.TextMonTitre = New System.Windows.Forms.TextBox()
        Me.LabelRemarques = New System.Windows.Forms.Label()
        Me.TextRemarques = New System.Windows.Forms.TextBox()
        Me.LabelMonTelephone = New System.Windows.Forms.Label()
        Me.TextMonTelephone = New System.Windows.Forms.TextBox()
        Me.LabelMaRue = New System.Windows.Forms.Label()
        Me.TextMaRue = New System.Windows.Forms.TextBox()
        Me.LabelMaVille = New System.Windows.Forms.Label()
        Me.TextMaVille = New System.Windows.Forms.TextBox()
        Me.LabelMaProvince = New System.Windows.Forms.Label()
        Me.TextMaProvince = New System.Windows.Forms.TextBox()
        Me.LabelMonCodePostal = New System.Windows.Forms.Label()
        Me.TextMonCodePostal = New System.Windows.Forms.TextBox()
        Me.LabelMonPays = New System.Windows.Forms.Label()
        Me.TextMonPays = New System.Windows.Forms.TextBox()
        Me.LabelMonFax = New System.Windows.Forms.Label()
        Me.TextMonFax = New System.Windows.Forms.TextBox()
        Me.LabelMonPortable = New System.Windows.Forms.Label()
        Me.TextMonPortable = New System.Windows.Forms.TextBox()
        Me.LabelMaPageWeb = New System.Windows.Forms.Label()
        Me.TextMaPageWeb = New System.Windows.Forms.TextBox()
        Me.LabelSctTel = New System.Windows.Forms.Label()
        Me.TextSctTel = New System.Windows.Forms.TextBox()
        Me.LabelSctNom = New System.Windows.Forms.Label()
        Me.TextSctNom = New System.Windows.Forms.TextBox()
        Me.LabelSctVille = New System.Windows.Forms.Label()
        Me.TextSctVille = New System.Windows.Forms.TextBox()
        Me.LabelSctProvince = New System.Windows.Forms.Label()
        Me.TextSctProvince = New System.Windows.Forms.TextBox()
        Me.LabelSctRue = New System.Windows.Forms.Label()
        Me.TextSctRue = New System.Windows.Forms.TextBox()
        Me.LabelSctCodePostal = New System.Windows.Forms.Label()
        Me.TextSctCodePostal = New System.Windows.Forms.TextBox()
        Me.LabelSctPays = New System.Windows.Forms.Label()
        Me.TextSctPays = New System.Windows.Forms.TextBox()
        Me.LabelSctTitre = New System.Windows.Forms.Label()
        Me.TextSctTitre = New System.Windows.Forms.TextBox()
        Me.LabelSctFax = New System.Windows.Forms.Label()
        Me.TextSctFax = New System.Windows.Forms.TextBox()
        Me.LabelSctBipeur = New System.Windows.Forms.Label()
        Me.TextSctBipeur = New System.Windows.Forms.TextBox()
        Me.LabelSctWeb = New System.Windows.Forms.Label()
        Me.TextSctWeb = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'LabelPrenom
        '
        Me.LabelPrenom.AutoSize = True
        Me.LabelPrenom.Location = New System.Drawing.Point(3, 9)
        Me.LabelPrenom.Name = "LabelPrenom"
        Me.LabelPrenom.TabIndex = 0
        Me.LabelPrenom.Text = "First name"
        '
        'TextPrenom
        '
        Me.TextPrenom.Location = New System.Drawing.Point(150, 6)
        Me.TextPrenom.Name = "TextPrenom"
        Me.TextPrenom.ReadOnly = True
        Me.TextPrenom.Size = New System.Drawing.Size(220, 20)
        Me.TextPrenom.TabIndex = 1
        '
        'LabelDeuxiemePrenom
        '
        Me.LabelDeuxiemePrenom.AutoSize = True
        Me.LabelDeuxiemePrenom.Location = New System.Drawing.Point(3, 35)
        Me.LabelDeuxiemePrenom.Name = "LabelDeuxiemePrenom"
        Me.LabelDeuxiemePrenom.TabIndex = 2
        Me.LabelDeuxiemePrenom.Text = "Middle name"
        '
        'TextDeuxiemePrenom
        '
        Me.TextDeuxiemePrenom.Location = New System.Drawing.Point(150, 32)
        Me.TextDeuxiemePrenom.Name = "TextDeuxiemePrenom"
        Me.TextDeuxiemePrenom.ReadOnly = True
        Me.TextDeuxiemePrenom.Size = New System.Drawing.Size(220, 20)
        Me.TextDeuxiemePrenom.TabIndex = 3
        '
        'LabelNom2Famille
        '
        Me.LabelNom2Famille.AutoSize = True
        Me.LabelNom2Famille.Location = New System.Drawing.Point(3, 61)
        Me.LabelNom2Famille.Name = "LabelNom2Famille"
        Me.LabelNom2Famille.TabIndex = 4
        Me.LabelNom2Famille.Text = "Last name"
        '
        'TextNom2Famille
        '
        Me.TextNom2Famille.Location = New System.Drawing.Point(150, 58)
        Me.TextNom2Famille.Name = "TextNom2Famille"
        Me.TextNom2Famille.ReadOnly = True
        Me.TextNom2Famille.Size = New System.Drawing.Size(220, 20)
        Me.TextNom2Famille.TabIndex = 5
        '
        'LabelNomAffichage
        '
        Me.LabelNomAffichage.AutoSize = True
        Me.LabelNomAffichage.Location = New System.Drawing.Point(3, 87)
        Me.LabelNomAffichage.Name = "LabelNomAffichage"
        Me.LabelNomAffichage.TabIndex = 6
        Me.LabelNomAffichage.Text = "Display name"
        '
        'TextNomAffichage
        '
        Me.TextNomAffichage.Location = New System.Drawing.Point(150, 84)
        Me.TextNomAffichage.Name = "TextNomAffichage"
        Me.TextNomAffichage.ReadOnly = True
        Me.TextNomAffichage.Size = New System.Drawing.Size(220, 20)
        Me.TextNomAffichage.TabIndex = 7
        '
        'Labelmail
        '
        Me.Labelmail.AutoSize = True
        Me.Labelmail.Location = New System.Drawing.Point(3, 113)
        Me.Labelmail.Name = "Labelmail"
        Me.Labelmail.TabIndex = 8
        Me.Labelmail.Text = "E-Mail"
        '
        'Textmail
        '
        Me.Textmail.Location = New System.Drawing.Point(150, 110)
        Me.Textmail.Name = "Textmail"
        Me.Textmail.ReadOnly = True
        Me.Textmail.Size = New System.Drawing.Size(220, 20)
        Me.Textmail.TabIndex = 9
        '
        'LabelMonTitre
        '
        Me.LabelMonTitre.AutoSize = True
        Me.LabelMonTitre.Location = New System.Drawing.Point(3, 139)
        Me.LabelMonTitre.Name = "LabelMonTitre"
        Me.LabelMonTitre.TabIndex = 10
        Me.LabelMonTitre.Text = "Title"
        '
        'TextMonTitre
        '
        Me.TextMonTitre.Location = New System.Drawing.Point(150, 136)
        Me.TextMonTitre.Name = "TextMonTitre"
        Me.TextMonTitre.ReadOnly = True
        Me.TextMonTitre.Size = New System.Drawing.Size(220, 20)
        Me.TextMonTitre.TabIndex = 11
        '
        'LabelRemarques
        '
        Me.LabelRemarques.AutoSize = True
        Me.LabelRemarques.Location = New System.Drawing.Point(3, 165)
        Me.LabelRemarques.Name = "LabelRemarques"
        Me.LabelRemarques.TabIndex = 12
        Me.LabelRemarques.Text = "Comment"
        '
        'TextRemarques
        '
        Me.TextRemarques.Location = New System.Drawing.Point(150, 162)
        Me.TextRemarques.Name = "TextRemarques"
        Me.TextRemarques.ReadOnly = True
        Me.TextRemarques.Size = New System.Drawing.Size(220, 20)
        Me.TextRemarques.TabIndex = 13
        '
        'LabelMonTelephone
        '
        Me.LabelMonTelephone.AutoSize = True
        Me.LabelMonTelephone.Location = New System.Drawing.Point(3, 191)
        Me.LabelMonTelephone.Name = "LabelMonTelephone"
        Me.LabelMonTelephone.TabIndex = 14
        Me.LabelMonTelephone.Text = "Home phone"
        '
        'TextMonTelephone
        '
        Me.TextMonTelephone.Location = New System.Drawing.Point(150, 188)
        Me.TextMonTelephone.Name = "TextMonTelephone"
        Me.TextMonTelephone.ReadOnly = True
        Me.TextMonTelephone.Size = New System.Drawing.Size(220, 20)
        Me.TextMonTelephone.TabIndex = 15
        '
        'LabelMaRue
        '
        Me.LabelMaRue.AutoSize = True
        Me.LabelMaRue.Location = New System.Drawing.Point(3, 217)
        Me.LabelMaRue.Name = "LabelMaRue"
        Me.LabelMaRue.TabIndex = 16
        Me.LabelMaRue.Text = "Home street address"
        '
        'TextMaRue
        '
        Me.TextMaRue.Location = New System.Drawing.Point(150, 214)
        Me.TextMaRue.Name = "TextMaRue"
        Me.TextMaRue.ReadOnly = True
        Me.TextMaRue.Size = New System.Drawing.Size(220, 20)
        Me.TextMaRue.TabIndex = 17
        '
        'LabelMaVille
        '
        Me.LabelMaVille.AutoSize = True
        Me.LabelMaVille.Location = New System.Drawing.Point(3, 243)
        Me.LabelMaVille.Name = "LabelMaVille"
        Me.LabelMaVille.TabIndex = 18
        Me.LabelMaVille.Text = "Home city"
        '
        'TextMaVille
        '
        Me.TextMaVille.Location = New System.Drawing.Point(150, 240)
        Me.TextMaVille.Name = "TextMaVille"
        Me.TextMaVille.ReadOnly = True
        Me.TextMaVille.Size = New System.Drawing.Size(220, 20)
        Me.TextMaVille.TabIndex = 19
        '
        'LabelMaProvince
        '
        Me.LabelMaProvince.AutoSize = True
        Me.LabelMaProvince.Location = New System.Drawing.Point(3, 269)
        Me.LabelMaProvince.Name = "LabelMaProvince"
        Me.LabelMaProvince.TabIndex = 20
        Me.LabelMaProvince.Text = "Home state province"
        '
        'TextMaProvince
        '
        Me.TextMaProvince.Location = New System.Drawing.Point(150, 266)
        Me.TextMaProvince.Name = "TextMaProvince"
        Me.TextMaProvince.ReadOnly = True
        Me.TextMaProvince.Size = New System.Drawing.Size(220, 20)
        Me.TextMaProvince.TabIndex = 21
        '
        'LabelMonCodePostal
        '
        Me.LabelMonCodePostal.AutoSize = True
        Me.LabelMonCodePostal.Location = New System.Drawing.Point(3, 295)
        Me.LabelMonCodePostal.Name = "LabelMonCodePostal"
        Me.LabelMonCodePostal.TabIndex = 22
        Me.LabelMonCodePostal.Text = "Home zip code"
        '
        'TextMonCodePostal
        '
        Me.TextMonCodePostal.Location = New System.Drawing.Point(150, 292)
        Me.TextMonCodePostal.Name = "TextMonCodePostal"
        Me.TextMonCodePostal.ReadOnly = True
        Me.TextMonCodePostal.Size = New System.Drawing.Size(220, 20)
        Me.TextMonCodePostal.TabIndex = 23
        '
        'LabelMonPays
        '
        Me.LabelMonPays.AutoSize = True
        Me.LabelMonPays.Location = New System.Drawing.Point(3, 321)
        Me.LabelMonPays.Name = "LabelMonPays"
        Me.LabelMonPays.TabIndex = 24
        Me.LabelMonPays.Text = "Home country region"
        '
        'TextMonPays
        '
        Me.TextMonPays.Location = New System.Drawing.Point(150, 318)
        Me.TextMonPays.Name = "TextMonPays"
        Me.TextMonPays.ReadOnly = True
        Me.TextMonPays.Size = New System.Drawing.Size(220, 20)
        Me.TextMonPays.TabIndex = 25
        '
        'LabelMonFax
        '
        Me.LabelMonFax.AutoSize = True
        Me.LabelMonFax.Location = New System.Drawing.Point(3, 347)
        Me.LabelMonFax.Name = "LabelMonFax"
        Me.LabelMonFax.TabIndex = 26
        Me.LabelMonFax.Text = "Home fax"
        '
        'TextMonFax
        '
        Me.TextMonFax.Location = New System.Drawing.Point(150, 344)
        Me.TextMonFax.Name = "TextMonFax"
        Me.TextMonFax.ReadOnly = True
        Me.TextMonFax.Size = New System.Drawing.Size(220, 20)
        Me.TextMonFax.TabIndex = 27
        '
        'LabelMonPortable
        '
        Me.LabelMonPortable.AutoSize = True
        Me.LabelMonPortable.Location = New System.Drawing.Point(3, 373)
        Me.LabelMonPortable.Name = "LabelMonPortable"
        Me.LabelMonPortable.TabIndex = 28
        Me.LabelMonPortable.Text = "Mobile phone"
        '
        'TextMonPortable
        '
        Me.TextMonPortable.Location = New System.Drawing.Point(150, 370)
        Me.TextMonPortable.Name = "TextMonPortable"
        Me.TextMonPortable.ReadOnly = True
        Me.TextMonPortable.Size = New System.Drawing.Size(220, 20)
        Me.TextMonPortable.TabIndex = 29
        '
        'LabelMaPageWeb
        '
        Me.LabelMaPageWeb.AutoSize = True
        Me.LabelMaPageWeb.Location = New System.Drawing.Point(3, 399)
        Me.LabelMaPageWeb.Name = "LabelMaPageWeb"
        Me.LabelMaPageWeb.TabIndex = 30
        Me.LabelMaPageWeb.Text = "Home web page"
        '
        'TextMaPageWeb
        '
        Me.TextMaPageWeb.Location = New System.Drawing.Point(150, 396)
        Me.TextMaPageWeb.Name = "TextMaPageWeb"
        Me.TextMaPageWeb.ReadOnly = True
        Me.TextMaPageWeb.Size = New System.Drawing.Size(220, 20)
        Me.TextMaPageWeb.TabIndex = 31
        '
        'LabelSctTel
        '
        Me.LabelSctTel.AutoSize = True
        Me.LabelSctTel.Location = New System.Drawing.Point(3, 425)
        Me.LabelSctTel.Name = "LabelSctTel"
        Me.LabelSctTel.TabIndex = 32
        Me.LabelSctTel.Text = "Business phone"
        '
        'TextSctTel
        '
        Me.TextSctTel.Location = New System.Drawing.Point(150, 422)
        Me.TextSctTel.Name = "TextSctTel"
        Me.TextSctTel.ReadOnly = True
        Me.TextSctTel.Size = New System.Drawing.Size(220, 20)
        Me.TextSctTel.TabIndex = 33
        '
        'LabelSctNom
        '
        Me.LabelSctNom.AutoSize = True
        Me.LabelSctNom.Location = New System.Drawing.Point(3, 451)
        Me.LabelSctNom.Name = "LabelSctNom"
        Me.LabelSctNom.TabIndex = 34
        Me.LabelSctNom.Text = "Company"
        '
        'TextSctNom
        '
        Me.TextSctNom.Location = New System.Drawing.Point(150, 448)
        Me.TextSctNom.Name = "TextSctNom"
        Me.TextSctNom.ReadOnly = True
        Me.TextSctNom.Size = New System.Drawing.Size(220, 20)
        Me.TextSctNom.TabIndex = 35
        '
        'LabelSctVille
        '
        Me.LabelSctVille.AutoSize = True
        Me.LabelSctVille.Location = New System.Drawing.Point(3, 477)
        Me.LabelSctVille.Name = "LabelSctVille"
        Me.LabelSctVille.TabIndex = 36
        Me.LabelSctVille.Text = "Business city"
        '
        'TextSctVille
        '
        Me.TextSctVille.Location = New System.Drawing.Point(150, 474)
        Me.TextSctVille.Name = "TextSctVille"
        Me.TextSctVille.ReadOnly = True
        Me.TextSctVille.Size = New System.Drawing.Size(220, 20)
        Me.TextSctVille.TabIndex = 37
        '
        'LabelSctProvince
        '
        Me.LabelSctProvince.AutoSize = True
        Me.LabelSctProvince.Location = New System.Drawing.Point(3, 503)
        Me.LabelSctProvince.Name = "LabelSctProvince"
        Me.LabelSctProvince.TabIndex = 38
        Me.LabelSctProvince.Text = "Business state province"
        '
        'TextSctProvince
        '
        Me.TextSctProvince.Location = New System.Drawing.Point(150, 500)
        Me.TextSctProvince.Name = "TextSctProvince"
        Me.TextSctProvince.ReadOnly = True
        Me.TextSctProvince.Size = New System.Drawing.Size(220, 20)
        Me.TextSctProvince.TabIndex = 39
        '
        'LabelSctRue
        '
        Me.LabelSctRue.AutoSize = True
        Me.LabelSctRue.Location = New System.Drawing.Point(3, 529)
        Me.LabelSctRue.Name = "LabelSctRue"
        Me.LabelSctRue.TabIndex = 40
        Me.LabelSctRue.Text = "Business street address"
        '
        'TextSctRue
        '
        Me.TextSctRue.Location = New System.Drawing.Point(150, 526)
        Me.TextSctRue.Name = "TextSctRue"
        Me.TextSctRue.ReadOnly = True
        Me.TextSctRue.Size = New System.Drawing.Size(220, 20)
        Me.TextSctRue.TabIndex = 41
        '
        'LabelSctCodePostal
        '
        Me.LabelSctCodePostal.AutoSize = True
        Me.LabelSctCodePostal.Location = New System.Drawing.Point(3, 555)
        Me.LabelSctCodePostal.Name = "LabelSctCodePostal"
        Me.LabelSctCodePostal.TabIndex = 42
        Me.LabelSctCodePostal.Text = "Business zip code"
        '
        'TextSctCodePostal
        '
        Me.TextSctCodePostal.Location = New System.Drawing.Point(150, 552)
        Me.TextSctCodePostal.Name = "TextSctCodePostal"
        Me.TextSctCodePostal.ReadOnly = True
        Me.TextSctCodePostal.Size = New System.Drawing.Size(220, 20)
        Me.TextSctCodePostal.TabIndex = 43
        '
        'LabelSctPays
        '
        Me.LabelSctPays.AutoSize = True
        Me.LabelSctPays.Location = New System.Drawing.Point(3, 581)
        Me.LabelSctPays.Name = "LabelSctPays"
        Me.LabelSctPays.TabIndex = 44
        Me.LabelSctPays.Text = "Business country region"
        '
        'TextSctPays
        '
        Me.TextSctPays.Location = New System.Drawing.Point(150, 578)
        Me.TextSctPays.Name = "TextSctPays"
        Me.TextSctPays.ReadOnly = True
        Me.TextSctPays.Size = New System.Drawing.Size(220, 20)
        Me.TextSctPays.TabIndex = 45
        '
        'LabelSctTitre
        '
        Me.LabelSctTitre.AutoSize = True
        Me.LabelSctTitre.Location = New System.Drawing.Point(3, 607)
        Me.LabelSctTitre.Name = "LabelSctTitre"
        Me.LabelSctTitre.TabIndex = 46
        Me.LabelSctTitre.Text = "Job title"
        '
        'TextSctTitre
        '
        Me.TextSctTitre.Location = New System.Drawing.Point(150, 604)
        Me.TextSctTitre.Name = "TextSctTitre"
        Me.TextSctTitre.ReadOnly = True
        Me.TextSctTitre.Size = New System.Drawing.Size(220, 20)
        Me.TextSctTitre.TabIndex = 47
        '
        'LabelSctFax
        '
        Me.LabelSctFax.AutoSize = True
        Me.LabelSctFax.Location = New System.Drawing.Point(3, 633)
        Me.LabelSctFax.Name = "LabelSctFax"
        Me.LabelSctFax.TabIndex = 48
        Me.LabelSctFax.Text = "Business fax"
        '
        'TextSctFax
        '
        Me.TextSctFax.Location = New System.Drawing.Point(150, 630)
        Me.TextSctFax.Name = "TextSctFax"
        Me.TextSctFax.ReadOnly = True
        Me.TextSctFax.Size = New System.Drawing.Size(220, 20)
        Me.TextSctFax.TabIndex = 49
        '
        'LabelSctBipeur
        '
        Me.LabelSctBipeur.AutoSize = True
        Me.LabelSctBipeur.Location = New System.Drawing.Point(3, 659)
        Me.LabelSctBipeur.Name = "LabelSctBipeur"
        Me.LabelSctBipeur.TabIndex = 50
        Me.LabelSctBipeur.Text = "Pager"
        '
        'TextSctBipeur
        '
        Me.TextSctBipeur.Location = New System.Drawing.Point(150, 656)
        Me.TextSctBipeur.Name = "TextSctBipeur"
        Me.TextSctBipeur.ReadOnly = True
        Me.TextSctBipeur.Size = New System.Drawing.Size(220, 20)
        Me.TextSctBipeur.TabIndex = 51
        '
        'LabelSctWeb
        '
        Me.LabelSctWeb.AutoSize = True
        Me.LabelSctWeb.Location = New System.Drawing.Point(3, 685)
        Me.LabelSctWeb.Name = "LabelSctWeb"
        Me.LabelSctWeb.TabIndex = 52
        Me.LabelSctWeb.Text = "Business web page"
        '
        'TextSctWeb
        '
        Me.TextSctWeb.Location = New System.Drawing.Point(150, 682)
        Me.TextSctWeb.Name = "TextSctWeb"
        Me.TextSctWeb.ReadOnly = True
        Me.TextSctWeb.Size = New System.Drawing.Size(220, 20)
        Me.TextSctWeb.TabIndex = 53
        '
        'bookDetailIMH
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TextSctWeb)
        Me.Controls.Add(Me.LabelSctWeb)
        Me.Controls.Add(Me.TextSctBipeur)
        Me.Controls.Add(Me.LabelSctBipeur)
        Me.Controls.Add(Me.TextSctFax)
        Me.Controls.Add(Me.LabelSctFax)
        Me.Controls.Add(Me.TextSctTitre)
        Me.Controls.Add(Me.LabelSctTitre)
        Me.Controls.Add(Me.TextSctPays)
        Me.Controls.Add(Me.LabelSctPays)
        Me.Controls.Add(Me.TextSctCodePostal)
        Me.Controls.Add(Me.LabelSctCodePostal)
        Me.Controls.Add(Me.TextSctRue)
        Me.Controls.Add(Me.LabelSctRue)
        Me.Controls.Add(Me.TextSctProvince)
        Me.Controls.Add(Me.LabelSctProvince)
        Me.Controls.Add(Me.TextSctVille)
        Me.Controls.Add(Me.LabelSctVille)
        Me.Controls.Add(Me.TextSctNom)
        Me.Controls.Add(Me.LabelSctNom)
        Me.Controls.Add(Me.TextSctTel)
        Me.Controls.Add(Me.LabelSctTel)
        Me.Controls.Add(Me.TextMaPageWeb)
        Me.Controls.Add(Me.LabelMaPageWeb)
        Me.Controls.Add(Me.TextMonPortable)
        Me.Controls.Add(Me.LabelMonPortable)
        Me.Controls.Add(Me.TextMonFax)
        Me.Controls.Add(Me.LabelMonFax)
        Me.Controls.Add(Me.TextMonPays)
        Me.Controls.Add(Me.LabelMonPays)
        Me.Controls.Add(Me.TextMonCodePostal)
        Me.Controls.Add(Me.LabelMonCodePostal)
        Me.Controls.Add(Me.TextMaProvince)
        Me.Controls.Add(Me.LabelMaProvince)
        Me.Controls.Add(Me.TextMaVille)
        Me.Controls.Add(Me.LabelMaVille)
        Me.Controls.Add(Me.TextMaRue)
        Me.Controls.Add(Me.LabelMaRue)
        Me.Controls.Add(Me.TextMonTelephone)
        Me.Controls.Add(Me.LabelMonTelephone)
        Me.Controls.Add(Me.TextRemarques)
        Me.Controls.Add(Me.LabelRemarques)
        Me.Controls.Add(Me.TextMonTitre)
        Me.Controls.Add(Me.LabelMonTitre)
        Me.Controls.Add(Me.Textmail)
        Me.Controls.Add(Me.Labelmail)
        Me.Controls.Add(Me.TextNomAffichage)
        Me.Controls.Add(Me.LabelNomAffichage)
        Me.Controls.Add(Me.TextNom2Famille)
        Me.Controls.Add(Me.LabelNom2Famille)
        Me.Controls.Add(Me.TextDeuxiemePrenom)
        Me.Controls.Add(Me.LabelDeuxiemePrenom)
        Me.Controls.Add(Me.TextPrenom)
        Me.Controls.Add(Me.LabelPrenom)
        Me.Name = "bookDetailIMH"
        Me.Size = New System.Drawing.Size(394, 187)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelPrenom As System.Windows.Forms.Label
    Friend WithEvents TextPrenom As System.Windows.Forms.TextBox
    Friend WithEvents LabelDeuxiemePrenom As System.Windows.Forms.Label
    Friend WithEvents TextDeuxiemePrenom As System.Windows.Forms.TextBox
    Friend WithEvents LabelNom2Famille As System.Windows.Forms.Label
    Friend WithEvents TextNom2Famille As System.Windows.Forms.TextBox
    Friend WithEvents LabelNomAffichage As System.Windows.Forms.Label
    Friend WithEvents TextNomAffichage As System.Windows.Forms.TextBox
    Friend WithEvents Labelmail As System.Windows.Forms.Label
    Friend WithEvents Textmail As System.Windows.Forms.TextBox
    Friend WithEvents LabelMonTitre As System.Windows.Forms.Label
    Friend WithEvents TextMonTitre As System.Windows.Forms.TextBox
    Friend WithEvents LabelRemarques As System.Windows.Forms.Label
    Friend WithEvents TextRemarques As System.Windows.Forms.TextBox
    Friend WithEvents LabelMonTelephone As System.Windows.Forms.Label
    Friend WithEvents TextMonTelephone As System.Windows.Forms.TextBox
    Friend WithEvents LabelMaRue As System.Windows.Forms.Label
    Friend WithEvents TextMaRue As System.Windows.Forms.TextBox
    Friend WithEvents LabelMaVille As System.Windows.Forms.Label
    Friend WithEvents TextMaVille As System.Windows.Forms.TextBox
    Friend WithEvents LabelMaProvince As System.Windows.Forms.Label
    Friend WithEvents TextMaProvince As System.Windows.Forms.TextBox
    Friend WithEvents LabelMonCodePostal As System.Windows.Forms.Label
    Friend WithEvents TextMonCodePostal As System.Windows.Forms.TextBox
    Friend WithEvents LabelMonPays As System.Windows.Forms.Label
    Friend WithEvents TextMonPays As System.Windows.Forms.TextBox
    Friend WithEvents LabelMonFax As System.Windows.Forms.Label
    Friend WithEvents TextMonFax As System.Windows.Forms.TextBox
    Friend WithEvents LabelMonPortable As System.Windows.Forms.Label
    Friend WithEvents TextMonPortable As System.Windows.Forms.TextBox
    Friend WithEvents LabelMaPageWeb As System.Windows.Forms.Label
    Friend WithEvents TextMaPageWeb As System.Windows.Forms.TextBox
    Friend WithEvents LabelSctTel As System.Windows.Forms.Label
    Friend WithEvents TextSctTel As System.Windows.Forms.TextBox
    Friend WithEvents LabelSctNom As System.Windows.Forms.Label
    Friend WithEvents TextSctNom As System.Windows.Forms.TextBox
    Friend WithEvents LabelSctVille As System.Windows.Forms.Label
    Friend WithEvents TextSctVille As System.Windows.Forms.TextBox
    Friend WithEvents LabelSctProvince As System.Windows.Forms.Label
    Friend WithEvents TextSctProvince As System.Windows.Forms.TextBox
    Friend WithEvents LabelSctRue As System.Windows.Forms.Label
    Friend WithEvents TextSctRue As System.Windows.Forms.TextBox
    Friend WithEvents LabelSctCodePostal As System.Windows.Forms.Label
    Friend WithEvents TextSctCodePostal As System.Windows.Forms.TextBox
    Friend WithEvents LabelSctPays As System.Windows.Forms.Label
    Friend WithEvents TextSctPays As System.Windows.Forms.TextBox
    Friend WithEvents LabelSctTitre As System.Windows.Forms.Label
    Friend WithEvents TextSctTitre As System.Windows.Forms.TextBox
    Friend WithEvents LabelSctFax As System.Windows.Forms.Label
    Friend WithEvents TextSctFax As System.Windows.Forms.TextBox
    Friend WithEvents LabelSctBipeur As System.Windows.Forms.Label
    Friend WithEvents TextSctBipeur As System.Windows.Forms.TextBox
    Friend WithEvents LabelSctWeb As System.Windows.Forms.Label
    Friend WithEvents TextSctWeb As System.Windows.Forms.TextBox
End Class
