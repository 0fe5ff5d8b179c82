''' <summary>The backup wizard, driven through its own handlers on the sample profile.</summary>
Public Class BackupTests
    Inherits ProfileTest

    Private Const TrialKey As String = "HKEY_CURRENT_USER\Software\IE\Krnl386"
    Private ReadOnly trialCount As Object = Registry.GetValue(TrialKey, "func1", Nothing)

    Public Overrides Sub Dispose()
        If trialCount Is Nothing Then
            Registry.CurrentUser.OpenSubKey("Software\IE\Krnl386", True)?.DeleteValue("func1", False)
        Else
            Registry.SetValue(TrialKey, "func1", trialCount)
        End If
        MyBase.Dispose()
    End Sub

    Private Shared Sub Run(ByVal form As Object, ByVal name As String)
        form.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, New Object() {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Backs up the identity at index in the wizard's list into outFolder: pick, Next, folder, Next,
    ''' then pumps messages until the save thread ends, closing the dialogs it opens. Returns the archive's path.
    ''' </summary>
    Protected Function Backup(ByVal index As Integer, ByVal outFolder As String) As String
        Dim before As String() = Directory.GetFiles(outFolder, "*.ibk")
        Using wizard As New IncrediBackup.backup, closer As New Timer With {.Interval = 50}
            wizard.Show()
            wizard.initialisation()
            CType(wizard.Controls.Find("List1", True)(0), ListBox).SelectedIndex = index
            Run(wizard, "Button2_Click")
            CObj(wizard.Controls.Find("explorerdir1", True)(0).Controls(0)).SelectedFolder = outFolder
            Run(wizard, "Button2_Click")
            AddHandler closer.Tick, Sub() Array.ForEach(Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToArray(), Sub(f) f.Close())
            closer.Start()
            Dim worker As Threading.Thread = wizard.GetType().GetField("_workerThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(wizard)
            Do While worker.IsAlive : Application.DoEvents() : Loop
            Application.DoEvents()
        End Using
        Return Directory.GetFiles(outFolder, "*.ibk").Except(before).Single()
    End Function

    <Fact>
    Public Sub BackupArchivesTheChosenIdentityItsRegistryAndContent()
        LaySampleProfile()
        Dim zipPath As String = Backup(1, folder)
        Assert.Equal(Path.Combine(folder, Now.ToString("yyyy-MM-dd") & "- IncrediBackup - Bruno Keller.ibk"), zipPath)
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zipPath)
            Dim names As String() = zip.EntryFileNames.ToArray()
            Assert.Contains("Identities/Identity/Message Store/Inbox.imh", names)
            Assert.Contains("Identities/Identity/AddressBook/AddressBook.imb", names)
            Dim details As New MemoryStream
            zip("Identities/Identity/RegDetails.txt").Extract(details)
            Dim lines As String() = Text.Encoding.Default.GetString(details.ToArray()).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
            Assert.Equal("{5a3f0c11-2b7e-4d19-9c41-0000000000b2}", lines(0))
        End Using
    End Sub
End Class
