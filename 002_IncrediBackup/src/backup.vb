#Region "Imports"

Imports System.IO
Imports System.Threading
Imports Ionic.Zip
Imports Microsoft.Win32

#End Region

Public Class backup

#Region "Variables"

    ''' <summary>
    ''' Set by Cancel or by closing the form. The zip progress handlers turn it into e.Cancel. It is
    ''' reset to False when step three starts.
    ''' </summary>
    Private _saveCanceled As Boolean
    ''' <summary>
    ''' Entries written so far during the save. It is shown in the final status, and plus one it
    ''' gives the index of the entry being compressed.
    ''' </summary>
    Private _nFilesCompleted As Long
    Private _nFilesAdded As Long
    ''' <summary>
    ''' Files found on disk in the identity folder and in each existing content folder, counted
    ''' before adding. It sets ProgressBar1's range (five times this) and the "added n of m" label.
    ''' </summary>
    Private _nEntriesToAdd As Long
    ''' <summary>
    ''' Together with the next field, sums the sizes of the written entries to give the compression
    ''' percentage in SaveCompleted.
    ''' </summary>
    Private _totalBytesAfterCompress As Long
    Private _totalBytesBeforeCompress As Long
    ''' <summary>
    ''' Entry count of the archive just before saving, shown as the total in the per-entry compress
    ''' status.
    ''' </summary>
    Private _entriesToZip As Long
    ''' <summary>
    ''' Number of halvings needed to fit the current entry's byte total into ProgressBar2's Integer
    ''' range. BytesTransferred is shifted right by this count.
    ''' </summary>
    Private _progress2MaxFactor As Long

    Private currentUserString As String
    Private currentUserID As String
    ' The ids of the identities listed in List1, in list order.
    Private listIds As New List(Of String)
    ''' <summary>
    ''' Chosen output folder. DoSave appends a trailing backslash if one is missing.
    ''' </summary>
    Private currentOutPath As String
    ''' <summary>
    ''' True from just before the registry dump until the save completes or fails. While it is set,
    ''' FormClosing cancels any close.
    ''' </summary>
    Private exportation As Boolean
    ''' <summary>
    ''' Makes ProgressBar2 switch to marquee once, at the first added entry. SetAddProgressBars
    ''' clears it.
    ''' </summary>
    Private bMarqueeStarted As Boolean

    ''' <summary>
    ''' Path of RegDetails.txt, which the registry dump methods append to.
    ''' </summary>
    Private currentRegDetailsPath As String
    Private _workerThread As System.Threading.Thread
    Public Declare Function GetSystemTime Lib "kernel32.dll" () As Integer

    ''' <summary>
    ''' Wizard step from 1 to 3. affichePanel shows the matching group box, and reaching 3 starts
    ''' the backup.
    ''' </summary>
    Dim StepInt As Integer = 1
    ''' <summary>
    ''' Index of the chosen identity in both List1 and listIds.
    ''' </summary>
    Dim currentUser As Integer
    Dim cheminSortie As String
    Dim mcancel As Boolean = False

#End Region

    ''' <summary>
    ''' Resets the wizard to step one and refills List1 from main.mAccounts. The state set here and
    ''' in Button2_Click is what DoSave reads later.
    ''' </summary>
    Public Sub initialisation()

        Call main.retrieveAccounts()

        ' Both lists are cleared together so that a List1 index still picks the matching id in
        ' listIds.
        List1.Items.Clear()
        listIds.Clear()
        Me._saveCanceled = False
        Me.StepInt = 1
        Call affichePanel()

        cheminSortie = ""
        currentUser = -1
        currentUserString = ""
        currentUserID = ""
        currentOutPath = ""

        ' Next stays disabled until List1_SelectedIndexChanged sees a selection.
        Button2.Enabled = False
        ProgressBar1.Value = 0
        ProgressBar2.Value = 0

        Me.Button2.Visible = True

        exportation = False

        'add identities
        Dim iCurrentAccount As Integer
        Dim currentIdentity As String
        For iCurrentAccount = 0 To main.mAccounts.nBAccounts - 1
            currentIdentity = main.mAccounts.mesComptesMail(iCurrentAccount).id
            ' Identities whose key is missing or whose IsValid is 0 are left out of both lists.
            If Not CheckifIdentityIsValid(currentIdentity) Then
                Continue For
            End If

            List1.Items.Add(main.mAccounts.mesComptesMail(iCurrentAccount).identity)
            listIds.Add(currentIdentity)
        Next

        Return
    End Sub

    ''' <summary>
    ''' While a save runs, the close is refused so the worker thread can finish. Otherwise closing
    ''' acts like Cancel and returns to the main window.
    ''' </summary>
    Private Sub backup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If exportation = True Then
            e.Cancel = True
        Else
            Me._saveCanceled = True
            main.Visible = True
            Me.Visible = False

        End If

    End Sub

    Private Sub backup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = functionsModule.GetLangString("BackupCaption")
        Label1.Text = functionsModule.GetLangString("BackupTitle")
        Label2.Text = functionsModule.GetLangString("BackupSubTitle")
        Label3.Text = functionsModule.GetLangString("BackupInPrgoress")
        Label4.Text = functionsModule.GetLangString("BackupPrgoressWait")
        Label7.Text = functionsModule.GetLangString("BackupSelectLocation")
        Label6.Text = functionsModule.GetLangString("BackupSelectIdentity")
        lblStatus.Text = functionsModule.GetLangString("OverallProgress")
        LblStatus2.Text = functionsModule.GetLangString("CurrFile")

        Button2.Text = functionsModule.GetLangString("BtnNext")
        Button3.Text = functionsModule.GetLangString("BtnCancel")
        Me.Update()

        Return
    End Sub

    ''' <summary>
    ''' Marks the backup canceled and returns to main. During a save, Close is refused by
    ''' FormClosing, but the flag makes the next progress event cancel the zip.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Me._saveCanceled = True
        main.Visible = True
        Me.Visible = False
        Me.Close()

        Return
    End Sub

    ''' <summary>
    ''' Enables Next once an item is selected. Clearing the selection does not disable it again
    ''' here.
    ''' </summary>
    Private Sub List1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged

        If List1.SelectedIndex >= 0 Then
            Button2.Enabled = True
        End If

        Return
    End Sub

    ''' <summary>
    ''' Next button. At step 1 it stores the selection; since Next is only enabled after a
    ''' selection, SelectedIndex is not -1. At step 2 it stays put unless the chosen folder exists.
    ''' It then advances and shows the next panel.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If StepInt = 1 Then
            currentUser = List1.SelectedIndex
            currentUserString = List1.SelectedItem.ToString()
            currentUserID = listIds(currentUser)
        End If

        If StepInt = 2 Then
            If String.IsNullOrEmpty(explorerdir1.SelectedFolder) Then
                Return
            End If

            If Not FolderExists(explorerdir1.SelectedFolder) Then
                Return
            End If

            currentOutPath = explorerdir1.SelectedFolder
        End If

        StepInt += 1
        Call affichePanel()

        Return
    End Sub

    ''' <summary>
    ''' Returns True when the identity's key exists and its IsValid value is missing (default 1) or
    ''' nonzero. For example, IsValid = 0 gives False. A missing key throws and is caught, leaving
    ''' the result False.
    ''' </summary>
    Private Function CheckifIdentityIsValid(ByVal sCurrentExistingIdentity As String) As Boolean
        CheckifIdentityIsValid = False
        'Get the identityvalid key
        Dim identity As RegistryKey
        Dim test As Integer = 1
        Try
            identity = Registry.CurrentUser.OpenSubKey("Software\Incredimail\Identities\" & sCurrentExistingIdentity)
            If (identity Is Nothing) Then
                Throw New System.InvalidOperationException("Invalid Operation")
            End If
            test = CInt(identity.GetValue("IsValid", 1))
            identity.Close()
            If (test <> 0) Then
                CheckifIdentityIsValid = True
            Else
                CheckifIdentityIsValid = False
            End If
        Catch excep As System.Exception
        End Try
    End Function

    ''' <summary>
    ''' Shows the group box for StepInt. Step three hides Next, resets the counters and starts
    ''' DoSave on a separate thread, so the form keeps handling events while the zip is built.
    ''' </summary>
    Private Sub affichePanel()

        If StepInt = 1 Then
            GroupBox1.Visible = True
            GroupBox2.Visible = False
            GroupBox3.Visible = False
            Return
        End If

        If StepInt = 2 Then
            GroupBox1.Visible = False
            GroupBox2.Visible = True
            GroupBox3.Visible = False
            Return
        End If

        If StepInt = 3 Then
            GroupBox1.Visible = False
            GroupBox2.Visible = False
            GroupBox3.Visible = True

            Button2.Visible = False

            Me._saveCanceled = False
            Me._nFilesCompleted = 0
            Me._nFilesAdded = 0

            Me._totalBytesAfterCompress = 0
            Me._totalBytesBeforeCompress = 0
            Me._workerThread = New System.Threading.Thread(AddressOf Me.DoSave)
            Me._workerThread.Name = "Zip incredimail thread"
            Me._workerThread.Start()


            Return
        End If


    End Sub
    ''' <summary>
    ''' Runs on the worker thread. It picks a free archive name, dumps the identity's registry data,
    ''' queues the files and saves. Any failing statement jumps to saveError.
    ''' </summary>
    Private Sub DoSave()

        ' A failing statement stops the backup, and SaveFailed tells the user why.
        On Error GoTo saveError

        Using zip As New ZipFile()
            zip.UseUnicodeAsNecessary = True

            ' Zip64 headers are written for every entry, so the classic zip size limits do not
            ' apply to large mail stores.
            zip.UseZip64WhenSaving = Zip64Option.Always

            ' Mid(s, s.Length, 1) is the last character of the path.
            If Mid(currentOutPath, currentOutPath.Length, 1) <> "\" Then currentOutPath = currentOutPath & "\"

            Dim chemindefaut As String
            ' The name is year, month and day with month and day padded by "#00" to two digits,
            ' then the identity name. For example, month 3 becomes "03".
            chemindefaut = currentOutPath + Now.Year.ToString + "-" + Format(Now.Month, "#00") + "-" + Format(Now.Day, "#00") + "- IncrediBackup - " + currentUserString + ".ibk"
            Dim nameTaken As Boolean = True
            Dim increment As Integer = 0

            ' If the plain name exists, suffixes " (0)", " (1)" and so on are tried in turn until
            ' FileExist reports a free name.
            While nameTaken = True

                nameTaken = functionsModule.FileExist(chemindefaut)
                If nameTaken = True Then
                    chemindefaut = currentOutPath + Now.Year.ToString + "-" + Format(Now.Month, "#00") + "-" + Format(Now.Day, "#00") + "- IncrediBackup - " + currentUserString + " (" + increment.ToString + ").ibk"
                    increment += 1
                End If
            End While

            Dim internalBackupData As String = variables.appPath
            If Mid(internalBackupData, internalBackupData.Length, 1) <> "\" Then internalBackupData = internalBackupData & "\"

            ' Folder names relative to appPath, separated by semicolons in the resource string.
            Dim listfolderT() As String = Split(My.Resources.Strings.IncludeFoldersInZip, ";")

            ' Returning here leaves the Using block, which disposes the zip. exportation is still
            ' False, so the form can close.
            If Not FolderExists(internalBackupData) Then Return


            ' Set before any file or registry work, so closing is blocked from here on. SaveFailed
            ' or SaveCompleted clears it.
            exportation = True

            ' Track the save progress events with this handler
            AddHandler zip.SaveProgress, AddressOf Me.zip_SaveProgress
            AddHandler zip.AddProgress, AddressOf Me.zip_AddProgress

            Dim folderidentity As String = internalBackupData & "Identities\" & currentUserID
            currentRegDetailsPath = folderidentity & "\RegDetails.txt"
            Dim sr As System.IO.FileStream
            ' Creates or empties RegDetails.txt so the appends below start from an empty file. If
            ' the identity folder is absent, this fails and the error goes to saveError.
            sr = System.IO.File.Create(currentRegDetailsPath)

            sr.Close()

            ' Line order in the file is the id first, then the identity key's own values, then the
            ' Accounts and Accounts_New trees.
            Me.BackupIdentityId()

            ' If the identity key is missing, the Nothing reaches BackupKeyValues, that call
            ' fails, and the backup ends through saveError.
            Using identityKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Incredimail\Identities\" & currentUserID)
                Me.BackupKeyValues(identityKey)
            End Using

            Dim regKeyData As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Incredimail\Identities\" & currentUserID & "\Accounts")
            If regKeyData IsNot Nothing Then
                Me.BackupKey(regKeyData)
            End If

            ' Backup also the Accounts_new key if it exists
            regKeyData = Registry.CurrentUser.OpenSubKey("Software\Incredimail\Identities\" & currentUserID & "\Accounts_New")
            If regKeyData IsNot Nothing Then
                Me.BackupKey(regKeyData)
            End If


            ' Counted after RegDetails.txt is written, so the file is included in the total.
            Me._nEntriesToAdd = System.IO.Directory.GetFiles(folderidentity, "*.*", IO.SearchOption.AllDirectories).Length
            Dim Currentfolder As String

            ' This will allow us to label the Add progress bar with the number files of added
            Dim i As Integer = 0
            For i = 0 To listfolderT.Length - 1
                Currentfolder = internalBackupData & listfolderT(i)
                If FolderExists(Currentfolder) Then

                    Me._nEntriesToAdd += System.IO.Directory.GetFiles(Currentfolder, "*.*", IO.SearchOption.AllDirectories).Length

                End If
            Next

            ' The range must be set before adding starts, because each added entry steps
            ' ProgressBar1.
            SetAddProgressBars()
            ' The whole identity folder, recursively, is stored under Identities\Identity whatever
            ' the identity's id.
            zip.UpdateSelectedFiles("*.*", Path.GetFullPath(folderidentity), "Identities\Identity", True)

            For i = 0 To listfolderT.Length - 1
                Currentfolder = internalBackupData & listfolderT(i)
                If FolderExists(Currentfolder) Then

                    ' Each content folder is stored under Content\ plus its name, skipping five
                    ' named .ims files through DotNetZip's selection criteria.
                    zip.UpdateSelectedFiles("name != im2.ims and name != premium.ims and name != authentic_wood.ims and name != frosted.ims and name != 3d_effects.ims", Path.GetFullPath(Currentfolder), "Content\" & listfolderT(i), True)

                End If
            Next


            variables.ZipLocation = chemindefaut

            zip.TempFileFolder = Nothing

            ' Get the total number of entries this zip file will have
            Me._entriesToZip = zip.EntryFileNames.Count

            ' Both calls leave ProgressBar2 at Maximum 1. StepEntryProgress treats that as the
            ' sign to size the bar for a new entry.
            Me.SetProgressBar2ForSave()
            Me.SetSaveProgressBars()

            ' Save the file.
            zip.Save(chemindefaut)

        End Using

        Return

' Reached only through On Error. Err.Description holds the message of the statement that failed.
saveError:
        SaveFailed(Err.Description)

    End Sub
    ''' <summary>
    ''' These three delegates let each handler call itself again on the UI thread through Invoke.
    ''' </summary>
    Private Delegate Sub SaveEntryProgress(ByVal e As SaveProgressEventArgs)
    Private Delegate Sub RunCurrentFileProgress()
    Private Delegate Sub AddEntryProgress(ByVal e As AddProgressEventArgs)
    ''' <summary>
    ''' Passes the save events to the UI updaters and ignores the other event types. The cancel
    ''' check comes after dispatch, so the current event is still shown.
    ''' </summary>
    Private Sub zip_SaveProgress(ByVal sender As Object, ByVal e As SaveProgressEventArgs)
        Select Case e.EventType

            Case ZipProgressEventType.Saving_AfterWriteEntry
                StepArchiveProgress(e)
            Case ZipProgressEventType.Saving_Completed
                SaveCompleted()
            Case ZipProgressEventType.Saving_EntryBytesRead
                StepEntryProgress(e)
        End Select
        If Me._saveCanceled Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Steps ProgressBar1 by 4 for each written entry. Adding used a step of 1 against a range of
    ''' five per file, so adding fills a fifth and saving the rest. For example, 10 files give
    ''' Maximum 50: adding reaches 10 and ten saves of 4 reach 50. This holds when the entry count
    ''' equals the files counted.
    ''' </summary>
    Private Sub StepArchiveProgress(ByVal e As SaveProgressEventArgs)
        If Me.ProgressBar1.InvokeRequired Then
            Me.ProgressBar1.Invoke(New SaveEntryProgress(AddressOf StepArchiveProgress), New Object() {e})

        Else


            If Not Me._saveCanceled Then

                Me._nFilesCompleted += 1
                Me.ProgressBar1.PerformStep()

                ' Update counters
                Me._totalBytesAfterCompress += e.CurrentEntry.CompressedSize
                Me._totalBytesBeforeCompress += e.CurrentEntry.UncompressedSize
                ' Putting Maximum back to 1 marks ProgressBar2 so that the next entry's first byte
                ' event recomputes its scale.
                ProgressBar2.Value = 1
                Me.ProgressBar2.Maximum = 1
                Me.Update()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reports the entry count and the compressed size as a percentage of the original. For
    ''' example, 40 of 100 bytes shows 40. It then returns to the main window.
    ''' </summary>
    Private Sub SaveCompleted()
        If (Me.lblStatus.InvokeRequired) Then
            Me.lblStatus.Invoke(New MethodInvoker(AddressOf SaveCompleted))
            Return
        End If
        Me.lblStatus.Text = String.Format(GetLangString("DoneBackupNumFiles"), Me._nFilesCompleted, (Me._totalBytesAfterCompress / CDbl(Me._totalBytesBeforeCompress)) * 100)

        Me.Visible = False
        main.Visible = True

        SaveBackupTImestamp()
        ' exportation is cleared only after the OpenZipFolder dialog returns.
        OpenZipFolder.ShowDialog()
        exportation = False
        ' From here on, errors are ignored so that the demo counter update cannot end this method.
        On Error Resume Next

        ' In demo mode, increments Nb_Backup and stores it as a string value, creating the two
        ' keys first if they are missing.
        If Demo = True Then

            Nb_Backup = Nb_Backup + 1
            Dim Motcle As RegistryKey
            Motcle = Registry.CurrentUser.OpenSubKey("Software\IE", True)
            If Motcle Is Nothing Then Motcle = Registry.CurrentUser.CreateSubKey("Software\IE")
            Motcle = Registry.CurrentUser.OpenSubKey("Software\IE\Krnl386", True)
            If Motcle Is Nothing Then Motcle = Registry.CurrentUser.CreateSubKey("Software\IE\Krnl386")
            Motcle.SetValue("func1", Nb_Backup.ToString)

        End If
        ResetState()


    End Sub
    ''' <summary>
    ''' Ends a backup whose archive could not be written: the wizard gives way to the main window, as
    ''' after a completed save, and the user is told the reason.
    ''' </summary>
    Private Sub SaveFailed(ByVal reason As String)
        If (Me.lblStatus.InvokeRequired) Then
            Me.lblStatus.Invoke(New Action(Of String)(AddressOf SaveFailed), reason)
            Return
        End If
        ' Cleared first so the form can be closed again once the user has read the message.
        exportation = False
        Me.Visible = False
        main.Visible = True
        MsgBox(reason, MsgBoxStyle.Critical, GetLangString("MainCaption"))
    End Sub
    ''' <summary>
    ''' Stores the current UTC time as whole seconds since 1970 in IBTime under the identity's key.
    ''' Convert.ToUInt64 rounds any fractional second.
    ''' </summary>
    Private Sub SaveBackupTImestamp()
        Dim timeStamp As UInt64 = 0
        Dim nt As DateTime = DateTime.UtcNow
        Dim epoch As New System.DateTime(1970, 1, 1, 0, 0, 0, 0)

        Dim span As TimeSpan = (nt - epoch)
        timeStamp = Convert.ToUInt64(span.TotalSeconds)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Incredimail\Identities\" & currentUserID, "IBTime", timeStamp, RegistryValueKind.DWord)
    End Sub
    Private Sub ResetState()

    End Sub
    ''' <summary>
    ''' On an entry's first byte event (Maximum still 1), halves the entry's byte total until it
    ''' fits in Int32 and counts the halvings. For example, 6,442,450,944 bytes halves twice to
    ''' 1,610,612,736, giving factor 2, so 1,000,000,000 bytes transferred shows as 250,000,000.
    ''' </summary>
    Private Sub StepEntryProgress(ByVal e As SaveProgressEventArgs)
        If Me.ProgressBar2.InvokeRequired Then
            Me.ProgressBar2.Invoke(New SaveEntryProgress(AddressOf StepEntryProgress), New Object() {e})
            Return
        End If
        If Me._saveCanceled Then Return


        If ProgressBar2.Maximum = 1 Then
            Dim maxRange As Long = e.TotalBytesToTransfer
            Dim maxLimit As Long = &H7FFFFFFF
            Me._progress2MaxFactor = 0
            Do While maxRange > maxLimit
                maxRange = CLng(maxRange / 2)
                Me._progress2MaxFactor += 1
            Loop
            If CInt(maxRange) < 0 Then
                maxRange = maxRange * -1
            End If
            ProgressBar2.Maximum = CInt(maxRange)

            ' Shows the current entry's index counting from one, since _nFilesCompleted counts
            ' entries already written.
            Me.lblStatus.Text = String.Format(GetLangString("OverallCompress"), Me._nFilesCompleted + 1, Me._entriesToZip)
            LblStatus2.Text = GetLangString("CurrCompressFile") & e.CurrentEntry.FileName
            Me.Update()
        End If

        Dim xferred As Int32 = CInt(e.BytesTransferred >> CInt(Me._progress2MaxFactor))

        ' Clamped so the value never exceeds Maximum, which would throw.
        ProgressBar2.Value = CInt(IIf(xferred >= ProgressBar2.Maximum, ProgressBar2.Maximum, xferred))
        Me.Update()

    End Sub
    ''' <summary>
    ''' Adding_Started and the first Adding_AfterAddEntry switch ProgressBar2 to marquee. Each added
    ''' entry then steps ProgressBar1, and Adding_Completed does nothing.
    ''' </summary>
    Private Sub zip_AddProgress(ByVal sender As Object, ByVal e As AddProgressEventArgs)
        Select Case e.EventType

            Case ZipProgressEventType.Adding_Started
                Me.RunCurrentAddedFileProgress()
            Case ZipProgressEventType.Adding_AfterAddEntry
                If Not Me.bMarqueeStarted Then
                    Me.RunCurrentAddedFileProgress()
                    Me.bMarqueeStarted = True
                End If
                Me.StepAddEntryProgress(e)


            Case ZipProgressEventType.Adding_Completed
        End Select
        If Me._saveCanceled Then
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Adds one step of 1 per added entry and shows the running count against _nEntriesToAdd along
    ''' with the entry name.
    ''' </summary>
    Private Sub StepAddEntryProgress(ByVal e As AddProgressEventArgs)
        If Me.ProgressBar1.InvokeRequired Then
            Me.ProgressBar1.Invoke(New AddEntryProgress(AddressOf StepAddEntryProgress), New Object() {e})
            Return
        End If
        If Not Me._saveCanceled Then
            Me._nFilesAdded += 1
            Me.ProgressBar1.PerformStep()
            Me.lblStatus.Text = String.Format(GetLangString("OverallAdding"), Me._nFilesAdded, Me._nEntriesToAdd)
            LblStatus2.Text = GetLangString("CurrAddFile") & e.CurrentEntry.FileName
            Me.Update()
        End If
    End Sub
    ''' <summary>
    ''' Save phase: each written entry moves ProgressBar1 by 4. ProgressBar2 is set to Maximum 1 as
    ''' the new-entry marker.
    ''' </summary>
    Private Sub SetSaveProgressBars()
        If ProgressBar1.InvokeRequired Then
            ProgressBar1.Invoke(New MethodInvoker(AddressOf SetSaveProgressBars))
            Return
        End If
        ProgressBar1.Step = 4

        ProgressBar2.Value = 0
        ProgressBar2.Minimum = 0
        ProgressBar2.Maximum = 1
        ProgressBar2.Step = 2
    End Sub
    ''' <summary>
    ''' Switches ProgressBar2 from the marquee used while adding back to blocks, so it can show byte
    ''' progress for each entry.
    ''' </summary>
    Private Sub SetProgressBar2ForSave()

        If ProgressBar2.InvokeRequired Then
            ProgressBar2.Invoke(New MethodInvoker(AddressOf SetProgressBar2ForSave))
            Return
        End If
        ProgressBar2.MarqueeAnimationSpeed = 100

        ProgressBar2.Value = 0
        ProgressBar2.Minimum = 0
        ProgressBar2.Maximum = 1
        ProgressBar2.Step = 2
        ProgressBar2.Style = ProgressBarStyle.Blocks

    End Sub

    ''' <summary>
    ''' Range is five units per counted file with a step of 1, leaving four units per file for the
    ''' save phase.
    ''' </summary>
    Private Sub SetAddProgressBars()
        If ProgressBar1.InvokeRequired Then
            ProgressBar1.Invoke(New MethodInvoker(AddressOf SetAddProgressBars))
            Return
        End If
        ProgressBar1.Value = 0
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = CInt(Me._nEntriesToAdd * 5)
        ProgressBar1.Step = 1
        Me.bMarqueeStarted = False
    End Sub
    ''' <summary>
    ''' Shows a moving animation on ProgressBar2 while files are being queued.
    ''' </summary>
    Private Sub RunCurrentAddedFileProgress()
        If ProgressBar2.InvokeRequired Then
            ProgressBar2.Invoke(New RunCurrentFileProgress(AddressOf RunCurrentAddedFileProgress))
            Return
        End If

        ProgressBar2.Style = ProgressBarStyle.Marquee
    End Sub
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub

    ''' <summary>
    ''' Appends the identity id as the first line of the freshly emptied RegDetails.txt.
    ''' </summary>
    Private Sub BackupIdentityId()
        Using sr As New StreamWriter(currentRegDetailsPath, True)
            sr.WriteLine(currentUserID)
        End Using
    End Sub

    ''' <summary>
    ''' Appends one record per value: the full key name, the value name and the kind as an integer.
    ''' A Binary value then adds its length and one line per byte; any other value is written as
    ''' text. For example, a 3-byte Binary value takes 7 lines.
    ''' </summary>
    Private Sub BackupKeyValues(ByVal [regKey] As RegistryKey)
        Using sr As New StreamWriter(currentRegDetailsPath, True)
            Dim valueNames() As String = [regKey].GetValueNames()
            For Each strValueName As String In valueNames

                sr.WriteLine(regKey.Name)
                sr.WriteLine(strValueName)

                Dim kind As RegistryValueKind = [regKey].GetValueKind(strValueName)
                sr.WriteLine(CInt(kind))

                If RegistryValueKind.Binary = kind Then
                    Dim byteValues As Byte() = DirectCast([regKey].GetValue(strValueName), Byte())
                    sr.WriteLine(byteValues.Length)
                    For Each singleByteData As Byte In byteValues
                        sr.WriteLine(CInt(singleByteData))
                    Next
                Else
                    sr.WriteLine([regKey].GetValue(strValueName))
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Depth first: a key's values are written before those of its subkeys. The Nothing check ends
    ''' a branch whose subkey could not be opened. Each key is closed once its branch is written.
    ''' </summary>
    Private Sub BackupKey(ByVal regKey As RegistryKey)
        If regKey Is Nothing Then
            Return
        End If

        BackupKeyValues(regKey)
        For Each strSubKeyName As String In regKey.GetSubKeyNames()
            BackupKey(regKey.OpenSubKey(strSubKeyName))
        Next
        regKey.Close()
    End Sub

End Class
