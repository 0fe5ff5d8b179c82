''' <summary>The backup wizard, driven through its own handlers on the sample profile.</summary>
Public Class BackupTests
    Inherits ProfileTest

    ''' <summary>
    ''' Backs up the identity at index in the wizard's list into outFolder: pick, Next, folder, Next,
    ''' then pumps messages until the save thread ends, closing the dialogs it opens. Returns the archive's path.
    ''' </summary>
    Protected Function Backup(ByVal index As Integer, ByVal outFolder As String) As String
        ' The archives already in the folder are noted, so the new one is found by difference and
        ' Single checks that exactly one was added.
        Dim before As String() = Directory.GetFiles(outFolder, "*.ibk")
        Using wizard As IncrediBackup.backup = BackupTests.Wizard()
            wizard.Show()
            ' This list leaves out the invalid identity, so index 1 is the second valid identity,
            ' not the main window's second entry.
            CType(wizard.Controls.Find("List1", True)(0), ListBox).SelectedIndex = index
            ClickNext(wizard)
            ' The first child of explorerdir1 is its folder tree; SelectedFolder is set late-bound
            ' through Object.
            CObj(wizard.Controls.Find("explorerdir1", True)(0).Controls(0)).SelectedFolder = outFolder
            ClickNext(wizard)
            Using DialogCloser()
                ' AwaitWorker pumps messages, so the save thread's calls back into the form can
                ' run and the closer can shut the dialogs it opens.
                AwaitWorker(wizard)
            End Using
        End Using
        Return Directory.GetFiles(outFolder, "*.ibk").Except(before).Single()
    End Function

    Private Shared Function Wizard() As IncrediBackup.backup
        Dim form As New IncrediBackup.backup
        form.initialisation()
        Return form
    End Function

    <Fact>
    Public Sub BackupArchivesTheChosenIdentityItsRegistryAndContent()
        LaySampleProfile()
        Const Bruno As String = "{5a3f0c11-2b7e-4d19-9c41-0000000000b2}"
        ' A binary value shows how RegDetails records one: its name, then the kind as a number
        ' (Binary is 3), then the byte count 2, then each byte in decimal, 7 and 255.
        Registry.SetValue("HKEY_CURRENT_USER\" & KeyPath & "\Identities\" & Bruno, "Blob", New Byte() {7, 255}, RegistryValueKind.Binary)
        Directory.CreateDirectory(Path.Combine(folder, "Skins"))
        ' A skin named premium.ims must be left out of the archive, while any other skin is kept
        ' under Content/Skins.
        File.WriteAllText(Path.Combine(folder, "Skins", "premium.ims"), "left out")
        File.WriteAllText(Path.Combine(folder, "Skins", "mine.ims"), "kept")
        Dim zipPath As String = Backup(1, folder)
        ' The name is the date in yyyy-MM-dd, then "- IncrediBackup - ", the identity's name and
        ' .ibk, in the chosen folder.
        Assert.Equal(Path.Combine(folder, Now.ToString("yyyy-MM-dd") & "- IncrediBackup - Bruno Keller.ibk"), zipPath)
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zipPath)
            Dim names As String() = zip.EntryFileNames.ToArray()
            Assert.Contains("Identities/Identity/Message Store/Inbox.imh", names)
            Assert.Contains("Content/Skins/mine.ims", names)
            Assert.DoesNotContain("Content/Skins/premium.ims", names)
            Dim details As New MemoryStream
            zip("Identities/Identity/RegDetails.txt").Extract(details)
            ' The text is split on both CRLF and LF, so the check holds with either line ending.
            Dim lines As String() = Text.Encoding.Default.GetString(details.ToArray()).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
            Assert.Equal(Bruno, lines(0))
            Assert.Equal(New String() {"Blob", "3", "2", "7", "255"}, lines.Skip(Array.IndexOf(lines, "Blob")).Take(5).ToArray())
            ' Each account of the identity appears as a registry path ending in accounts_new and
            ' its key name.
            Assert.Contains(lines, Function(l) l.EndsWith("\accounts_new\{acc-b1}", StringComparison.OrdinalIgnoreCase))
        End Using
        ' The backup stamps an IBTime value on the identity's registry key.
        Assert.NotNull(Registry.GetValue("HKEY_CURRENT_USER\" & KeyPath & "\Identities\" & Bruno, "IBTime", Nothing))
    End Sub

    <Fact>
    Public Sub SecondBackupTheSameDayGetsANumber()
        LaySampleProfile()
        Dim first As String = Path.Combine(folder, Now.ToString("yyyy-MM-dd") & "- IncrediBackup - Alice Martin.ibk")
        File.WriteAllText(first, "earlier")
        ' When the plain name is taken, " (0)" goes before the extension and the earlier file is
        ' left as it was.
        Assert.Equal(first.Replace(".ibk", " (0).ibk"), Backup(0, folder))
        Assert.Equal("earlier", File.ReadAllText(first))
    End Sub

    <Fact>
    Public Sub SaveThatFailsIsToldAndGivesTheMainWindowBack()
        LaySampleProfile()
        Dim dialogs As New List(Of String)
        ' The main window is hidden first, so its being visible at the end shows the failure
        ' handed it back.
        MainWindow().Visible = False
        Using wizard As IncrediBackup.backup = BackupTests.Wizard()
            wizard.Show()
            CType(wizard.Controls.Find("List1", True)(0), ListBox).SelectedIndex = 0
            ClickNext(wizard)
            ' A folder that no file can be written in.
            CObj(wizard.Controls.Find("explorerdir1", True)(0).Controls(0)).SelectedFolder = "/proc"
            ClickNext(wizard)
            Using DialogCloser(dialogs)
                AwaitWorker(wizard)
            End Using
            Assert.False(PrivateField(wizard, "exportation").GetValue(wizard))
            Assert.False(wizard.Visible)
        End Using
        Assert.True(MainWindow().Visible)
        ' A message box was closed, but no OpenZipFolder dialog, which opens only after a
        ' successful save.
        Assert.Contains("MessageBoxForm", dialogs)
        Assert.DoesNotContain("OpenZipFolder", dialogs)
    End Sub

    <Fact>
    Public Sub InvalidIdentityIsNotListed()
        LaySampleProfile()
        Using form As IncrediBackup.backup = Wizard()
            ' The invalid identity that the main window lists is absent here.
            Assert.Equal(New String() {"Alice Martin", "Bruno Keller", "Chloe Petit"}, CType(form.Controls.Find("List1", True)(0), ListBox).Items.Cast(Of String)().ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub NextWithoutAFolderStaysOnTheFolderStep()
        LaySampleProfile()
        Using form As IncrediBackup.backup = Wizard()
            CType(form.Controls.Find("List1", True)(0), ListBox).SelectedIndex = 0
            ClickNext(form)
            ClickNext(form)
            ' With no folder chosen, Next leaves StepInt at 2, the folder step.
            Assert.Equal(2, PrivateField(form, "StepInt").GetValue(form))
        End Using
    End Sub
End Class
