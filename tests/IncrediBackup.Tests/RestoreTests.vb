''' <summary>
''' The restore wizard, driven through its own handlers on the sample profile; the client's content
''' importer is the stand-in of stubs/impcnt, found on PATH.
''' </summary>
Public Class RestoreTests
    Inherits ProfileTest

    Private Const Alice As String = "{5a3f0c11-2b7e-4d19-9c41-0000000000a1}"
    Private Const Bruno As String = "{5a3f0c11-2b7e-4d19-9c41-0000000000b2}"
    Private Const Chloe As String = "{5a3f0c11-2b7e-4d19-9c41-0000000000c3}"
    ''' <summary>The kinds of the modal dialogs closed, in order.</summary>
    Private ReadOnly dialogs As New List(Of String)

    Public Sub New()
        Dim stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs"))
        Environment.SetEnvironmentVariable("PATH", Path.Combine(stubs, "impcnt") & ":" & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("IMPCNT_LOG", Path.Combine(folder, "impcnt.log"))
    End Sub

    ''' <summary>
    ''' Shows the wizard at its list, picks index and clicks Next, closing every modal dialog (the
    ''' warning and the file dialog are thus cancelled, after the wizard has noted the identity).
    ''' If zipPath is given, goes on to the last step with that archive and waits for its worker.
    ''' </summary>
    Private Sub Drive(ByVal wizard As Form, ByVal index As Integer, ByVal zipPath As String, Optional ByVal outFolder As String = Nothing)
        Using DialogCloser(dialogs)
            wizard.Show()
            CallByName(wizard, "initialisation", CallType.Method)
            CType(wizard.Controls.Find("List1", True)(0), ListBox).SelectedIndex = index
            ClickNext(wizard)
            If outFolder IsNot Nothing Then
                CObj(wizard.Controls.Find("explorerdir1", True)(0).Controls(0)).SelectedFolder = outFolder
                ClickNext(wizard)
            ElseIf zipPath IsNot Nothing Then
                PrivateField(wizard, "myOutZip").SetValue(wizard, zipPath)
                PrivateField(wizard, "StepInt").SetValue(wizard, 3)
                MainWindow().Visible = False ' hidden while the wizard runs, as the Restore button leaves it
                CallPrivate(wizard, "affichePanel")
            End If
            AwaitWorker(wizard)
        End Using
    End Sub

    ''' <summary>An archive in the test's folder whose entries hold their own names.</summary>
    Private Function Archive(ByVal ParamArray names As String()) As String
        Dim zipPath As String = Path.Combine(folder, "made.ibk")
        Using zip As New Ionic.Zip.ZipFile
            For Each name As String In names : zip.AddEntry(name, name) : Next
            zip.Save(zipPath)
        End Using
        Return zipPath
    End Function

    Private Function Files(ByVal id As String) As String()
        Dim root As String = Path.Combine(folder, "Identities", id)
        Return Directory.GetFiles(root, "*", SearchOption.AllDirectories).Select(Function(f) f.Substring(root.Length)).OrderBy(Function(f) f).ToArray()
    End Function

    <Fact>
    Public Sub BackupThenRestoreAsNewIdentityGivesAFreshIdentityWithItsFilesAndValues()
        LaySampleProfile()
        Dim outFolder As String = Directory.CreateDirectory(Path.Combine(folder, "out")).FullName
        Using wizard As New IncrediBackup.backup : Drive(wizard, 0, Nothing, outFolder) : End Using
        Using wizard As New IncrediBackup.restore : Drive(wizard, 0, Directory.GetFiles(outFolder, "*.ibk").Single()) : End Using
        ' The main window, shown again, lists the restored identity.
        Assert.Contains("Restored Identity", CType(MainWindow().Controls.Find("ListIdentities", True)(0), ListBox).Items.Cast(Of String)())

        Assert.Contains("OpenImAfterRestore", dialogs)
        Dim identities As IncrediBackup.AccountHeader() = New IncrediBackup.accounts().mesComptesMail
        Dim restored As IncrediBackup.AccountHeader = identities.Single(Function(i) i.identity = "Restored Identity")
        Assert.Equal(Files(Alice), Files(restored.id))
        Dim accounts As String = KeyPath & "\Identities\{0}\Accounts_New\{{acc-a2}}"
        Using was As RegistryKey = Registry.CurrentUser.OpenSubKey(String.Format(accounts, Alice)), now As RegistryKey = Registry.CurrentUser.OpenSubKey(String.Format(accounts, restored.id))
            Assert.Equal(was.GetValue("EmailAddress"), now.GetValue("EmailAddress"))
            Assert.Equal(1, now.GetValue("AfterRestore"))
        End Using
        Assert.Contains("./Skins/Blue.ims", File.ReadAllLines(Path.Combine(folder, "impcnt.log")))
        Assert.False(Directory.Exists(Path.Combine(folder, "Content")))
    End Sub

    <Fact>
    Public Sub RestoreOverTheChosenIdentityReplacesItsFolderAndKeepsTheOld()
        LaySampleProfile()
        ' The list: new identity, Alice, Bruno, Chloe (the invalid Archive, sorted before Bruno, is left out).
        Using wizard As New IncrediBackup.restore
            Drive(wizard, 3, Archive("Identities/Identity/RegDetails.txt", "Identities/Identity/Message Store/Containers.db", "Content/Skins/Blue.ims"))
        End Using
        Assert.True(File.Exists(Path.Combine(folder, "Identities", Chloe, "Message Store", "Containers.db")))
        Assert.True(File.Exists(Path.Combine(folder, "Identities", Chloe & "_old", "Message Store", "Inbox.imh")))
        Assert.False(Directory.Exists(Path.Combine(folder, "Identities", Bruno & "_old")))
    End Sub

    <Fact>
    Public Sub RestoreWritesOnlyTheValuesUnderTheRestoredIdentitysKey()
        LaySampleProfile()
        Dim identities As String = "HKEY_CURRENT_USER\" & KeyPath & "\Identities\"
        Dim zipPath As String = Path.Combine(folder, "made.ibk")
        Using zip As New Ionic.Zip.ZipFile
            ' Old id, then records of key, value name, kind (1, a string) and value.
            zip.AddEntry("Identities/Identity/RegDetails.txt", String.Join(vbCrLf, "{old}", identities & "{old}", "Signature", "1", "Best regards", identities & Alice, "Identity", "1", "Overwritten", ""))
            zip.AddEntry("Content/Skins/Blue.ims", "skin")
            zip.Save(zipPath)
        End Using
        Using wizard As New IncrediBackup.restore : Drive(wizard, 3, zipPath) : End Using
        Assert.Contains("OpenImAfterRestore", dialogs)
        Assert.Equal("Best regards", Registry.GetValue(identities & Chloe, "Signature", Nothing))
        Assert.Equal("Alice Martin", Registry.GetValue(identities & Alice, "Identity", Nothing))
    End Sub

    <Fact>
    Public Sub ArchiveWithAnEntryOutsideTheDataFolderEndsInTheCorruptedMessageAndWritesNothing()
        LaySampleProfile()
        Using wizard As New IncrediBackup.restore
            Drive(wizard, 0, Archive("Identities/Identity/RegDetails.txt", "../outside.txt"))
        End Using
        Assert.Contains("MessageBoxForm", dialogs)
        Assert.DoesNotContain("OpenImAfterRestore", dialogs)
        Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(folder), "outside.txt")))
        Assert.False(Directory.Exists(Path.Combine(folder, "Identities", "Identity")))
    End Sub
End Class
