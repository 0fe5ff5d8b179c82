' Builds an in-memory list of a mail program's identities from the current user's registry, and
' for each identity its mail accounts, address book and mail folders. The accounts constructor
' must run first: it stores the application path in variables.appPath, which the folder scans
' later use to find each identity's Message Store directory. Each AccountHeader needs its id set
' before retrieveMailAccounts runs, because every registry and file path below is built from it.
' Folders come either from a SQLite Containers.db or, when that file is absent or
' variables.ForceOLD is set, from the .imh files found through the Win32 find API.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
''' <summary>
''' Holds every identity read from the registry, sorted by identity name once construction ends.
''' </summary>
Public Class accounts
    ''' <summary>
    ''' Keeps one empty slot even when nothing is read, so callers should go by nBAccounts rather
    ''' than the array length.
    ''' </summary>
    Public mesComptesMail() As AccountHeader
    Public nBAccounts As Integer

    Public Sub New()
        Dim i As Integer
        Dim mySubKeys() As String
        Dim myKey As RegistryKey

        Dim defaultIdentity As String
        Dim identityKey As RegistryKey


        Try
            ' The array starts with one slot, so after an early failure mesComptesMail(0) stays
            ' Nothing while nBAccounts becomes 0.
            ReDim mesComptesMail(0)

            myKey = Registry.CurrentUser.OpenSubKey("Software\Incredimail\")
            If myKey Is Nothing Then
                Throw New InvalidOperationException("Invalid Operation")
            Else
                ' This path must be stored before any identity is read, since retrieveMailAccounts
                ' ends in a folder scan that builds paths from it.
                IncrediBackup.variables.appPath = CStr(myKey.GetValue("ApplicationPath"))
                myKey.Close()
            End If
            myKey = Registry.CurrentUser.OpenSubKey("Software\Incredimail\Identities\")
            If myKey Is Nothing Then
                Throw New InvalidOperationException("Invalid Operation")
            End If
            ' The key's default value is only checked for being non-empty; when it is missing, the
            ' Catch leaves zero identities.
            defaultIdentity = myKey.GetValue("")
            If String.IsNullOrEmpty(defaultIdentity) Then
                Throw New InvalidOperationException("Invalid Operation")
            End If
            mySubKeys = myKey.GetSubKeyNames
            ' This is the registry count; if an exception stops the loop early, the Catch brings it
            ' down to the entries filled.
            Me.nBAccounts = myKey.SubKeyCount
            i = 0
            For Each subKey As String In mySubKeys
                ' If a subkey cannot be opened, identityKey is Nothing and the next GetValue call
                ' throws, ending the loop through the Catch.
                identityKey = myKey.OpenSubKey(subKey, False)
                ReDim Preserve mesComptesMail(i)
                mesComptesMail(i) = New AccountHeader
                mesComptesMail(i).id = subKey
                mesComptesMail(i).identity = remplaceCarac(CStr(identityKey.GetValue("Identity")))

                ' If we could not retrieve an identity name for that account force it to the account ID
                If String.IsNullOrEmpty(mesComptesMail(i).identity) Then
                    mesComptesMail(i).identity = subKey
                End If

                ' CInt of a missing value gives 0, so identities without this value get genre 0.
                mesComptesMail(i).genre = CInt(identityKey.GetValue("IMRG1"))
                ' Reads the accounts, address book and folders for this identity; its failures are
                ' caught inside, so they never reach this loop.
                mesComptesMail(i).retrieveMailAccounts()
                identityKey.Close()
                i = i + 1
            Next
            myKey.Close()
        Catch expex As Exception
            ' The count and the array keep to the identities read in full before the failure.
            Me.nBAccounts = i
            If i > 0 Then ReDim Preserve mesComptesMail(i - 1)
        End Try
        ' Runs outside the Try, so the identities read before a failure are still ordered.
        Me.SortByIndetityName()
    End Sub
    Public Sub SortByIndetityName()
        Array.Sort(mesComptesMail)
    End Sub


End Class
''' <summary>
''' One mail account under an identity; a missing registry value ends up as an empty string because
''' CStr(Nothing) gives "".
''' </summary>
Public Class account
    Public id As String
    Public name As String
    Public mail As String
    Public pop As String
    Public popAcc As String
    Public smtp As String
End Class
''' <summary>
''' One identity with its mail accounts, address book and folder list; ordering compares identity
''' names only.
''' </summary>
Public Class AccountHeader
    Implements IComparable(Of AccountHeader)

    ''' <summary>
    ''' Compared with the handle from FindFirstFile, where -1 means no match.
    ''' </summary>
    Private Const MAXDWORD As Short = -1


    <StructLayout(LayoutKind.Sequential)> _
    Public Structure FILETIME
        Dim dwLowDateTime As Integer
        Dim dwHighDateTime As Integer
    End Structure

    ''' <summary>
    ''' Mirrors the Win32 find-data record; the two ByValArray fields hold the name inline, 260 and
    ''' 14 characters long, so the structure size matches what the API writes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure WIN32_FIND_DATA
        Public dwFileAttributes As Integer
        Public ftCreationTime As FILETIME
        Public ftLastAccessTime As FILETIME
        Public ftLastWriteTime As FILETIME
        Public nFileSizeHigh As Integer
        Public nFileSizeLow As Integer
        Public dwReserved0 As Integer
        Public dwReserved1 As Integer
        ''' <summary>
        ''' The name is null-terminated inside the fixed buffer, so readers cut it at the first
        ''' vbNullChar.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=260)> <VBFixedString(260)> Public cFileName() As Char
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=14)> <VBFixedString(14)> Public cAlternate() As Char
    End Structure

    ''' <summary>
    ''' One folder entry; in the .imh scan only label and fileName get real values, and the other
    ''' fields are set to empty or 0.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure mailFolders
        Public label As String
        Public fileName As String
        Public indexInparent As Long
        Public containerId As String
        Public ParentContainer As String
        Public MessageCount As Long
    End Structure

    Public MesMails() As account

    Public id As String
    Public identity As String
    Public nBMails As Integer
    Public myBook As AdressBook
    Public genre As Integer
    Public myFolders() As mailFolders
    ''' <summary>
    ''' True when the folders came from Containers.db, False when they came from the .imh file scan.
    ''' </summary>
    Public formatDB3 As Boolean

    ''' <summary>
    ''' The A aliases are the ANSI forms, so file names come back in the ANSI code page.
    ''' </summary>
    Public Declare Function FindFirstFile Lib "kernel32" Alias "FindFirstFileA" ( _
                                 ByVal lpFileName As String, _
                                 ByRef lpFindFileData As WIN32_FIND_DATA _
                                ) As Int32

    Public Declare Function FindNextFile _
                                Lib "kernel32" Alias "FindNextFileA" ( _
                                ByVal hFindFile As Int32, _
                                ByRef lpFindFileData As WIN32_FIND_DATA _
                                ) As Int32

    'Closes a file search handle rather than a file, despite what the name might seem to indicate.
    Public Declare Function FindClose Lib "kernel32" (ByVal hFindFile As Int32) As Int32

    ''' <summary>
    ''' Uses the culture-sensitive String.CompareTo, so "alice" sorts before "Bob" even though 'B'
    ''' is lower in ordinal order.
    ''' </summary>
    Public Function CompareTo(ByVal other As AccountHeader) As Integer Implements IComparable(Of AccountHeader).CompareTo
        CompareTo = Me.identity.CompareTo(other.identity)
    End Function

    Public Sub New()
        MyBase.New()

        ' One empty slot each, so an identity with no Accounts key still has a one-element
        ' MesMails holding Nothing.
        ReDim MesMails(0)
        ReDim myFolders(0)
    End Sub

    ''' <summary>
    ''' Any exception is swallowed, which leaves MesMails, myBook and myFolders as far as they were
    ''' filled, with later steps skipped.
    ''' </summary>
    Public Sub retrieveMailAccounts()

        Try
            Dim i As Integer
            Dim mySubKeys() As String
            Dim myKey As RegistryKey
            Dim mySubKey As String
            Dim accountKey As RegistryKey


            myKey = Registry.CurrentUser.OpenSubKey("Software\Incredimail\Identities")
            If myKey Is Nothing Then
                Throw New InvalidOperationException("Invalid Operation")
            End If
            ' A missing identity subkey throws, and the empty Catch below turns that into an
            ' identity with no accounts.
            myKey = myKey.OpenSubKey(Me.id, False)
            If myKey Is Nothing Then
                Throw New InvalidOperationException("Invalid Operation")
            End If
            ' When there is no Accounts key the method returns early, so no address book is built
            ' and no folders are scanned.
            myKey = myKey.OpenSubKey("Accounts", False)
            If myKey Is Nothing Then
                Exit Sub
            End If
            mySubKeys = myKey.GetSubKeyNames
            ' Set before the loop, so it counts subkeys even when an account fails midway.
            Me.nBMails = myKey.SubKeyCount
            i = 0
            For Each mySubKey In mySubKeys
                accountKey = myKey.OpenSubKey(mySubKey, False)


                ReDim Preserve MesMails(i)
                MesMails(i) = New account
                MesMails(i).id = mySubKey
                MesMails(i).name = remplaceCarac(CStr(accountKey.GetValue("DisplayName")))
                MesMails(i).mail = CStr(accountKey.GetValue("EmailAddress"))
                MesMails(i).pop = CStr(accountKey.GetValue("PopServer"))
                MesMails(i).popAcc = CStr(accountKey.GetValue("PopAccount"))
                MesMails(i).smtp = CStr(accountKey.GetValue("SmtpServer"))
                accountKey.Close()

                i = (i + 1)
            Next
            myKey.Close()

            ' The address book and folder scan only run after every account subkey was read
            ' without error.
            myBook = New AdressBook(Me.id)
            myBook.retrieveAddresses()
            ScanFolders()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds the store path, then picks the folder source; for appPath "C:\App" and id "X" it
    ''' checks "C:\App\Identities\X\Message Store".
    ''' </summary>
    Private Sub ScanFolders()
        Dim mc_path As String
        mc_path = variables.appPath
        If Right(mc_path, 1) <> "\" Then
            mc_path = mc_path & "\"
        End If

        mc_path = mc_path & "Identities\"

        mc_path = mc_path & Me.id
        mc_path = mc_path & "\Message Store"

        If Not functionsModule.FolderExists(mc_path) Then
            Exit Sub
        End If

        Dim mc_db3 As String
        mc_db3 = mc_path & "\Containers.db"
        ' Containers.db wins unless variables.ForceOLD is set; without the database the .imh scan
        ' runs.
        If functionsModule.FileExist(mc_db3) And Not variables.ForceOLD Then
            Me.formatDB3 = True
            Me.scanMailFoldersDB3(mc_db3)
        Else
            Me.formatDB3 = False
            scanMailFoldersIMH()
        End If
    End Sub

    ''' <summary>
    ''' Reads every Containers row; connection, reader or conversion errors are caught, keeping the
    ''' folders filled before the failing row.
    ''' </summary>
    Private Sub scanMailFoldersDB3(ByVal db3 As String)
        Try
            Using connection As New System.Data.SQLite.SQLiteConnection()
                connection.ConnectionString = "Data Source=" & db3 & ";"
                connection.Open()

                Dim command As System.Data.SQLite.SQLiteCommand = connection.CreateCommand()
                Dim reader As System.Data.SQLite.SQLiteDataReader
                ' Columns are read by position (0 id, 1 parent, 2 index, 3 label, 4 file name, 8
                ' message count), so the table's column order must match.
                command.CommandText = "SELECT * FROM Containers"
                reader = command.ExecuteReader()
                ' Filling starts at 0, replacing the empty slot made by the constructor.
                Dim i As Integer = 0
                Do While reader.Read()
                    ' Rows whose parent column is empty or NULL are not listed as folders.
                    If reader(1).ToString() <> "" Then
                        ReDim Preserve Me.myFolders(i)
                        Me.myFolders(i).containerId = reader(0).ToString()
                        Me.myFolders(i).fileName = (reader(4).ToString())
                        ' CLng of a NULL column throws, which ends the scan through the Catch.
                        Me.myFolders(i).indexInparent = CLng(reader(2))
                        Me.myFolders(i).label = reader(3).ToString()
                        Me.myFolders(i).MessageCount = CLng(reader(8).ToString())
                        Me.myFolders(i).ParentContainer = reader(1).ToString()
                        i = i + 1
                    End If
                Loop
                reader.Close()
                command.Dispose()
                connection.Close()
            End Using
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Lists folders from the .imh files in the Message Store; On Error Resume Next keeps a failing
    ''' statement from stopping the scan.
    ''' </summary>
    Private Sub scanMailFoldersIMH()
        Dim msg As String
        Dim storePath As String
        Dim i As Integer = 0
        On Error Resume Next
        storePath = variables.appPath
        If Right$(storePath, 1) <> "\" Then
            storePath = storePath & "\"
        End If
        storePath = storePath & "Identities\"
        storePath = storePath & Me.id
        storePath = storePath & "\Message Store\"
        Dim L As Int32
        Dim Res As Int32
        Dim file1 As WIN32_FIND_DATA

        Dim Ret As Int32
        'scan file('s
        Res = FindFirstFile(storePath & "*.imh", file1)
        ' strip the terminating chr$(0)
        ' -1 is the invalid handle value, returned when no .imh file matches.
        If Res <> MAXDWORD Then
            L = Res
            ' Cuts the fixed buffer at the first null character, so "Inbox.imh" plus padding
            ' becomes "Inbox.imh".
            msg = Left(New String(file1.cFileName), InStr(New String(file1.cFileName), vbNullChar) - 1)
            Do While msg <> ""
                Ret = file1.dwFileAttributes
                ' Directories fall through without being added; only plain files become folders.
                If Ret And vbDirectory Then
                    ' if it's a directory...
                    If (msg <> "..") And (msg <> ".") Then
                    End If
                Else
                    ' Files whose names start with "_#im_" are not listed as folders.
                    If Left(msg, 5) <> "_#im_" Then
                        ReDim Preserve Me.myFolders(i)
                        Me.myFolders(i).containerId = ""
                        ' Drops the four characters of ".imh", so "Inbox.imh" gives the folder
                        ' name "Inbox".
                        Me.myFolders(i).fileName = Left(msg, msg.Length - 4)
                        Me.myFolders(i).indexInparent = 0
                        Me.myFolders(i).label = Left(msg, msg.Length - 4)
                        Me.myFolders(i).MessageCount = 0
                        Me.myFolders(i).ParentContainer = ""

                        i = i + 1
                    End If
                End If
                ' A zero return means no more matches, which ends the loop.
                If FindNextFile(L, file1) Then
                    msg = Left(New String(file1.cFileName), InStr(New String(file1.cFileName), vbNullChar) - 1)
                    Ret = file1.dwFileAttributes
                Else
                    Exit Do
                End If
            Loop
            ' Closes the search handle opened by FindFirstFile; this only runs when a match was
            ' found.
            FindClose(L)
        End If


    End Sub
End Class
