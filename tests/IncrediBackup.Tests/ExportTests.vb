''' <summary>The export wizard (exportEML), driven step by step as the user clicks Next.</summary>
Public Class ExportTests
    Inherits ProfileTest

    ''' <summary>
    ''' The output stays in the test's temp folder, so Dispose removes every export.
    ''' </summary>
    Private ReadOnly output As String = Path.Combine(folder, "out")
    ''' <summary>
    ''' The program's assembly gives reflection access to the variables module's fields, Demo and
    ''' limite.
    ''' </summary>
    Private ReadOnly app As Reflection.Assembly = GetType(IncrediBackup.main).Assembly

    ''' <summary>Lays the sample profile and opens the wizard on an identity (step 2, its folder list).</summary>
    Private Function Wizard(ByVal identity As String, ByVal demo As Boolean) As IncrediBackup.exportEML
        LaySampleProfile()
        Directory.CreateDirectory(output)
        ' The wizard reads its identities from the main window's mAccounts, so they are read anew
        ' after the profile is laid.
        MainWindow().mAccounts = New IncrediBackup.accounts
        ' Demo is set before initialisation, which may read it.
        app.GetType("IncrediBackup.variables").GetField("Demo").SetValue(Nothing, demo)
        Dim w As New IncrediBackup.exportEML
        w.initialisation()
        CType(w.Controls.Find("List1", True)(0), ListBox).SelectedItem = identity
        ClickNext(w)
        Return w
    End Function

    ''' <summary>Steps 2 to 4: every folder ticked but untick, the deleted box as given, the output folder picked in the tree.</summary>
    Private Function Export(ByVal w As IncrediBackup.exportEML, ByVal untick As String, ByVal deleted As Boolean) As String
        For Each item As ListViewItem In CType(w.Controls.Find("ListView1", True)(0), ListView).Items
            ' An untick of "" matches no folder, so every folder gets ticked.
            item.Checked = item.Text <> untick
        Next
        CType(w.Controls.Find("Checkdeleted", True)(0), CheckBox).Checked = deleted
        ClickNext(w)
        Dim tree As Object = w.Controls.Find("explorerdir1", True)(0).Controls(0)
        tree.SelectedFolder = output
        ' The end of an export opens its message, and in trial mode the trial notice.
        Using DialogCloser()
            ClickNext(w)
        End Using
        ' Unlike the backup's archive name, this one has a space before the first dash: date, " -
        ' Incredimail EML - ", then the identity chosen in List1.
        Return Path.Combine(output, Today.ToString("yyyy-MM-dd") & " - Incredimail EML - " & w.Controls.Find("List1", True)(0).Text)
    End Function

    Private Shared Function Names(ByVal dir As String) As String()
        Return Directory.GetFiles(dir).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
    End Function

    <Fact>
    Public Sub DatabaseFormatExportsTickedFoldersAndASecondRunGoesToANewFolder()
        Dim w As IncrediBackup.exportEML = Wizard("Alice Martin", True)
        Dim folders As ListView = CType(w.Controls.Find("ListView1", True)(0), ListView)
        ' The second column holds each folder's message count.
        Assert.Equal("Inbox 3|Sent Items 1|Drafts 0", String.Join("|", folders.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & " " & i.SubItems(1).Text)))
        Dim done As String = Export(w, "Sent Items", False)
        ' Files are named by the message's five-digit position in its folder, then " - " and the
        ' subject. Here 00001 is missing because it is the deleted message, written only with the
        ' box ticked (see the deleted-mail test).
        Assert.Equal(New String() {"00002 - Quarterly report.eml", "00003 - Dejeuner vendredi.eml"}, Names(Path.Combine(done, "Inbox")))
        ' An unticked folder gets no directory, while a ticked but empty one (Drafts) still gets
        ' an empty directory.
        Assert.False(Directory.Exists(Path.Combine(done, "Sent Items")))
        Assert.Empty(Names(Path.Combine(done, "Drafts")))
        Assert.StartsWith("From: Bob Stone <bob.stone@example.com>" & vbCrLf, File.ReadAllText(Path.Combine(done, "Inbox", "00003 - Dejeuner vendredi.eml")))
        w.initialisation()
        CType(w.Controls.Find("List1", True)(0), ListBox).SelectedItem = "Alice Martin"
        ClickNext(w)
        ' A second export on the same day goes to the same name with " (0)" added.
        Assert.True(Directory.Exists(Export(w, "", False) & " (0)"))
    End Sub

    <Fact>
    Public Sub OlderFormatExportsEachMessageOfTheImhIndexInTrialMode()
        Dim w As IncrediBackup.exportEML = Wizard("Bruno Keller", True)
        Dim folders As ListView = CType(w.Controls.Find("ListView1", True)(0), ListView)
        ' The order of this format's folders is not fixed, so their names are sorted before the
        ' check.
        Assert.Equal(New String() {"Drafts", "Inbox", "Sent Items"}, folders.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
        Dim done As String = Export(w, "Drafts", False)
        Assert.Equal(New String() {"00001 - Dejeuner vendredi.eml", "00002 - Quarterly report.eml"}, Names(Path.Combine(done, "Inbox")))
        Assert.Equal(New String() {"00001 - Re Quarterly report.eml"}, Names(Path.Combine(done, "Sent Items")))
        Assert.False(Directory.Exists(Path.Combine(done, "Drafts")))
    End Sub

    <Fact>
    Public Sub DeletedMailIsWrittenOnlyWithTheBoxTicked()
        ' Trial mode is off here, so the trial limit cannot hide the deleted message.
        Dim done As String = Export(Wizard("Chloe Petit", False), "", True)
        Assert.Contains("00003 - Old newsletter.eml", Names(Path.Combine(done, "Inbox")))
        done = Export(Wizard("Alice Martin", False), "", True)
        Assert.Contains("00001 - Old newsletter.eml", Names(Path.Combine(done, "Inbox")))
    End Sub

    <Fact>
    Public Sub StoreThatCannotBeReadEndsTheExportWithoutWritingInBothFormats()
        For Each identity As String() In {New String() {"Alice Martin", "{5a3f0c11-2b7e-4d19-9c41-0000000000a1}"}, New String() {"Chloe Petit", "{5a3f0c11-2b7e-4d19-9c41-0000000000c3}"}}
            Dim w As IncrediBackup.exportEML = Wizard(identity(0), False)
            Dim store As String = Path.Combine(folder, "Identities", identity(1), "Message Store")
            Dim done As String
            ' Another program holds the stores of both folders that have mail open.
            Using inbox As New FileStream(Path.Combine(store, "Inbox.imm"), FileMode.Open, FileAccess.Read, FileShare.None), sent As New FileStream(Path.Combine(store, "Sent Items.imm"), FileMode.Open, FileAccess.Read, FileShare.None)
                done = Export(w, "", False)
            End Using
            ' The export stops at the first of them, so the folders after it are never made.
            Assert.Empty(Directory.GetFiles(done, "*", SearchOption.AllDirectories))
            Assert.InRange(Directory.GetDirectories(done).Length, 1, 2)
        Next
    End Sub

    <Fact>
    Public Sub CancelDuringAnOlderFormatExportShowsTheMainWindowWithTheOlderBooksRead()
        Dim w As IncrediBackup.exportEML = Wizard("Bruno Keller", False)
        ' The click lands while the first message is shown, the folder's index file still open.
        Dim cancel As EventHandler = Sub() CallPrivate(w, "Button1_Click", Nothing, EventArgs.Empty)
        AddHandler w.Controls.Find("Label3", True)(0).TextChanged, cancel
        Export(w, "", False)
        ' Showing the main window again makes it read the identities anew through its
        ' VisibleChanged handler, and the older book must still come back whole.
        Dim bruno As IncrediBackup.AccountHeader = MainWindow().mAccounts.mesComptesMail.Single(Function(a) a.identity = "Bruno Keller")
        Assert.Equal(New String() {"Bob Stone", "Carla Diaz", "Dan Wu"}, bruno.myBook.mesAddressesIMH.Select(Function(c) c.NomAffichage).ToArray())
    End Sub

    <Fact>
    Public Sub TrialModeStopsTheExportAtTheLimitInBothFormats()
        Dim limite As Reflection.FieldInfo = app.GetType("IncrediBackup.variables").GetField("limite")
        ' The trial limit is set to one message; Finally puts back 50, since this shared field
        ' outlives the test.
        limite.SetValue(Nothing, 1)
        Try
            Dim done As String = Export(Wizard("Alice Martin", True), "", False)
            ' With the limit at 1, the database identity's export stops after its first written
            ' message (00002, since 00001 is deleted and skipped), so Sent Items is never made.
            Assert.Equal(New String() {"00002 - Quarterly report.eml"}, Names(Path.Combine(done, "Inbox")))
            Assert.False(Directory.Exists(Path.Combine(done, "Sent Items")))
            done = Export(Wizard("Chloe Petit", True), "", False)
            Assert.Equal(New String() {"00001 - Dejeuner vendredi.eml"}, Names(Path.Combine(done, "Inbox")))
        Finally
            limite.SetValue(Nothing, 50)
        End Try
    End Sub

    <Fact>
    Public Sub AttachmentLineBecomesBase64AndANameOutsideAttachmentsIsRefused()
        Dim w As IncrediBackup.exportEML = Wizard("Alice Martin", False)
        Dim store As String = Path.Combine(folder, "Identities", "{5a3f0c11-2b7e-4d19-9c41-0000000000a1}", "Message Store")
        Dim mark As String = "----------[%ImFilePath%]----------"
        Dim raw As String = "Subject: x" & vbCrLf & mark & "report.txt" & vbCrLf & mark & "..\Inbox.imm" & vbCrLf & mark & "../Inbox.imm" & vbCrLf & "end" & vbCrLf
        File.WriteAllText(Path.Combine(store, "Test.imm"), raw)
        ' openEmail is called directly, with 0 and the store's full length so all of Test.imm is
        ' read as one message, subject x, and number 7, which becomes 00007 in the file name.
        CallPrivate(w, "openEmail", "0", raw.Length.ToString, "x", 7, "Test", output)
        Dim report As String = Convert.ToBase64String(File.ReadAllBytes(Path.Combine(store, "Attachments", "report.txt")))
        ' The line naming report.txt becomes that file's bytes in base64, both lines naming a path
        ' above Attachments are dropped, and the message ends with an extra CRLF.
        Assert.Equal("Subject: x" & vbCrLf & report & vbCrLf & "end" & vbCrLf & vbCrLf, File.ReadAllText(Path.Combine(output, "00007 - x.eml")))
    End Sub
End Class
