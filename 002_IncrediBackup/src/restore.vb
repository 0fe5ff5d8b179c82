Imports System.IO

''' <summary>
''' Wizard form that restores a mail identity from a .ibk backup archive. initialisation fills List1
''' with a "new identity" entry followed by the valid existing identities, then advances to the
''' selection step. Button2_Click asks for the target and the archive, then moves to step 3, where
''' affichePanel starts DoSave on a worker thread. DoSave unzips into the application folder, swaps
''' identity folders, runs the content importer and replays saved registry values. It reports back
''' through Invoke-marshalled helpers (updateStatus, RunProgressImporting, FinSuccess, finError,
''' finseul). The flags exportation and _saveCanceled are shared between the UI thread and the
''' worker to block closing and to request cancellation.
''' </summary>
Public Class restore

    ''' <summary>
    ''' Set by Cancel or close; DoSave checks it before each entry and stops extracting when it is
    ''' True.
    ''' </summary>
    Private _saveCanceled As Boolean
    Private _nFilesCompleted As Long
    Private _totalBytesAfterCompress As Long
    Private _totalBytesBeforeCompress As Long
    ''' <summary>
    ''' Number of entries in the archive, used as the progress bar maximum.
    ''' </summary>
    Private _entriesToZip As Long
    Private _progress2MaxFactor As Long

    Private currentUserString As String
    Private currentUserID As String
    Private currentOutPath As String
    ''' <summary>
    ''' True while DoSave is extracting or importing; the Cancel button and form closing only
    ''' request cancellation while it is set.
    ''' </summary>
    Private exportation As Boolean
    ''' <summary>
    ''' Full path of the .ibk archive chosen in Button2_Click and read by DoSave.
    ''' </summary>
    Private myOutZip As String

    Private justHadByteUpdate As Boolean = False

    ''' <summary>
    ''' Count of entries extracted so far; drives the progress bar value.
    ''' </summary>
    Private _currentind As Long = 0
    Private _currentFileName As String

    Private _workerThread As System.Threading.Thread

    ''' <summary>
    ''' Wizard step: 1 is the intro, 2 is identity and archive selection, 3 is the running restore;
    ''' affichePanel shows the matching group box.
    ''' </summary>
    Private StepInt As Integer = 2

    Private currentUser As Integer
    Private cheminSortie As String

    Private mcancel As Boolean = False
    ' The ids of the identities listed in List1 after its first line, in list order.
    Private listIds As New List(Of String)


    Public Sub initialisation()

        ' Accounts are reloaded first, so the list reflects the registry as it is now.
        My.Forms.main.retrieveAccounts()

        List1.Items.Clear()
        listIds.Clear()

        'remise à 0
        Me._saveCanceled = False
        ' Step is reset to 1 here, and the Button2_Click call at the end moves it to 2 without any
        ' prompts.
        StepInt = 1
        affichePanel()

        cheminSortie = ""

        currentUser = -1
        currentUserString = ""
        currentUserID = ""
        currentOutPath = ""

        Button2.Enabled = True

        ProgressBar2.Value = 0
        ProgressBar2.MarqueeAnimationSpeed = 100
        Me._currentind = 0
        Me._currentFileName = ""
        Button2.Visible = True

        exportation = False
        myOutZip = ""

        'On remplit la liste
        Dim identityId As String
        Dim idAccind As Integer

        ' Index 0 is always "restore as new identity", so each existing identity at list index n
        ' maps to listIds(n - 1).
        List1.Items.Add(GetLangString("RestoreNewIdentity"))
        List1.Focus()

        ' Preselects the new identity entry, so Next always has a selection.
        List1.SetSelected(0, True)
        Button2.Enabled = True

        For idAccind = 0 To My.Forms.main.mAccounts.nBAccounts - 1

            identityId = My.Forms.main.mAccounts.mesComptesMail(idAccind).id

            'Do not add unexisting Identities. They do not contain accountsAll
            If Me.CheckifIdentityIsValid(identityId) Then List1.Items.Add(My.Forms.main.mAccounts.mesComptesMail(idAccind).identity) : listIds.Add(identityId)

        Next idAccind
        ' With StepInt at 1, this only increments the step to 2 and shows the selection panel.
        Button2_Click(Me, EventArgs.Empty)


    End Sub

    Private Sub backup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If exportation Then
            ' Closing is refused while a restore is running, so the worker thread never outlives
            ' the visible form.
            e.Cancel = True
            Return
        End If
        Me._saveCanceled = True
        My.Forms.main.Visible = True
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Returns True when the identity key exists and its IsValid value is nonzero or absent, since
    ''' a missing value defaults to 1. A missing key throws inside the Try, and the function then
    ''' falls through and returns the default False.
    ''' </summary>
    Private Function CheckifIdentityIsValid(ByVal sCurrentExistingIdentity As String) As Boolean

        Dim bIsValid As Boolean = False
        Dim tmpRegVal As Integer = 1
        Dim identityKey As Microsoft.Win32.RegistryKey

        Try

            identityKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Incredimail\Identities\" & sCurrentExistingIdentity)

            If identityKey Is Nothing Then Throw New InvalidOperationException("Invalid Operation")

            tmpRegVal = CType(identityKey.GetValue("IsValid", 1), Integer)
            identityKey.Close()
            If tmpRegVal Then bIsValid = True

            Return bIsValid

        Catch ex As Exception

        End Try

    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If exportation Then
            ' During a restore this only flags cancellation; DoSave notices it at the next entry
            ' and ends through finseul.
            Me._saveCanceled = True
            Return
        End If
        Me._saveCanceled = True
        My.Forms.main.Visible = True
        Me.Visible = False
    End Sub

    Private Sub List1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged
        If List1.SelectedIndex >= 0 Then
            Button2.Enabled = True
        End If
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        If StepInt = 1 Then

            'Step2
        End If


        If StepInt = 2 Then

            ' DO A Step3
            sChosenResotreIndetityGUID = ""
            ' Example: selecting list index 3 gives currentUser 3 and currentUserID listIds(2),
            ' the third valid identity.
            currentUser = List1.SelectedIndex
            currentUserString = List1.SelectedItem.ToString
            nSelectedIndex = List1.SelectedIndex

            If nSelectedIndex <> 0 Then
                currentUserID = listIds(currentUser - 1)
                Dim resultat As New Integer
                resultat = MsgBox(String.Format(GetLangString("RestoreExistingWarn"), currentUserString, currentUserString), MsgBoxStyle.OkCancel, GetLangString("MainCaption"))
                If resultat <> MsgBoxResult.Ok Then
                    Exit Sub
                End If
            End If

            Dim ibValid As Boolean = False
            Dim bCancel As Boolean = False
            od1.Title = GetLangString("RestoreSelectIBIdentity")
            od1.Filter = GetLangString("IBFileStypes")
            ' Loops until a file with a .ibk extension is picked (case-insensitive) or the dialog
            ' is cancelled; other extensions show a warning and reopen the dialog.
            While (Not ibValid And Not bCancel)

                od1.FileName = ""
                If od1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If Path.GetExtension(od1.FileName).ToLower = ".ibk" Then ibValid = True
                    If Not (ibValid) Then MsgBox(GetLangString("IBFileNotValid"), MsgBoxStyle.OkOnly, GetLangString("MainCaption"))

                Else : bCancel = True

                End If
            End While

            ' An empty name means the dialog was cancelled; either case returns to the main form
            ' without restoring.
            If od1.FileName = "" Or Not FileExist(od1.FileName) Then

                Me._saveCanceled = True

                My.Forms.main.Visible = True

                Me.Visible = False

                Exit Sub

            End If

            Dim result As Long = MsgBox(GetLangString("RestoreConfirm"), MsgBoxStyle.OkCancel, GetLangString("MainCaption"))
            If result = MsgBoxResult.Ok Then
                myOutZip = od1.FileName
            Else
                Me._saveCanceled = True
                My.Forms.main.Visible = True
                Me.Visible = False
                Exit Sub
            End If

        End If

        ' Reached after a confirmed choice at step 2, which becomes step 3 and starts the restore.
        StepInt = StepInt + 1
        affichePanel()

    End Sub


    Private Sub affichePanel()
        'appelée à chaque étape
        If StepInt = 1 Then
            GroupBox1.Visible = True
            GroupBox2.Visible = False
            GroupBox3.Visible = False
        ElseIf StepInt = 2 Then
            GroupBox1.Visible = False

            GroupBox2.Visible = True
            GroupBox3.Visible = False
        ElseIf StepInt = 3 Then
            GroupBox1.Visible = False

            GroupBox2.Visible = False
            GroupBox3.Visible = True
            Button2.Visible = False

            ' Counters are reset before the worker starts, because a previous run may have left
            ' them set.
            Me._saveCanceled = False
            Me._nFilesCompleted = 0
            Me._totalBytesAfterCompress = 0
            Me._totalBytesBeforeCompress = 0

            ' Start the long job.
            Me._workerThread = New System.Threading.Thread(AddressOf Me.DoSave)
            Me._workerThread.Name = "Zip incredimail thread"
            Me._workerThread.Start()
        End If

    End Sub

    Private Sub DoSave()

        'definition du chemin courant
        Dim appPath As String = variables.appPath

        ' Ensures a trailing backslash so the later string concatenations form valid paths.
        If Not (Mid(appPath, appPath.Length, 1) = "\") Then
            appPath = appPath & "\"
        End If

        Dim bRestoreAsNew As Boolean = False

        Try
            If nSelectedIndex = 0 Then
                bRestoreAsNew = True
            End If

            If bRestoreAsNew Then

                Dim possibleId As System.Guid = System.Guid.NewGuid()
                ' Lower case, as Mono's registry gives back key names, so the folder matches the id read back.
                sChosenResotreIndetityGUID = ("{" & possibleId.ToString() & "}").ToLower

            Else
                'Restore over existing Identity
                sChosenResotreIndetityGUID = currentUserID
                ' If the existing identity has no folder, nothing is extracted and the run ends as
                ' if cancelled.
                If Not FolderExists(appPath & "Identities\" & sChosenResotreIndetityGUID) Then GoTo zipnowork
            End If

            'Begin unzipping
            exportation = True

            'Open zipfile for reading.
            Dim _overwrite As Ionic.Zip.ExtractExistingFileAction = Ionic.Zip.ExtractExistingFileAction.OverwriteSilently

            Using zip1 As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(myOutZip)

                Me._entriesToZip = zip1.Entries.Count
                zip1.UseUnicodeAsNecessary = True

                ' Every entry path is checked before anything is extracted, so one entry resolving
                ' outside appPath aborts the whole restore into finError with no files written.
                For Each entry As Ionic.Zip.ZipEntry In zip1
                    If Not IsInsideFolder(appPath, entry.FileName) Then
                        Throw New InvalidDataException("Archive entry outside of target folder: " & entry.FileName)
                    End If
                Next
                For Each e As Ionic.Zip.ZipEntry In zip1

                    'we check for cancellation and stop extracting.
                    If (Me._saveCanceled) Then
                        ' Leaving through the label still disposes the ZipFile, because the jump
                        ' exits the Using block.
                        GoTo zipnowork
                    End If

                    Me._currentind += 1
                    Me._currentFileName = e.FileName
                    updateStatus()

                    ' Entries extract relative to appPath and replace existing files; the archive
                    ' is expected to hold Identities\Identity and Content folders.
                    e.Extract(appPath, _overwrite)

                Next

                'Kill background IncrediMail processes if any
                Call DetectAndKillIMProc(GetLangString("KillDuringRestore"))

                'If Restore of existing account, then rename target identity GUID to old...
                'Required by Incredi so it can overwrites data
                If Not bRestoreAsNew Then
                    ' Any earlier _old copy is removed first, because RenameDirectory fails when
                    ' the target already exists. Attributes are cleared so read-only files can be
                    ' deleted.
                    Dim pathToDelete As String = appPath & "Identities\" & sChosenResotreIndetityGUID & "_old"
                    If My.Computer.FileSystem.DirectoryExists(pathToDelete) Then
                        ClearAttributes(pathToDelete)
                        My.Computer.FileSystem.DeleteDirectory(pathToDelete, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
                    End If
                    ' The current identity folder is kept as GUID_old, which frees its name for
                    ' the extracted folder renamed on the next step.
                    My.Computer.FileSystem.RenameDirectory(appPath & "Identities\" & sChosenResotreIndetityGUID, sChosenResotreIndetityGUID & "_old")
                End If

                'Then rename unzipped GUID directory from "Identity" to new GUID
                My.Computer.FileSystem.RenameDirectory(appPath & "Identities\Identity", sChosenResotreIndetityGUID)

                Dim p As New Process
                ' The importer gives no progress, so the bar switches to marquee before the
                ' blocking wait.
                Call RunProgressImporting()

                p.StartInfo.FileName = "impcnt.exe"
                p.StartInfo.Arguments = "/silent /nothumb /path:" & Chr(34) & appPath & "Content" & Chr(34)

                p.Start()
                p.WaitForExit()
                p.Dispose()
                ' Extracted content is removed recursively once the importer has exited.
                System.IO.Directory.Delete(appPath & "Content", True)

            End Using

            'run through txt file to replace oldID by new ID in target path

            Using sr As System.IO.StreamReader = New System.IO.StreamReader(appPath & "Identities\" & sChosenResotreIndetityGUID & "\RegDetails.txt", True)
                ' RegDetails.txt starts with the old identity id. Each record after it has a key
                ' path, a value name and a RegistryValueKind number. Binary records then give a
                ' byte count and one byte per line; every other kind gives its data on exactly one
                ' line.
                Dim sOldIMKey As String
                sOldIMKey = sr.ReadLine
                Dim sKeyPath As String
                While Not sr.EndOfStream

                    sKeyPath = sr.ReadLine
                    ' Example: a path naming the old id maps to the same path under the new id, so
                    ' values land on the restored identity.
                    sKeyPath = sKeyPath.Replace(sOldIMKey, sChosenResotreIndetityGUID)
                    ' Only values of the restored identity's own key and its subkeys are written.
                    Dim bInIdentity As Boolean = (sKeyPath & "\").StartsWith("HKEY_CURRENT_USER\Software\Incredimail\Identities\" & sChosenResotreIndetityGUID & "\", StringComparison.OrdinalIgnoreCase)

                    Dim sValueName As String
                    sValueName = sr.ReadLine

                    Dim valueKind As Microsoft.Win32.RegistryValueKind = CType(CInt(sr.ReadLine), Microsoft.Win32.RegistryValueKind)

                    If Microsoft.Win32.RegistryValueKind.Binary = valueKind Then
                        Dim binDataLen As Integer = sr.ReadLine
                        Dim binData(0 To (binDataLen - 1)) As Byte

                        For k As Integer = 0 To (binDataLen - 1)
                            binData(k) = sr.ReadLine
                        Next

                        ' Records outside the identity are still read in full, so the line
                        ' position stays aligned with the next record.
                        If bInIdentity Then Microsoft.Win32.Registry.SetValue(sKeyPath, sValueName, binData, valueKind)

                    Else

                        Dim valueData As String = sr.ReadLine
                        If bInIdentity Then Microsoft.Win32.Registry.SetValue(sKeyPath, sValueName, valueData, valueKind)

                    End If

                End While
            End Using

            If bRestoreAsNew Then

                'Create the Identities subKey
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Incredimail\Identities\" & sChosenResotreIndetityGUID)

                'Give the newly created Identity a free name
                Dim newIdentityName As String = GetLangString("DefResotedIdentityName")
                ' The default restored name is passed through FindNextNewIdentityName before being
                ' stored as the identity's Identity value.
                FindNextNewIdentityName(newIdentityName)

                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Incredimail\Identities\" & sChosenResotreIndetityGUID, "Identity", newIdentityName)
            End If

            'initialize the Accounts rkey List
            Dim rKeyAccounts As Microsoft.Win32.RegistryKey =
            Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Incredimail\Identities\" & sChosenResotreIndetityGUID & "\Accounts_New\")
            Dim baseReg As String = "HKEY_CURRENT_USER\Software\Incredimail\Identities\" & sChosenResotreIndetityGUID & "\Accounts_New"
            ' A missing Version value reads as 0, which selects the older Accounts key below.
            Dim nVersion As Long = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Incredimail\", "Version", 0)

            ' Falls back to the Accounts key when Accounts_New is absent or the installed version
            ' is below the threshold.
            If (rKeyAccounts Is Nothing) Or nVersion < 6400000 Then

                rKeyAccounts = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Incredimail\Identities\" & sChosenResotreIndetityGUID & "\Accounts")
                baseReg = "HKEY_CURRENT_USER\Software\Incredimail\Identities\" & sChosenResotreIndetityGUID & "\Accounts\"
            End If

            If Not (rKeyAccounts Is Nothing) Then

                Dim rKeysList As String() = rKeyAccounts.GetSubKeyNames()

                For Each skey As String In rKeysList
                    Using rKeyAccount As Microsoft.Win32.RegistryKey = rKeyAccounts.OpenSubKey(skey)
                        ' IMAP accounts get an AfterRestore DWORD of 1; accounts of other
                        ' technologies are left unchanged.
                        If rKeyAccount.GetValue("Technology").Equals("IMAP") Then
                            My.Computer.Registry.SetValue(baseReg & "\" & skey, "AfterRestore", 1, _
                            Microsoft.Win32.RegistryValueKind.DWord)
                        End If
                    End Using
                Next
                rKeyAccounts.Close()
            End If

            FinSuccess()

        Catch ex As Exception
            ' Any failure in extraction, importing or registry replay ends here with the
            ' corrupted-backup message, and exportation is reset.
            finError()
        End Try

        Exit Sub

' Reached on cancellation or on a missing identity folder; the UI simply returns to the main form
' with no message.
zipnowork:
        'users cancels the job, so we're done and 
        'we just exit now. 
        finseul()

    End Sub

    ''' <summary>
    ''' Resolves the entry against the base folder and requires the result to stay under it.
    ''' Example: base C:\App and entry ..\x.dll resolve to C:\x.dll, which fails. The added trailing
    ''' separator stops C:\AppOther from matching C:\App.
    ''' </summary>
    Private Shared Function IsInsideFolder(ByVal baseDir As String, ByVal entryName As String) As Boolean
        Dim basePath As String = Path.GetFullPath(baseDir)
        If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            basePath = basePath & Path.DirectorySeparatorChar
        End If
        Dim target As String = Path.GetFullPath(Path.Combine(basePath, entryName))
        Return target.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub FinSuccess()
        ' Called from the worker thread, so it re-enters itself on the UI thread before touching
        ' forms.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf Me.FinSuccess))
        Else

            Me.Visible = False
            My.Forms.main.Visible = True
            exportation = False

            ' 20081213
            On Error Resume Next
            Dim myKey As Microsoft.Win32.RegistryKey
            Dim myReg As String = ""
            If Demo Then
                ' In demo mode the restore count is incremented and stored as a string value under
                ' the registry key opened below.
                variables.Nb_Restore = variables.Nb_Restore + 1
                'écriture dans le registre du nb de restaurations
                myKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\IE", True)
                If myKey Is Nothing Then
                    myKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\IE")
                End If

                myKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\IE\Krnl386", True)
                If myKey Is Nothing Then
                    myKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\IE\Krnl386")
                End If
                myKey.SetValue("func2", Nb_Restore.ToString)
            End If


            ' Shown modally after the wizard is hidden.
            My.Forms.OpenImAfterRestore.ShowDialog()

        End If
    End Sub

    Private Sub finError()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf Me.finError))
        Else
            Me.Visible = False
            My.Forms.main.Visible = True
            exportation = False
            MsgBox(GetLangString("RestoreErrorCorrupted"), MsgBoxStyle.Critical, GetLangString("MainCaption"))

        End If
    End Sub

    Private Sub finseul()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf Me.finseul))
        Else
            Me.Visible = False
            My.Forms.main.Visible = True
            exportation = False
        End If
    End Sub

    Private Sub updateStatus()
        ' Marshals onto the label's thread; the worker calls this once per extracted entry.
        If Me.LblStatus2.InvokeRequired Then
            Me.LblStatus2.Invoke(New MethodInvoker(AddressOf Me.updateStatus))

        Else
            Me.LblStatus2.Text = GetLangString("RestoreCurrFile") & " " & Me._currentFileName

            ' The maximum is set on every call, since the entry count is only known once the
            ' worker has opened the archive.
            ProgressBar2.Maximum = CType(_entriesToZip, Integer)
            ProgressBar2.Value = CType(_currentind, Integer)

        End If

    End Sub

    Private Sub RunProgressImporting()
        If ProgressBar2.InvokeRequired Then
            ProgressBar2.Invoke(New MethodInvoker(AddressOf Me.RunProgressImporting))
        Else
            LblStatus2.Text = GetLangString("RestoreImportingContent")
            ProgressBar2.Style = ProgressBarStyle.Marquee
        End If

    End Sub

    ''' <summary>
    ''' Depth first: subfolders are handled before this folder's files, and each file is set to
    ''' Normal. The folders' own attributes are not changed.
    ''' </summary>
    Public Sub ClearAttributes(ByVal currentDir As String)

        If System.IO.Directory.Exists(currentDir) Then
            Dim directory As String = ""
            Dim directories() As String = System.IO.Directory.GetDirectories(currentDir)
            Dim File As String = ""
            For Each directory In directories
                Call ClearAttributes(directory)
            Next directory
            Dim Files() As String = System.IO.Directory.GetFiles(currentDir)
            For Each File In Files

                System.IO.File.SetAttributes(File, System.IO.FileAttributes.Normal)

            Next File
        End If

    End Sub

    Private Sub restore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' All visible texts come from the language table, so the form follows the selected
        ' language.
        Me.Text = GetLangString("RestoreCaption")
        Label1.Text = GetLangString("RestoreTitle")
        Label2.Text = GetLangString("RestoreExplain")
        Button2.Text = GetLangString("BtnNext")
        Button3.Text = GetLangString("BtnCancel")

        Label3.Text = GetLangString("RestoreInProgress")
        Label4.Text = GetLangString("RestoreWait")
        LblStatus2.Text = GetLangString("RestoreCurrFile")

        Label6.Text = GetLangString("RestoreSelectIdentity")

    End Sub
End Class
