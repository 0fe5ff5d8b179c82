' Holds the program's shared helpers: finding the settings file and default storage folder, gating
' backup and restore by the demo counters, cleaning text for use in file and identity names,
' decoding little-endian values, and handling running processes and the registry identity list.
' getDefaultIniPath has to run before any code reads iniPath or defaultLocation, because it is
' what fills both fields. securityLoad clears the Demo flag kept in the variables module, and from
' then on verifyBAckup and verifyRestore always return True. User-facing text comes through
' GetLangString.
Option Explicit On

Imports Microsoft.Win32
Imports System.IO

Module functionsModule
    ''' <summary>
    ''' Full path of Config.ini, written only by getDefaultIniPath.
    ''' </summary>
    Public iniPath As String
    ''' <summary>
    ''' Folder for default output, always ending in a backslash; set by getDefaultIniPath.
    ''' </summary>
    Public defaultLocation As String
#Region " --- Functions globales --- "
    ''' <summary>
    ''' Uses the roaming application data folder when it exists, giving
    ''' &lt;AppData&gt;\IBKPRO\Config.ini with defaultLocation at &lt;AppData&gt;\IBKPRO\; otherwise
    ''' both sit in the startup folder. On Error Resume Next makes a failed MkDir pass silently, and
    ''' the path is still returned.
    ''' </summary>
    Function getDefaultIniPath() As String
        On Error Resume Next

        Dim iniPath As String
        iniPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

        'Verify if provied that path finished with "\", otherwise add it
        If iniPath.Substring(iniPath.Length - 1, 1) <> "\" Then
            iniPath = iniPath & "\"
        End If

        If FolderExists(iniPath) Then
            defaultLocation = iniPath
            'default Location path has to have a "\" in the end
            defaultLocation = defaultLocation & "IBKPRO\"
            If Not FolderExists(defaultLocation) Then
                MkDir(defaultLocation)
            End If

            ' This is the same folder as defaultLocation, so the check normally finds it already
            ' created just above.
            iniPath = iniPath & "IBKPRO\"
            If Not FolderExists(iniPath) Then
                MkDir(iniPath)
            End If
            iniPath = iniPath & "Config.ini"
        Else
            defaultLocation = Application.StartupPath
            If defaultLocation.Substring(defaultLocation.Length - 1, 1) <> "\" Then
                defaultLocation = defaultLocation & "\"
            End If
            iniPath = Application.StartupPath & "\Config.ini"
        End If
        ' The local iniPath hides the module field, so the field is set by its qualified name;
        ' callers that use the return value and code that reads the field get the same path.
        functionsModule.iniPath = iniPath
        Return iniPath
    End Function
    ''' <summary>
    ''' Measures pointer size in bits: IntPtr is 4 bytes in a 32-bit process (4*8=32, False) and 8
    ''' bytes in a 64-bit one (64, True), so the result describes the running process, not the OS.
    ''' </summary>
    Function is64() As Boolean
        Dim retVar As Boolean
        Select Case Runtime.InteropServices.Marshal.SizeOf(GetType(IntPtr)) * 8
            Case 32
                retVar = False
            Case 64
                retVar = True
        End Select
        Return retVar
    End Function
    ''' <summary>
    ''' Puts the main form into registered mode and clears Demo, which removes the limits in
    ''' verifyBAckup and verifyRestore.
    ''' </summary>
    Sub securityLoad()
        'local enable for just backup
        main.BuyNowToolStripMenuItem.Visible = False
        main.RegisterToolStripMenuItem.Visible = False
        main.Text = GetLangString("MainCaptionRegistered")
        Demo = False
    End Sub
    ''' <summary>
    ''' Shows a folder picker rooted at the desktop with no new-folder button, and returns the
    ''' chosen path or an empty string when the dialog is cancelled.
    ''' </summary>
    Function GetFolder(ByVal hWndModal As Integer, ByRef title As String) As String
        Using objfolder As New FolderBrowserDialog
            objfolder.Description = title
            objfolder.ShowNewFolderButton = False
            objfolder.RootFolder = Environment.SpecialFolder.Desktop
            If objfolder.ShowDialog() = DialogResult.OK Then
                Return objfolder.SelectedPath
            Else
                Return ""
            End If
        End Using

    End Function
    ''' <summary>
    ''' Replaces each character Windows forbids in file names with a space, one for one, so the
    ''' length is kept: "a:b?c" becomes "a b c". Desc(0) stays empty because the loop starts at 1.
    ''' </summary>
    Function remplaceCarac(ByVal Chaine As String) As String
        Dim ChaineRep As String
        Dim i, j As Integer
        Dim Desc(9) As String
        Dim isForbidden As Boolean

        Desc(1) = "\"
        Desc(2) = "/"
        Desc(3) = ":"
        Desc(4) = "*"
        Desc(5) = "?"
        Desc(6) = Chr(34)
        Desc(7) = "<"
        Desc(8) = ">"
        Desc(9) = "|"
        ChaineRep = ""

        For i = 1 To Len(Chaine)
            isForbidden = False
            For j = 1 To 9
                If Mid(Chaine, i, 1) = Desc(j) Then
                    isForbidden = True
                    Exit For
                End If
            Next j

            If isForbidden = False Then
                ChaineRep = ChaineRep & Mid(Chaine, i, 1)
            Else
                ChaineRep = ChaineRep & " "
            End If
        Next i

        remplaceCarac = ChaineRep
    End Function
    Function FolderExists(ByVal FolderPath As String) As Boolean
        Dim dir As New System.IO.DirectoryInfo(FolderPath)
        Return dir.Exists
    End Function
    ''' <summary>
    ''' Probes by reading the file length; any error, such as a missing file, leaves Err.Number
    ''' non-zero and the result False.
    ''' </summary>
    Function FileExist(ByVal Fichier As String) As Boolean
        On Error Resume Next
        Dim TailleF As Long
        TailleF = FileLen(Fichier)
        FileExist = (Err.Number <= 0)
        On Error GoTo 0
    End Function
    ''' <summary>
    ''' Builds &lt;appPath&gt;\Identities\&lt;userID&gt;\AddressBook\TempContacts.imb, adding the
    ''' separator only when appPath lacks one.
    ''' </summary>
    Function verifTempAdressExists(ByVal userID As String) As Boolean
        Dim addPath As String
        addPath = variables.appPath
        If Right(addPath, 1) <> "\" Then
            addPath = addPath & "\"
        End If
        addPath = addPath & "Identities\"
        addPath = addPath & userID
        addPath = addPath & "\AddressBook\TempContacts.imb"

        Return FileExist(addPath)
    End Function
    Function verifApprovedExists(ByVal userID As String) As Boolean
        Dim approvedPath As String
        approvedPath = variables.appPath
        If Right(approvedPath, 1) <> "\" Then
            approvedPath = approvedPath & "\"
        End If
        approvedPath = approvedPath & "Identities\"
        approvedPath = approvedPath & userID
        approvedPath = approvedPath & "\ApprovedSenders.dat"

        Return FileExist(approvedPath)
    End Function
    ''' <summary>
    ''' In demo mode a backup is allowed only while Nb_Backup is below nbMaxDemo: with the limit of
    ''' 2, counts 0 and 1 pass and 2 fails.
    ''' </summary>
    Function verifyBAckup() As Boolean
        verifyBAckup = True
        If Demo Then
            If Nb_Backup < nbMaxDemo Then
                verifyBAckup = True
            Else
                verifyBAckup = False
            End If
        Else
            verifyBAckup = True
        End If
    End Function
    ''' <summary>
    ''' Same rule as verifyBAckup, counted with Nb_Restore.
    ''' </summary>
    Function verifyRestore() As Boolean
        If Demo Then
            If Nb_Restore < nbMaxDemo Then
                verifyRestore = True
            Else
                verifyRestore = False
            End If
        Else
            verifyRestore = True
        End If
    End Function
    ''' <summary>
    ''' Maps each letter in lookup to the character at the same position in ReplaceBy, so "été"
    ''' becomes "ete". If ReplaceBy is shorter than lookup it is emptied and the letters are removed
    ''' instead. iString is ByRef, so the caller's string changes as well.
    ''' </summary>
    Function StripSpecialChars(ByRef iString As String, _
                    Optional ByRef CompareMethod As CompareMethod = vbTextCompare, _
                    Optional ByRef lookup As String = "àâäéèêëïùç", _
                    Optional ByRef ReplaceBy As String = "aaaeeeeiuc") As String

        If Len(ReplaceBy) < Len(lookup) Then ReplaceBy = ""

        For i As Integer = 1 To Len(lookup)
            iString = Replace(iString, Mid(lookup, i, 1), IIf(ReplaceBy = "", "", Mid(ReplaceBy, i, 1)), , , _
                              CompareMethod)
        Next
        StripSpecialChars = iString
    End Function
    ''' <summary>
    ''' Reads the first four characters as the bytes of a little-endian signed 32-bit value, lowest
    ''' byte first. Sums above 2147483647 are shifted down by 2^32 to give the two's-complement
    ''' result: bytes 1,0,0,0 give 1, and 255,255,255,255 give 4294967295 - 4294967296 = -1. Fewer
    ''' than four characters make Asc fail on an empty string.
    ''' </summary>
    Function CVLLittleEndian(ByRef Y As String) As Integer
        Dim Temp As Double

        Temp = Asc(Mid(Y, 1, 1)) + 256.0 * Asc(Mid(Y, 2, 1)) + 65536.0 * Asc(Mid(Y, 3, 1)) + 16777216.0 * Asc(Mid(Y, 4, 1))

        If Temp > 2147483647 Then
            CVLLittleEndian = Temp - 4294967296
        Else
            CVLLittleEndian = Temp
        End If

    End Function
    ''' <summary>
    ''' Turns any character other than ASCII letters, digits, underscore and space into an
    ''' underscore, so "a.b-c" becomes "a_b_c". Replace changes every copy of a bad character at
    ''' once, and iString is ByRef, so the caller sees the change.
    ''' </summary>
    Function replaceUnrecognized(ByRef iString As String) As String
        Dim allowedChars As String
        allowedChars = "0123456789abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ_ "
        For i As Integer = 1 To Len(iString)
            Dim isAuthorised As Boolean = False
            For j As Integer = 1 To Len(allowedChars)
                If Mid(iString, i, 1) = Mid(allowedChars, j, 1) Then
                    isAuthorised = True
                    Exit For
                End If
            Next
            If Not isAuthorised Then
                iString = Replace(iString, Mid(iString, i, 1), "_")
            End If
        Next
        replaceUnrecognized = iString
    End Function
    ''' <summary>
    ''' Keeps the characters at odd 1-based positions and drops the rest: a string holding A,
    ''' Chr(0), B, Chr(0) gives "AB".
    ''' </summary>
    Function FormateUnicode(ByRef strInput As String) As String
        Dim retByte As String
        retByte = ""
        For i As Short = 1 To Len(strInput)
            If i Mod 2 = 1 Then
                retByte = retByte & Mid(strInput, i, 1)
            End If
        Next
        FormateUnicode = retByte
    End Function
#End Region
    ''' <summary>
    ''' Returns False only when neither process was running, both had ended by the time the user
    ''' answered, or the user agreed to kill both. In every other case it returns True.
    ''' </summary>
    Function DetectAndKillIMProc(ByVal sKillString As String) As Boolean
        Dim bRet As Boolean = False
        ' Either process name is enough to prompt. The check is repeated after the first answer
        ' because the processes may have closed while the message was open.
        If (Process.GetProcessesByName("incmail").Length <> 0) Or (Process.GetProcessesByName("imapp").Length <> 0) Then
            bRet = True
            'Plus on kill IM !
            If MsgBox(sKillString, MsgBoxStyle.OkCancel, GetLangString("MainCaption")) = MsgBoxResult.Ok Then
                If (Process.GetProcessesByName("incmail").Length = 0) And (Process.GetProcessesByName("imapp").Length = 0) Then
                    bRet = False
                Else
                    If MsgBox(GetLangString("IMStillRunningBeforeKill"), MsgBoxStyle.OkCancel, GetLangString("MainCaption")) = MsgBoxResult.Ok Then
                        For Each p As Process In Process.GetProcessesByName("incmail")
                            p.Kill()
                        Next
                        For Each p As Process In Process.GetProcessesByName("imapp")
                            p.Kill()
                        Next
                        bRet = False
                    End If
                End If
            End If
        End If
        Return bRet
    End Function
    ''' <summary>
    ''' Tries the base name, then base (1), base (2) and so on, until no identity subkey's Identity
    ''' value matches. If base and base (1) are taken, the result is base (2). Any exception, such
    ''' as a missing Identities key, is swallowed and leaves the argument holding whatever it last
    ''' held.
    ''' </summary>
    Sub FindNextNewIdentityName(ByRef sNewIndentityName As String)
        Dim bOK As Boolean
        Dim bFound As Boolean = False
        bOK = False
        Try

            Dim rKey As RegistryKey
            Dim arrayNames As String()

            rKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\IncrediMail\Identities")
            arrayNames = rKey.GetSubKeyNames()
            If Not rKey Is Nothing Then rKey.Close()

            Dim nCount As Integer = 0
            While (bOK = False)
                'On essaye des noms jusqu'à en trouver un 
                sNewIndentityName = GetLangString("DefResotedIdentityName")
                If nCount <> 0 Then
                    sNewIndentityName = sNewIndentityName & " (" & nCount.ToString & ")"
                End If

                Dim keyName As String = ""
                Dim nIndex As Integer = 0
                bFound = False
                While (bFound = False) And (nIndex < arrayNames.Length)
                    keyName = arrayNames(nIndex)
                    Dim myReg As RegistryKey
                    Dim iName As String = ""

                    ' Registry key names ignore case, so this opens a subkey of the key listed
                    ' above.
                    myReg = Registry.CurrentUser.OpenSubKey("Software\Incredimail\Identities\" & keyName)
                    iName = myReg.GetValue("Identity")
                    myReg.Close()

                    ' An identity without a name, such as the one being restored, is passed over.
                    If Len(iName) <> 0 Then
                        If sNewIndentityName = iName Then
                            bFound = True
                        End If
                    End If
                    nIndex = nIndex + 1
                End While
                'On a trouvé soit un nom elligible soit aucun
                If bFound = False Then
                    bOK = True
                End If
                nCount = nCount + 1
            End While
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Every key is looked up in the Strings_fr resource manager.
    ''' </summary>
    Function GetLangString(ByVal sStringLang As String) As String
        Return My.Resources.Strings_fr.ResourceManager.GetString(sStringLang).ToString
    End Function

End Module
