Imports System.IO
Imports System.Data.SQLite
Imports System.Runtime.InteropServices

Public Class exportEML

    ''' <summary>
    ''' &amp;HFFFFS is -1 as a Short. Compared with the Integer handle it widens to -1, the
    ''' invalid-handle value FindFirstFile returns when nothing matches or the search fails.
    ''' </summary>
    Private Const MAXDWORD As Short = &HFFFFS

    ''' <summary>
    ''' Current wizard page, 1 to 4. affichePanel shows the matching GroupBox and Button2_Click
    ''' advances it.
    ''' </summary>
    Private StepInt As Integer = 1
    ''' <summary>
    ''' Index into main.mAccounts.mesComptesMail of the account chosen at step 1, and -1 until then.
    ''' Every store path built later uses that account's id.
    ''' </summary>
    Private currentUser As Integer
    ''' <summary>
    ''' Output root chosen at step 3. Each export creates a dated subfolder inside it.
    ''' </summary>
    Private cheminSortie As String
    ''' <summary>
    ''' Cancel request polled by the extraction loops between folders and messages. Button1 sets it,
    ''' and so does the demo limit in ExtractMsgIMH.
    ''' </summary>
    Private mcancel As Boolean = False
    ''' <summary>
    ''' True while an extraction loop runs. The closing handler refuses to close the form while it
    ''' is set, and each Finally clears it.
    ''' </summary>
    Private exportation As Boolean
    ''' <summary>
    ''' Chooses the extraction path at step 4: True for the SQLite Containers.db store, False for
    ''' the .imh scan.
    ''' </summary>
    Private db3Mode As Boolean = False

    ''' <summary>
    ''' ANSI entry points. The Integer handle from FindFirstFile is passed on to FindNextFile and
    ''' released by FindClose.
    ''' </summary>
    Public Declare Function FindFirstFile Lib "kernel32" Alias "FindFirstFileA" (ByVal lpFileName As String, ByRef lpFindFileData As WIN32_FIND_DATA) As Integer
    Public Declare Function FindNextFile Lib "kernel32" Alias "FindNextFileA" (ByVal hFindFile As Integer, ByRef lpFindFileData As WIN32_FIND_DATA) As Integer
    Public Declare Function FindClose Lib "kernel32" Alias "FindClose" (ByVal hFindFile As Integer) As Integer

    ''' <summary>
    ''' Two 32-bit halves of a file time, in the order the find data stores them.
    ''' </summary>
    Public Structure FILETIME
        Public dwLowDateTime As Integer
        Public dwHighDateTime As Integer
    End Structure

    ''' <summary>
    ''' Managed layout of the Win32 find-data record filled by the ANSI find calls. The name buffers
    ''' are fixed at 260 and 14 characters, and the file name ends at its first null character.
    ''' </summary>
    Public Structure WIN32_FIND_DATA
        Public dwFileAttributes As Integer
        Public ftCreationTime As FILETIME
        Public ftLastAccessTime As FILETIME
        Public ftLastWriteTime As FILETIME
        Public nFileSizeHigh As Integer
        Public nFileSizeLow As Integer
        Public dwReserved0 As Integer
        Public dwReserved1 As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=260), VBFixedString(260)> Public cFileName() As Char
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=14), VBFixedString(14)> Public cAlternate() As Char
    End Structure

    ''' <summary>
    ''' Besides returning to the main form, setting mcancel stops a running extraction. The loops
    ''' call Application.DoEvents, so this click is handled mid-export, and the flag is read at the
    ''' next folder or message check.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        mcancel = True
        main.Visible = True
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Resets the wizard to step 1: clears both lists, the progress bars, the output folder and the
    ''' account choice, then lists each account's identity. The List1 index therefore equals the
    ''' mesComptesMail index, which Button2_Click takes as currentUser.
    ''' </summary>
    Public Sub initialisation()
        Me.db3Mode = False
        List1.Items.Clear()
        Me.mcancel = False
        Me.StepInt = 1
        affichePanel()
        cheminSortie = ""
        currentUser = -1
        ' Next stays disabled until List1_SelectedIndexChanged sees a selection.
        Button2.Enabled = False
        ProgressBar1.Value = 0
        ProgressBar2.Value = 0
        ListView1.Items.Clear()
        Button2.Visible = True
        exportation = False
        Dim i As Integer
        For i = 0 To main.mAccounts.nBAccounts - 1
            List1.Items.Add(main.mAccounts.mesComptesMail(i).identity)
        Next

    End Sub

    ''' <summary>
    ''' While exportation is set the close is cancelled, so the window cannot go away under the
    ''' running loop. Otherwise the main form is shown again.
    ''' </summary>
    Private Sub exportEML_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If exportation Then
            e.Cancel = True
        Else
            Me.Visible = False
            main.Visible = True
        End If
    End Sub

    Private Sub exportEML_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Next button. At step 3 it refuses to advance unless the selected folder is non-empty and
    ''' exists, so the wizard stays on the same page. At step 1 it fixes the account and fills
    ''' ListView1, and step 2 just advances. The step is then raised and affichePanel shows it,
    ''' which at step 4 starts the export.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If StepInt = 3 Then
            If String.IsNullOrEmpty(explorerdir1.SelectedFolder) = False Then
                If (FolderExists(explorerdir1.SelectedFolder) = True) Then
                    cheminSortie = explorerdir1.SelectedFolder
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If
        If StepInt = 1 Then
            ' Button2 is enabled only after List1 has a selection, so this index is 0 or more.
            currentUser = List1.SelectedIndex
            'scanner les dossiers de DB3
            Dim tmpR As String
            tmpR = appPath
            If Mid(tmpR, tmpR.Length, 1) <> "\" Then tmpR = tmpR & "\"
            tmpR = tmpR & "Identities\"
            tmpR = tmpR & main.mAccounts.mesComptesMail(currentUser).id & "\Message Store\Containers.db"
            ' db3Mode is only ever set to True here. initialisation resets it to False for the
            ' next run.
            If FileExist(tmpR) = True Then db3Mode = True
            ' The SQLite store is used only when Containers.db exists and ForceOLD is off.
            ' Otherwise db3Mode is forced back to False so step 4 takes the .imh path.
            If db3Mode = True And ForceOLD = False Then
                scanDB3Folders()
            Else
                db3Mode = False

                scanIMHFolders()
            End If
        End If

        StepInt = StepInt + 1
        affichePanel()
    End Sub


    ''' <summary>
    ''' Fills ListView1 with one row per .imh file in the account's message store. Each row has four
    ''' columns: name, message count ('n/a' here), size of the matching .imm file, and the folder
    ''' name again in SubItems(3). SubItems(0) is the item text itself, so the three added subitems
    ''' become indexes 1 to 3. On Error Resume Next skips a failing statement without stopping the
    ''' listing.
    ''' </summary>
    Private Sub scanIMHFolders()
        On Error Resume Next
        Dim tmpR, fileName As String
        Dim Fattr, Fstart As Integer
        tmpR = appPath
        If Mid(tmpR, tmpR.Length, 1) <> "\" Then tmpR = tmpR & "\"
        tmpR = tmpR & "Identities\"
        tmpR = tmpR & main.mAccounts.mesComptesMail(currentUser).id & "\Message Store\"
        Dim Fich_att As WIN32_FIND_DATA
        Dim myhand As Integer
        Dim lItem As ListViewItem
        Dim lSub As ListViewItem.ListViewSubItem
        myhand = 0
        ' The pattern returns only names ending in .imh, so dropping the last four characters
        ' gives the folder name, e.g. Inbox.imh becomes Inbox.
        myhand = FindFirstFile(tmpR & "*.imh", Fich_att)
        Dim objcount As Integer
        objcount = 0
        If myhand <> MAXDWORD Then
            Dim findres As Integer
            Fstart = myhand
            ' cFileName is a null-padded buffer, and the name is the part before the first null
            ' character.
            fileName = Strings.Left(Fich_att.cFileName, InStr(Fich_att.cFileName, vbNullChar) - 1)
            Do While fileName <> ""
                Fattr = Fich_att.dwFileAttributes
                ' Directories get no row. Only files are listed.
                If Fattr And vbDirectory Then 'it's a directory
                    If (fileName <> ".." And fileName <> ".") Then
                        'yes it's a directory but pass, no subfolder to IMH files
                    End If
                Else
                    ' Names starting with _#im_ are left out of the list.
                    If Not Strings.Left(fileName, 5) = "_#im_" Then
                        lItem = New ListViewItem
                        lItem.Text = Strings.Left(fileName, fileName.Length - 4)
                        lItem.ImageIndex = 1
                        lItem.Checked = True
                        lSub = New ListViewItem.ListViewSubItem
                        lSub.Text = "n/a"
                        lItem.SubItems.Add(lSub)
                        lSub = New ListViewItem.ListViewSubItem
                        Dim cheminMail As String
                        cheminMail = appPath
                        If Mid(cheminMail, cheminMail.Length, 1) <> "\" Then cheminMail = cheminMail & "\"
                        cheminMail = cheminMail & "Identities\"
                        cheminMail = cheminMail & main.mAccounts.mesComptesMail(currentUser).id & "\Message Store\" & Strings.Left(fileName, fileName.Length - 4) & ".imm"
                        If FileExist(cheminMail) = False Then
                            lSub.Text = "0 KB"
                        Else
                            ' Size in kilobytes to two decimals: a 1536-byte .imm shows 1.5 KB. A
                            ' missing .imm shows 0 KB, and both export paths write nothing for
                            ' such a folder.
                            lSub.Text = Math.Round(FileLen(cheminMail) / 1024, 2).ToString & " KB"
                        End If
                        lItem.SubItems.Add(lSub)

                        lSub = New ListViewItem.ListViewSubItem
                        lSub.Text = Strings.Left(fileName, fileName.Length - 4)
                        lItem.SubItems.Add(lSub)

                        ListView1.Items.Add(lItem)
                    End If
                End If
                ' The loop ends when FindNextFile returns 0, and the handle is then released.
                findres = FindNextFile(myhand, Fich_att)
                If findres <> 0 Then
                    fileName = Strings.Left(Fich_att.cFileName, InStr(Fich_att.cFileName, vbNullChar) - 1)
                    Fattr = Fich_att.dwFileAttributes
                Else
                    Exit Do
                End If
            Loop
            FindClose(myhand)
        End If

    End Sub


    ''' <summary>
    ''' Fills ListView1 from the account's myFolders array, one row per entry, in the same column
    ''' order as scanIMHFolders. The fourth column holds containerId, which lanceExtraction binds as
    ''' the ContainerID parameter of its Headers queries. The .imm path is built from the entry's
    ''' fileName.
    ''' </summary>
    Private Sub scanDB3Folders()
        Dim lItem As ListViewItem
        Dim lSub As ListViewItem.ListViewSubItem
        Dim i As Integer

        For i = 0 To main.mAccounts.mesComptesMail(currentUser).myFolders.GetLength(0) - 1
            lItem = New ListViewItem
            lItem.Text = main.mAccounts.mesComptesMail(currentUser).myFolders(i).fileName
            lItem.ImageIndex = 1
            lItem.Checked = True

            lSub = New ListViewItem.ListViewSubItem
            lSub.Text = main.mAccounts.mesComptesMail(currentUser).myFolders(i).MessageCount
            lItem.SubItems.Add(lSub)


            lSub = New ListViewItem.ListViewSubItem
            Dim cheminMail As String
            cheminMail = appPath
            If Mid(cheminMail, cheminMail.Length, 1) <> "\" Then cheminMail = cheminMail & "\"
            cheminMail = cheminMail & "Identities\"
            cheminMail = cheminMail & main.mAccounts.mesComptesMail(currentUser).id & "\Message Store\" & _
            main.mAccounts.mesComptesMail(currentUser).myFolders(i).fileName & ".imm"
            If FileExist(cheminMail) = False Then
                lSub.Text = "0 KB"
            Else
                lSub.Text = (Math.Round(FileLen(cheminMail) / 1024, 2).ToString & " KB")
            End If
            lItem.SubItems.Add(lSub)

            lSub = New ListViewItem.ListViewSubItem
            lSub.Text = main.mAccounts.mesComptesMail(currentUser).myFolders(i).containerId
            lItem.SubItems.Add(lSub)

            ListView1.Items.Add(lItem)
        Next i
    End Sub

    ''' <summary>
    ''' Shows one of the four GroupBoxes for StepInt, and a value outside 1 to 4 changes nothing.
    ''' Step 4 also hides Next and calls DoEvents so the progress page is painted before the export.
    ''' The export runs synchronously on this thread and returns only when it ends.
    ''' </summary>
    Private Sub affichePanel()
        If StepInt = 1 Then
            GroupBox1.Visible = True
            GroupBox2.Visible = False
            GroupBox3.Visible = False
            GroupBox4.Visible = False
        ElseIf StepInt = 2 Then
            GroupBox1.Visible = False
            GroupBox2.Visible = True
            GroupBox3.Visible = False
            GroupBox4.Visible = False
        ElseIf StepInt = 3 Then
            GroupBox1.Visible = False
            GroupBox2.Visible = False
            GroupBox3.Visible = True
            GroupBox4.Visible = False
        ElseIf StepInt = 4 Then
            GroupBox1.Visible = False
            GroupBox2.Visible = False
            GroupBox3.Visible = False
            GroupBox4.Visible = True
            Button2.Visible = False
            Application.DoEvents()
            If db3Mode = True Then
                lanceExtraction()
            Else
                lanceExtractionIMH()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Only enables Next. Clearing the selection does not disable it again.
    ''' </summary>
    Private Sub List1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged
        If List1.SelectedIndex >= 0 Then
            Button2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' SQLite export. It creates a new output folder, then for each checked folder reads its
    ''' Headers rows from Containers.db, ordered by ReceivedDate descending. Each kept row's
    ''' position and size are handed to openEmail. Cancel and the demo limit leave through Exit Sub,
    ''' and Finally still hides the form, shows main and clears exportation. Any exception,
    ''' including one rethrown by openEmail, stops the whole export with one error box.
    ''' </summary>
    Private Sub lanceExtraction()
        Try
            Dim chPath As String
            chPath = cheminSortie
            If Mid(chPath, chPath.Length, 1) <> "\" Then chPath = chPath & "\"
            ' The folder name is the output root plus a year-month-day date, with month and day
            ' padded to two digits by #00 (3 becomes 03), followed by the account's identity from
            ' List1.
            chPath = chPath & Today.Year.ToString & "-" & Format(Today.Month, "#00") & "-" & Format(Today.Day, "#00") & " - Incredimail EML - " & List1.SelectedItem.ToString
            Dim continu As Boolean = True
            Dim chPathok As String
            chPathok = chPath
            Dim icount As Integer
            icount = 0
            ' Finds a free name. If the dated folder exists it tries ' (0)', then ' (1)' and so
            ' on, so when the base and ' (0)' are both taken the export goes into ' (1)'.
            Do While continu
                continu = FolderExists(chPathok)
                If continu Then
                    chPathok = chPath & " (" & icount.ToString & ")"
                    icount = icount + 1
                End If
            Loop
            'création du dossier principal
            MkDir(chPathok)
            chPath = chPathok
            Dim maximi As Integer
            maximi = 0
            Dim compteur As Integer
            compteur = 1
            Dim i As Integer
            ' maximi counts the checked folders for the folder progress bar. The bar starts at 1,
            ' so with no folder checked, Value 1 exceeds Maximum 0. The setter then throws
            ' ArgumentOutOfRangeException and the Catch shows the error box.
            For i = 0 To ListView1.Items.Count - 1
                If ListView1.Items(i).Checked = True Then
                    maximi = maximi + 1
                End If
            Next
            ProgressBar2.Maximum = maximi
            ProgressBar2.Value = compteur
            'traitement des dossiers
            exportation = True
            For i = 0 To ListView1.Items.Count - 1
                If ListView1.Items(i).Checked = True Then
                    ' Cancel is checked once per checked folder, before any work for it.
                    If mcancel = True Then
                        Exit Sub
                    End If
                    Dim nomDossier As String
                    Label5.Text = ListView1.Items(i).Text
                    nomDossier = Label5.Text
                    ' Each folder gets its own subfolder named after the list text, and an
                    ' existing one is reused.
                    If Mid(chPath, chPath.Length, 1) <> "\" Then chPath = chPath & "\"
                    If FolderExists(chPath & nomDossier) = False Then
                        MkDir(chPath & nomDossier)
                    End If
                    ProgressBar2.Value = compteur
                    Label13.Text = "Folder Progress: " & compteur.ToString & " / " & maximi.ToString
                    compteur = compteur + 1
                    Application.DoEvents()
                    'on peut démarrer l'extraction
                    Dim cheminMail As String
                    cheminMail = appPath
                    If Mid(cheminMail, cheminMail.Length, 1) <> "\" Then cheminMail = cheminMail & "\"
                    cheminMail = cheminMail & "Identities\"
                    cheminMail = cheminMail & main.mAccounts.mesComptesMail(currentUser).id & "\Message Store\" & _
                    ListView1.Items(i).Text & ".imm"
                    ' A folder whose .imm file is missing is skipped but still counts in the
                    ' folder progress.
                    If FileExist(cheminMail) = False Then
                        'pas de fichier à extraire
                    Else
                        'recuperation du containers.db
                        cheminMail = appPath
                        If Mid(cheminMail, cheminMail.Length, 1) <> "\" Then cheminMail = cheminMail & "\"
                        cheminMail = cheminMail & "Identities\"
                        cheminMail = cheminMail & main.mAccounts.mesComptesMail(currentUser).id & "\Message Store\Containers.db"
                        ' A missing Containers.db at this point ends the whole export through the
                        ' Catch.
                        If FileExist(cheminMail) = False Then
                            Throw New FileNotFoundException(cheminMail)
                        End If
                        Dim rowNumber As Integer
                        rowNumber = 1
                        ' The Using block disposes the connection even when Exit Sub leaves the
                        ' loop on cancel.
                        Using connexion As New SQLiteConnection()
                            'Set connection string (SQLite).
                            connexion.ConnectionString = "Data Source=" & cheminMail & ";"
                            'Open Connection.
                            connexion.Open()

                            Dim countCommand As SQLite.SQLiteCommand
                            countCommand = connexion.CreateCommand
                            'count folder messages
                            countCommand.CommandText = "SELECT count(*) FROM Headers WHERE ContainerID=@containerId ORDER BY ReceivedDate DESC"
                            ' SubItems(3) is the containerId that scanDB3Folders stored in the
                            ' fourth column.
                            countCommand.Parameters.AddWithValue("@containerId", ListView1.Items(i).SubItems(3).Text)
                            Dim maxFolder As Integer
                            ' The row query uses the same WHERE clause, so the reader yields this
                            ' many rows and rowNumber stays within ProgressBar1's Maximum.
                            maxFolder = countCommand.ExecuteScalar


                            Dim commande As SQLiteCommand
                            commande = connexion.CreateCommand

                            'nouvelle ligne
                            commande.CommandText = "SELECT * FROM Headers WHERE ContainerID=@containerId ORDER BY ReceivedDate DESC"
                            commande.Parameters.AddWithValue("@containerId", ListView1.Items(i).SubItems(3).Text)
                            Dim rdr As SQLite.SQLiteDataReader
                            rdr = commande.ExecuteReader()
                            ProgressBar1.Value = 0
                            ProgressBar1.Maximum = maxFolder
                            ' compteDemo counts only the messages written for this folder and
                            ' restarts at 0 for every folder.
                            Dim compteDemo As Integer
                            compteDemo = 0

                            Do While rdr.Read()
                                If mcancel = True Then
                                    Exit Sub
                                End If
                                ' Skipped rows still advance rowNumber, so output numbers
                                ' follow the row position in the query.
                                If rdr(1) <> "" Then
                                    Dim isDeleted As Integer
                                    ' Column 20 is read as a number through Val. The value 1 marks
                                    ' a deleted message, which is exported only when Checkdeleted
                                    ' is ticked.
                                    isDeleted = Val(rdr(20))
                                    If isDeleted = 1 And Me.Checkdeleted.Checked = False Then
                                        'pass
                                    Else
                                        ' Column 2 is shown in Label4. Column 4 goes to Label3,
                                        ' whose text is then passed to openEmail as the subject
                                        ' used in the file name.
                                        Label4.Text = rdr(2)
                                        Label3.Text = rdr(4)
                                        'total original = 4
                                        'taille = 19
                                        'pos = 17
                                        Dim Msize, MsgPos As String

                                        ' Both values stay strings here, and openEmail converts
                                        ' them with Val.
                                        Msize = rdr(19).ToString
                                        MsgPos = rdr(17).ToString
                                        If Demo = True Then
                                            ' Reaching the demo count stops the whole export, not
                                            ' just this folder. Exit Sub passes through Using and
                                            ' Finally, so the connection is disposed and the form
                                            ' is hidden.
                                            If compteDemo >= limite Then
                                                MsgBox("This is a demo version. You can only extract 50 mails. Please puchase the full version to perform entire backups", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "IncrediBackup - Demo version")
                                                connexion.Close()
                                                Exit Sub
                                            End If
                                        End If
                                        ' rowNumber becomes the file prefix, so row 5 is written
                                        ' as "00005 - subject.eml".
                                        openEmail(MsgPos, Msize, Label3.Text, rowNumber, ListView1.Items(i).Text, chPath & nomDossier)
                                        ' The progress text and bar follow rowNumber, the row
                                        ' position, not the number of files written.
                                        Label9.Text = "Extract progression: " & rowNumber.ToString & " / " & maxFolder.ToString
                                        ProgressBar1.Value = rowNumber
                                        Application.DoEvents()
                                        compteDemo = compteDemo + 1
                                    End If
                                End If
                                rowNumber = rowNumber + 1
                            Loop
                            connexion.Close()
                        End Using
                        Application.DoEvents()
                    End If
                End If
            Next
            ' Normal end. The success box appears after the form is hidden, and Finally then
            ' repeats the hide and clears exportation.
            Me.Visible = False
            main.Visible = True
            exportation = False
            MsgBox("Extraction completed", MsgBoxStyle.Information, "IncrediBackup")
        Catch ex As Exception
            ' Any failure in folder creation, SQLite access or openEmail ends here. Files already
            ' written stay in the output folder.
            Me.Visible = False
            main.Visible = True
            MsgBox("An error occured during extraction process!", MsgBoxStyle.Exclamation, "IncrediBackup")
        Finally
            Me.Visible = False
            main.Visible = True
            exportation = False
        End Try

    End Sub

    ''' <summary>
    ''' Export from .imh index files. It builds the dated output folder with the same unique-name
    ''' rule as lanceExtraction. For each checked folder it makes two passes over the .imh:
    ''' RecupHeader counts the records for ProgressBar1, and ExtractMsgIMH reads them again and
    ''' writes each message. The list text serves as the .imh and .imm base name. A cancel leaves
    ''' through Exit Sub with no message box, and Finally hides the form and clears exportation in
    ''' every case.
    ''' </summary>
    Private Sub lanceExtractionIMH()
        Try
            Dim chPath As String
            chPath = cheminSortie
            If Mid(chPath, chPath.Length, 1) <> "\" Then chPath = chPath & "\"
            chPath = chPath & Today.Year.ToString & "-" & Format(Today.Month, "#00") & "-" & Format(Today.Day, "#00") & " - Incredimail EML - " & List1.SelectedItem.ToString
            Dim continu As Boolean = True
            Dim chPathok As String
            chPathok = chPath
            Dim icount As Integer
            icount = 0
            Do While continu
                continu = FolderExists(chPathok)
                If continu Then
                    chPathok = chPath & " (" & icount.ToString & ")"
                    icount = icount + 1
                End If
            Loop
            'création du dossier principal
            MkDir(chPathok)
            chPath = chPathok
            Dim maximi As Integer
            maximi = 0
            Dim compteur As Integer
            compteur = 1
            Dim i As Integer
            For i = 0 To ListView1.Items.Count - 1
                If ListView1.Items(i).Checked = True Then
                    maximi = maximi + 1
                End If
            Next
            ProgressBar2.Maximum = maximi
            ProgressBar2.Value = compteur
            exportation = True
            'traitement des dossiers
            For i = 0 To ListView1.Items.Count - 1
                If ListView1.Items(i).Checked = True Then
                    If mcancel = True Then
                        Exit Sub
                    End If
                    Dim nomDossier As String
                    Label5.Text = ListView1.Items(i).Text
                    nomDossier = Label5.Text
                    If Mid(chPath, chPath.Length, 1) <> "\" Then chPath = chPath & "\"
                    If FolderExists(chPath & nomDossier) = False Then
                        MkDir(chPath & nomDossier)
                    End If
                    ProgressBar2.Value = compteur
                    Label13.Text = "Folder Progress: " & compteur.ToString & " / " & maximi.ToString
                    compteur = compteur + 1
                    Application.DoEvents()
                    Dim maximiFolder As Integer
                    ' Both passes open file number 1, so they run one after the other, never
                    ' nested. RecupHeader returns 0 when the .imh file is missing, and
                    ' ExtractMsgIMH then exits at once.
                    maximiFolder = RecupHeader(ListView1.Items(i).Text)
                    ' When ExtractMsgIMH hits the demo limit it sets mcancel, and the check at the
                    ' next checked folder ends the export.
                    Me.ExtractMsgIMH(chPath & nomDossier, ListView1.Items(i).Text, maximiFolder)
                End If
            Next
            ' Also reached after a demo stop on the last checked folder, because only the next
            ' folder's check reacts to mcancel.
            MsgBox("Extraction completed", MsgBoxStyle.Information, "IncrediBackup")
        Catch ex As Exception
            ' ExtractMsgIMH ends on a message it could not write with the folder's index still open.
            FileClose(1)
            Me.Visible = False
            main.Visible = True
            exportation = False
            MsgBox("An error occured during extraction process!", MsgBoxStyle.Exclamation, "IncrediBackup")
        Finally
            Me.Visible = False
            main.Visible = True
            exportation = False
        End Try

    End Sub


    ''' <summary>
    ''' Second pass over a folder's .imh file. It finds each record marker, reads the header fields,
    ''' and writes each kept message through openEmail. On Error Resume Next silently skips any
    ''' failing statement, save the call of openEmail, whose error reaches the caller.
    ''' </summary>
    Private Sub ExtractMsgIMH(ByVal chemOut As String, ByRef Fich As String, ByRef maximi As Integer)
        On Error Resume Next
        Dim laCh As String
        laCh = appPath
        If Mid(laCh, laCh.Length, 1) <> "\" Then laCh = laCh & "\"
        laCh = laCh & "Identities\"
        laCh = laCh & main.mAccounts.mesComptesMail(currentUser).id
        laCh = laCh & "\Message Store\" & Fich & ".imh"
        ' A missing .imh leaves the folder's subfolder empty, and the export goes on with the next
        ' folder.
        If FileExist(laCh) = False Then Exit Sub
        Dim lsubj, msgText, msgFrom As Object
        Dim navig, res As Integer
        Dim isHTML, IsDeleted As Boolean
        Dim tailleC As Integer
        ' tbl(1) to tbl(8) hold the eight byte values of a record marker. Index 0 is unused, so
        ' the loop index lines up with Mid's 1-based positions.
        Dim tbl(8) As Integer
        tbl(1) = &H3C
        tbl(2) = &H12
        tbl(3) = &H8
        tbl(4) = &H49
        tbl(5) = &H17
        tbl(6) = &H9
        tbl(7) = &H45
        tbl(8) = &H3E
        Dim I, Fichsize, rownum As Integer
        Dim TestS, GetVal As String
        Dim IsThere As Boolean
        Dim tagtext As Object
        Fichsize = FileLen(laCh)
        Dim unicodeFlag As Integer
        Dim comptFich As Integer
        rownum = 0
        comptFich = 0
        ' This uses legacy file number 1, which RecupHeader also opens. Each routine closes it
        ' before returning (lanceExtractionIMH does, when openEmail's error ends this one), and
        ' the two must never run at the same time.
        FileOpen(1, laCh, OpenMode.Binary, OpenAccess.Read)
        ' The first four bytes select the string format. With V#05, every string length counts
        ' two-byte units; otherwise it counts bytes.
        TestS = New String(Chr(0), 4)
        FileGet(1, TestS)
        navig = 4
        If TestS = "V#05" Then
            unicodeFlag = 5
        Else
            unicodeFlag = 4
        End If
        ' Scan for markers. Seek(1) is 1-based, so after the 4-byte header rownum is 5. Until a
        ' record has been read, navig stays 4 and windows are read back to back: bytes 5 to 12,
        ' then 13 to 20. Once navig exceeds 7, each pass steps back seven bytes and the window
        ' slides one byte, so a miss at 500 to 507 is followed by 501 to 508. The loop stops once
        ' the position reaches the file length.
        Do While rownum < Fichsize
            rownum = Seek(1)
            If navig > 7 Then Seek(1, rownum - 7)
            TestS = New String(Chr(0), 8)
            FileGet(1, TestS)
            IsThere = False
            ' IsThere stays True only if all eight bytes match in order. The first mismatch stops
            ' the comparison.
            For I = 1 To 8
                If Asc(Mid(TestS, I, 1)) = tbl(I) Then
                    IsThere = True
                Else
                    IsThere = False
                    Exit For
                End If
            Next I
            Dim Valcont As Boolean
            Valcont = False
            Dim IsAFile As Boolean
            IsAFile = False
            If IsThere Then
                ' Cancel is checked only when a marker is found. The loop then ends, and the file
                ' is still closed below.
                If Me.mcancel = True Then Exit Do
                ' comptFich counts every marker, including records later skipped as deleted or
                ' empty, which keeps it in line with the total RecupHeader returns.
                comptFich = comptFich + 1
                TestS = New String(Chr(0), 1)
                FileGet(1, TestS)
                navig = navig + 1
                Dim isPure As Integer
                ' Record layout after the marker: one byte where 2 sets isHTML, three skipped
                ' bytes, one byte where 1 means not deleted and any other value deleted, three
                ' skipped bytes, one type byte tested for 7 and 9, then seventeen skipped bytes.
                isPure = Asc(TestS)
                If isPure = 2 Then isHTML = True Else isHTML = False
                TestS = New String(Chr(0), 3)
                FileGet(1, TestS)
                navig = navig + 3
                TestS = New String(Chr(0), 1)
                FileGet(1, TestS)
                navig = navig + 1
                If Asc(TestS) = 1 Then
                    IsDeleted = False
                Else
                    IsDeleted = True
                End If
                TestS = New String(Chr(0), 3)
                FileGet(1, TestS)
                navig = navig + 3
                TestS = New String(Chr(0), 1)
                FileGet(1, TestS)
                navig = navig + 1
                If Asc(TestS) = 7 Then
                    Valcont = True
                End If
                If Asc(TestS) = 9 Then
                    IsAFile = True
                End If
                TestS = New String(Chr(0), 17)
                FileGet(1, TestS)
                navig = navig + 17
                'total orig = 4
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                ' Each string is stored as a four-byte length read through CVLLittleEndian,
                ' followed by its data. In V#05 files the length is doubled to bytes, so 5 becomes
                ' 10. The characters read are turned back into bytes with the default code page
                ' and decoded as UTF-16, giving 5 characters.
                tailleC = CVLLittleEndian(TestS)
                If unicodeFlag = 5 Then tailleC = tailleC * 2
                TestS = New String(Chr(0), tailleC)
                FileGet(1, TestS)
                navig = navig + tailleC
                ' Three strings follow in order: tag text, sender, subject. Only the sender and
                ' subject are used.
                tagtext = TestS
                If unicodeFlag = 5 Then
                    tagtext = System.Text.Encoding.Unicode.GetString(System.Text.Encoding.Default.GetBytes(TestS))
                End If
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                tailleC = CVLLittleEndian(TestS)
                If unicodeFlag = 5 Then tailleC = tailleC * 2
                TestS = New String(Chr(0), tailleC)
                FileGet(1, TestS)
                navig = navig + tailleC
                msgFrom = TestS
                If unicodeFlag = 5 Then
                    msgFrom = System.Text.Encoding.Unicode.GetString(System.Text.Encoding.Default.GetBytes(TestS))
                End If
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                tailleC = CVLLittleEndian(TestS)
                If unicodeFlag = 5 Then tailleC = tailleC * 2
                TestS = New String(Chr(0), tailleC)
                FileGet(1, TestS)
                navig = navig + tailleC
                lsubj = TestS
                If unicodeFlag = 5 Then
                    lsubj = System.Text.Encoding.Unicode.GetString(System.Text.Encoding.Default.GetBytes(TestS))
                End If
                ' Next come twelve skipped bytes, a fourth length-prefixed string and six skipped
                ' bytes. After them are four-byte fields for size, position, one skipped value and
                ' a last value kept in dateT but not used.
                TestS = New String(Chr(0), 12)
                FileGet(1, TestS)
                navig = navig + 12
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                tailleC = CVLLittleEndian(TestS)
                If unicodeFlag = 5 Then tailleC = tailleC * 2
                TestS = New String(Chr(0), tailleC)
                FileGet(1, TestS)
                navig = navig + tailleC
                Dim OrigMailFromL
                OrigMailFromL = TestS
                If unicodeFlag = 5 Then
                    OrigMailFromL = System.Text.Encoding.Unicode.GetString(System.Text.Encoding.Default.GetBytes(TestS))
                End If
                TestS = New String(Chr(0), 6)
                FileGet(1, TestS)
                navig = navig + 6
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                Dim msgSize As Integer
                ' msgSize and msgPos are the length and byte offset of the raw message inside the
                ' folder's .imm file. They are passed to openEmail as its size and position
                ' arguments.
                msgSize = CVLLittleEndian(TestS)
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                Dim msgPos
                msgPos = CVLLittleEndian(TestS)
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                Dim dateT As Object
                dateT = CVLLittleEndian(TestS)
                ' Only the text before the first '<' is displayed, so 'Sender <addr>' shows as
                ' 'Sender '. A sender without '<' is kept whole.
                Dim fromParts() As String = Split(msgFrom, "<", , CompareMethod.Binary)
                If UBound(fromParts) > 0 Then
                    msgFrom = fromParts(0)
                End If
                Label4.Text = msgFrom
                Label3.Text = lsubj
                ' Progress compares comptFich with the RecupHeader total, so both passes must find
                ' the same markers.
                Label9.Text = "Extract progression : " & comptFich & " / " & maximi.ToString
                ProgressBar1.Maximum = maximi
                ProgressBar1.Value = comptFich
                Application.DoEvents()
                Dim mySubj As String
                mySubj = lsubj
                Dim notDeleted As Boolean
                notDeleted = True
                ' A record is skipped when its flag byte marked it deleted and Checkdeleted is
                ' clear.
                If IsDeleted = True Then
                    If Checkdeleted.Checked = False Then
                        notDeleted = False
                    End If
                End If
                If notDeleted = True Then
                    If Demo = True Then
                        ' The demo check compares comptFich, which also counts skipped records,
                        ' and runs only for records that would be written. At the limit it sets
                        ' mcancel so that lanceExtractionIMH stops at the next checked folder.
                        If comptFich > limite Then
                            mcancel = True
                            MsgBox("This is a demo version. You can only extract 50 mails. Buy the full version to perform entire backups", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "IncrediBackup")
                            Exit Do
                        End If
                    End If
                        ' A record whose size field is 0 or less has no message bytes and is not
                        ' written.
                        If msgSize > 0 Then
                            ' comptFich counts every marker, skipped records included, so file
                            ' numbers follow the record's position in the .imh file. A message
                            ' that cannot be written ends the export with its error.
                            On Error GoTo 0
                            openEmail(msgPos, msgSize, mySubj, comptFich, Fich, chemOut)
                            On Error Resume Next
                        End If
                End If
            End If
        Loop
        FileClose(1)
    End Sub

    ''' <summary>
    ''' First pass over a folder's .imh that returns the number of record markers, used as
    ''' ProgressBar1's maximum. It opens file number 1 and reads every record field exactly as
    ''' ExtractMsgIMH does, then discards them. The scan therefore moves through the file at the
    ''' same positions and counts the same markers. On Error Resume Next skips any failing
    ''' statement.
    ''' </summary>
    Private Function RecupHeader(ByRef Fich As String) As Integer
        On Error Resume Next
        Dim laCh As String
        laCh = appPath
        If Mid(laCh, laCh.Length, 1) <> "\" Then laCh = laCh & "\"
        laCh = laCh & "Identities\"
        laCh = laCh & main.mAccounts.mesComptesMail(currentUser).id
        laCh = laCh & "\Message Store\" & Fich & ".imh"
        ' Exit Function leaves the result at its default, 0.
        If FileExist(laCh) = False Then Exit Function
        Dim tbl(8) As Integer
        tbl(1) = &H3C
        tbl(2) = &H12
        tbl(3) = &H8
        tbl(4) = &H49
        tbl(5) = &H17
        tbl(6) = &H9
        tbl(7) = &H45
        tbl(8) = &H3E
        Dim I, Fichsize, rownum As Integer
        Dim TestS, GetVal As String
        Dim IsThere As Boolean
        Dim tagtext As Object
        Fichsize = FileLen(laCh)
        Dim unicodeFlag As Integer
        FileOpen(1, laCh, OpenMode.Binary, OpenAccess.Read)
        TestS = New String(Chr(0), 4)
        FileGet(1, TestS)
        Dim navig As Integer
        navig = 4
        If TestS = "V#05" Then
            unicodeFlag = 5
        Else
            unicodeFlag = 4
        End If
        rownum = 0
        Dim comptFich As Integer
        comptFich = 0
        ' Same window rule as ExtractMsgIMH: back-to-back eight-byte reads until the first record
        ' is read, then a one-byte slide.
        Do While rownum < Fichsize
            rownum = Seek(1)
            If navig > 7 Then Seek(1, rownum - 7)
            TestS = New String(Chr(0), 8)
            FileGet(1, TestS)
            IsThere = False
            For I = 1 To 8
                If Asc(Mid(TestS, I, 1)) = tbl(I) Then
                    IsThere = True
                Else
                    IsThere = False
                    Exit For
                End If
            Next I
            Dim Valcont As Boolean
            Valcont = False
            Dim IsAFile As Boolean
            IsAFile = False
            ' Unlike ExtractMsgIMH there is no cancel check, so this pass always runs to the end
            ' of the file.
            If IsThere = True Then
                comptFich = comptFich + 1
                TestS = New String(Chr(0), 1)
                FileGet(1, TestS)
                navig = navig + 1
                Dim isPure As Integer
                isPure = Asc(TestS)
                Dim isHTML As Boolean
                If isPure = 2 Then isHTML = True Else isHTML = False
                TestS = New String(Chr(0), 3)
                FileGet(1, TestS)
                navig = navig + 3
                TestS = New String(Chr(0), 1)
                FileGet(1, TestS)
                navig = navig + 1
                Dim IsDeleted As Boolean
                If Asc(TestS) = 1 Then
                    IsDeleted = False
                Else
                    IsDeleted = True
                End If
                TestS = New String(Chr(0), 3)
                FileGet(1, TestS)
                navig = navig + 3
                TestS = New String(Chr(0), 1)
                FileGet(1, TestS)
                navig = navig + 1
                If Asc(TestS) = 7 Then
                    Valcont = True
                End If
                If Asc(TestS) = 9 Then
                    IsAFile = True
                End If
                TestS = New String(Chr(0), 17)
                FileGet(1, TestS)
                navig = navig + 17
                'total orig = 4
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                Dim tailleC As Integer
                tailleC = CVLLittleEndian(TestS)
                If unicodeFlag = 5 Then tailleC = tailleC * 2
                TestS = New String(Chr(0), tailleC)
                FileGet(1, TestS)
                navig = navig + tailleC
                tagtext = TestS
                If unicodeFlag = 5 Then
                    tagtext = System.Text.Encoding.Unicode.GetString(System.Text.Encoding.Default.GetBytes(TestS))
                End If
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                tailleC = CVLLittleEndian(TestS)
                If unicodeFlag = 5 Then tailleC = tailleC * 2
                TestS = New String(Chr(0), tailleC)
                FileGet(1, TestS)
                navig = navig + tailleC
                Dim msgFrom As Object
                msgFrom = TestS
                If unicodeFlag = 5 Then
                    msgFrom = System.Text.Encoding.Unicode.GetString(System.Text.Encoding.Default.GetBytes(TestS))
                End If
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                tailleC = CVLLittleEndian(TestS)
                If unicodeFlag = 5 Then tailleC = tailleC * 2
                TestS = New String(Chr(0), tailleC)
                FileGet(1, TestS)
                navig = navig + tailleC
                Dim lsubj As Object
                lsubj = TestS
                If unicodeFlag = 5 Then
                    lsubj = System.Text.Encoding.Unicode.GetString(System.Text.Encoding.Default.GetBytes(TestS))
                End If
                TestS = New String(Chr(0), 12)
                FileGet(1, TestS)
                navig = navig + 12
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4

                tailleC = CVLLittleEndian(TestS)
                If unicodeFlag = 5 Then tailleC = tailleC * 2
                TestS = New String(Chr(0), tailleC)
                FileGet(1, TestS)
                navig = navig + tailleC
                Dim OrigMailFromL
                OrigMailFromL = TestS
                If unicodeFlag = 5 Then
                    OrigMailFromL = System.Text.Encoding.Unicode.GetString(System.Text.Encoding.Default.GetBytes(TestS))
                End If
                TestS = New String(Chr(0), 6)
                FileGet(1, TestS)
                navig = navig + 6
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                Dim msgSize As Integer
                msgSize = CVLLittleEndian(TestS)
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                Dim msgPos As Object
                msgPos = CVLLittleEndian(TestS)
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                TestS = New String(Chr(0), 4)
                FileGet(1, TestS)
                navig = navig + 4
                Dim dateT As Object
                dateT = CVLLittleEndian(TestS)
                Dim fromParts() As String = Split(msgFrom, "<", , CompareMethod.Binary)
                If UBound(fromParts) > 0 Then
                    msgFrom = fromParts(0)
                End If
            End If
        Loop
        ' File 1 must be closed here because ExtractMsgIMH opens the same number right after this
        ' returns.
        FileClose(1)
        Return comptFich
    End Function

    ''' <summary>
    ''' Copies msgSize bytes at msgPos from the folder's .imm file into Temp.eml in the temp
    ''' directory. It then rewrites that file line by line as "&lt;index&gt; - &lt;subject&gt;.eml",
    ''' replacing placeholder lines with Base64 attachment data. A failing statement ends the message:
    ''' the files still open are closed and the error goes to the caller, which reports it.
    ''' </summary>
    Private Sub openEmail(ByVal msgPos As String, ByVal msgSize As String, ByVal subject As String, ByVal index As Integer, ByVal folderID As String, ByVal saveIn As String)
        On Error GoTo mailError
        'Ouverture et extraction du message depuis le fichier imm.
        'tester si l'arborescence existe - bug correction v1035
        If FolderExists(saveIn) = False Then
            MkDir(saveIn)
        End If
        If Mid(saveIn, saveIn.Length, 1) <> "\" Then saveIn = saveIn & "\"
        Dim chIMM As String
        chIMM = appPath
        If Mid(chIMM, chIMM.Length, 1) <> "\" Then chIMM = chIMM & "\"
        chIMM = chIMM & "Identities\"
        chIMM = chIMM & main.mAccounts.mesComptesMail(currentUser).id
        chIMM = chIMM & "\Message Store\" & folderID & ".imm"
        ' A missing .imm file writes nothing and raises no error.
        If FileExist(chIMM) = False Then
            Exit Sub
        End If
        Dim flength As Long
        flength = FileLen(chIMM)


        Dim OMMReader As BinaryReader
        Dim OMMWriter As BinaryWriter
        Dim theArray() As Byte
        Dim OMMStrea As FileStream
        'open temp file
        'codage quoted printable => suppressif 1012
        ReDim theArray(Val(msgSize) - 1)
        OMMStrea = File.Open(chIMM, FileMode.Open, FileAccess.Read)
        ' The position is an absolute byte offset from the start of the .imm file.
        OMMStrea.Seek(Val(msgPos), SeekOrigin.Begin)
        OMMReader = New BinaryReader(OMMStrea)
        OMMReader.Read(theArray, 0, theArray.Length)
        OMMReader.Close()
        Dim tmpPath As String
        tmpPath = System.IO.Path.GetTempPath
        If Mid(tmpPath, tmpPath.Length, 1) <> "\" Then tmpPath = tmpPath & "\"
        ' Temp.eml is shared by every message, so it is deleted and recreated each time. The copy
        ' read below therefore always belongs to this message.
        If FileExist(tmpPath & "Temp.eml") Then
            File.Delete(tmpPath & "Temp.eml")
        End If
        OMMStrea = File.Open(tmpPath & "Temp.eml", FileMode.Create, FileAccess.Write)
        OMMWriter = New BinaryWriter(OMMStrea)
        OMMWriter.Write(theArray)
        OMMWriter.Close()
        'path check begin - sf tracker 109
        '(31)----------[%ImFilePath%]----------<filename>
        'fichier sans extension
        If subject.Length > 120 Then
            subject = subject.Substring(0, 120)
        End If
        ' The accented and plain lists line up by position, à with a and Ç with C. The second call
        ' removes punctuation, and replaceUnrecognized and remplaceCarac clean the result further.
        subject = StripSpecialChars(subject, CompareMethod.Text, "àâäéèêëìîïöôùüûçÀÂÄÉÈÊËÌÎÏÖÔÙÜÛÇ", "aaaeeeeiiioouuucAAAEEEEIIIOOUUUC")
        'suppression de caractères spéciaux suivant sf tracker 103
        subject = StripSpecialChars(subject, CompareMethod.Text, "&#{}[]()-|_@°=+*%!?,.;/:'""", "")
        subject = replaceUnrecognized(subject)

        Dim emlPath As String
        emlPath = saveIn
        If Mid(emlPath, emlPath.Length, 1) <> "\" Then emlPath = emlPath & "\"
        ' #00000 pads the index to five digits, so index 5 gives '00005 - subject.eml', while
        ' 123456 stays 123456.
        emlPath = emlPath & Format(index, "#00000") & " - " & remplaceCarac(subject) & ".eml"


        Dim sr As StreamReader
        Dim ligneRead As String
        ' The temp copy and the .eml both use the default code page, so message bytes are read and
        ' written with the same encoding. Lines are rewritten with CRLF endings.
        sr = New StreamReader(tmpPath & "Temp.eml", System.Text.Encoding.Default)
        'maintenant, créer le fichier de sortie


        Dim objWriter As StreamWriter
        objWriter = New StreamWriter(emlPath, False, System.Text.Encoding.Default)
        objWriter.NewLine = vbCrLf

        'et le feuilleter ligne par ligne
        Dim compteur As Long
        compteur = 0
        Do
            'lecture ligne par ligne dans fichier contenuToLine
            ligneRead = sr.ReadLine
            compteur = compteur + 1
            ' Yields to the UI every 200 lines so long messages keep the form responsive.
            If compteur Mod 200 = 0 Then
                Application.DoEvents()
            End If


            'si on ne possède pas la ligne entete
            'elle ressemble a :
            '(31)----------[%ImFilePath%]----------<filename>
            If Mid(ligneRead, 1, 34) <> "----------[%ImFilePath%]----------" Then
                'ecriture dans le  fichier normalement

                objWriter.WriteLine(ligneRead)
            Else
                'sinon on a un fichier à extraire, coder en b64
                'c'est le nom du fichier à extraire
                Dim nomDuFichier As String
                nomDuFichier = Mid(ligneRead, 35, Len(ligneRead) - 34)
                'recherche de nomDuFichier dans le dossier IMM
                Dim OMMReaderFich As BinaryReader
                Dim theArrayFich() As Byte
                Dim OMMStreaFich As FileStream
                chIMM = appPath
                If Mid(chIMM, chIMM.Length, 1) <> "\" Then chIMM = chIMM & "\"
                chIMM = chIMM & "Identities\"
                chIMM = chIMM & main.mAccounts.mesComptesMail(currentUser).id
                chIMM = chIMM & "\Message Store"
                Dim cheminPJ As String = ""
                ' The name is resolved under Message Store\Attachments. A name that
                ' cheminDansDossier refuses drops the line from the output. A name that passes but
                ' has no file makes FileLen fail, which ends the message with an error.
                If cheminDansDossier(chIMM & "\Attachments", nomDuFichier, cheminPJ) Then
                    ReDim theArrayFich(FileLen(cheminPJ) - 1)
                    OMMStreaFich = File.Open(cheminPJ, FileMode.Open, FileAccess.Read)
                    OMMReaderFich = New BinaryReader(OMMStreaFich)
                    OMMReaderFich.Read(theArrayFich, 0, theArrayFich.Length)
                    OMMReaderFich.Close()
                    'coder la chaine en b64
                    objWriter.WriteLine(Convert.ToBase64String(theArrayFich))
                End If
            End If
        Loop Until ligneRead Is Nothing
        'fermer les fichiers
        sr.Close()
        objWriter.Close()
        ' Temp.eml is removed only on success. After an error it stays until the next message
        ' deletes it.
        File.Delete(tmpPath & "Temp.eml")
        Exit Sub

