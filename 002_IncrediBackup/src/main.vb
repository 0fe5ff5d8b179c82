''' <summary>
''' The main window: lists the identities, shows the chosen identity's address book, and starts
''' each wizard. Each wizard hides this window while it runs and shows it again when it ends.
''' </summary>
Public Class main

    ''' <summary>The identities, in list order; the wizards read them from here.</summary>
    Public mAccounts As accounts

    ''' <summary>(Re)reads the identities from the registry and lists them.</summary>
    Public Sub retrieveAccounts()
        mAccounts = New accounts
        ListIdentities.Items.Clear()
        For i As Integer = 0 To mAccounts.nBAccounts - 1
            ListIdentities.Items.Add(mAccounts.mesComptesMail(i).identity)
        Next
    End Sub

    ''' <summary>
    ''' Trial mode holds unless the licence check passes. The trial counters are read back from
    ''' where backup.SaveCompleted (func1) and restore.FinSuccess (func2) write them.
    ''' </summary>
    Private Sub main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        getDefaultIniPath()
        Me.Text = GetLangString("MainCaption")
        Demo = True
        If LicenceAuthority.IsLicensed() Then securityLoad()
        Nb_Backup = CInt(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\IE\Krnl386", "func1", 0))
        Nb_Restore = CInt(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\IE\Krnl386", "func2", 0))
    End Sub

    ''' <summary>The identities are listed each time this window shows: at start, and when a wizard ends, with what it changed, such as a restored identity.</summary>
    Private Sub main_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then retrieveAccounts()
    End Sub

    Private Sub main_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The trial notice greets every start in trial mode.
        If Demo Then NeedRegistration.ShowDialog()
    End Sub

    Private Sub ListIdentities_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListIdentities.SelectedIndexChanged
        If ListIdentities.SelectedIndex >= 0 Then AdressBookPan1.initBook(mAccounts.mesComptesMail(ListIdentities.SelectedIndex).myBook)
    End Sub

    Private Sub ButtonBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackup.Click
        ' Past the trial's limit the wizard is refused and the trial notice shown instead.
        If Not verifyBAckup() Then NeedRegistration.ShowDialog() : Exit Sub
        Me.Visible = False : backup.Show()
        backup.initialisation()
    End Sub

    Private Sub ButtonRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRestore.Click
        If Not verifyRestore() Then NeedRegistration.ShowDialog() : Exit Sub
        Me.Visible = False : restore.Show()
        restore.initialisation()
    End Sub

    Private Sub ButtonExportEML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExportEML.Click
        Me.Visible = False : exportEML.Show()
        exportEML.initialisation()
    End Sub

    Private Sub ButtonBookExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBookExtract.Click
        Me.Visible = False : bookextract.Show()
        bookextract.initialisation()
    End Sub

    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        NeedRegistration.ShowDialog()
    End Sub

    ''' <summary>Opens the same purchase page as the trial notice's buy button.</summary>
    Private Sub BuyNowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuyNowToolStripMenuItem.Click
        System.Diagnostics.Process.Start("xdg-open", "http://www.vendor.example/app/?tag=imbp_buynow")
    End Sub
End Class