mailError:
        ' OMMStrea holds whichever stream was opened last, either the .imm reader or the Temp.eml
        ' writer. Err.GetException then rethrows the original error to the caller.
        If OMMStrea IsNot Nothing Then OMMStrea.Close()
        If sr IsNot Nothing Then sr.Close()
        If objWriter IsNot Nothing Then objWriter.Close()
        Throw Err.GetException()
    End Sub

    ''' <summary>
    ''' Resolves nom inside dossier, returns the full path through chemin, and reports whether it
    ''' stays inside that folder. GetFullPath removes '..' parts, and the trailing separator stops a
    ''' sibling such as Attachments2 from passing the prefix test, which ignores case. With base
    ''' C:\S\Attachments\, 'a.pdf' gives C:\S\Attachments\a.pdf and True, while '..\x.txt' gives
    ''' C:\S\x.txt and False. A rooted nom replaces the base in Path.Combine and passes only if it
    ''' lies under it. Names that make GetFullPath throw give False.
    ''' </summary>
    Private Function cheminDansDossier(ByVal dossier As String, ByVal nom As String, ByRef chemin As String) As Boolean
        Try
            Dim baseDir As String = Path.GetFullPath(dossier)
            If Not baseDir.EndsWith(Path.DirectorySeparatorChar.ToString) Then baseDir = baseDir & Path.DirectorySeparatorChar
            chemin = Path.GetFullPath(Path.Combine(baseDir, nom))
            Return chemin.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase)
        Catch
            Return False
        End Try
    End Function
End Class
