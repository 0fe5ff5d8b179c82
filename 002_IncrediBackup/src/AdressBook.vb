' Loads one user's address book from disk into memory, reading either an SQLite database or an
' older fixed-layout binary file. A caller builds the object with a user ID, calls
' retrieveAddresses, then checks formatDB3 to learn whether mesAddressesDB3 or mesAddressesIMH was
' filled. retrieveAddresses picks the source and passes its path to scanBookDB3 or scanBookIMB,
' and each of those grows its array by one element per accepted record. A missing folder or file
' returns without touching the arrays, and scanBookDB3 swallows any exception, so an empty result
' is never signalled to the caller.
Imports System.Data.SQLite

Public Class AdressBook
    ''' <summary>
    ''' One row of the Contacts table. Fields are filled by column position, not by name, so the
    ''' field order here does not have to match the table.
    ''' </summary>
    Public Structure AddressBookStructDB3
        Dim ContactID As Integer
        Dim Email As String
        Dim DisplayName As String
        Dim FirstName As String
        Dim LastName As String
        Dim ChummiconID As String
        Dim IsFavorite As Integer
        Dim Phone As String
        Dim Phone2 As String
        Dim Mobile As String
        Dim WebSite As String
        Dim Address As String
        Dim Notes As String
        Dim TotalSentMsgCounter As Integer
        Dim Source As Integer
        Dim MatchDisplayName As Integer
    End Structure
    ''' <summary>
    ''' One contact from the binary file. Every text field is cut from a fixed character range of
    ''' the record, so each field's offset and width live in scanBookIMB, not here.
    ''' </summary>
    Public Structure AddressBookStructIMH
        Dim Prenom As String
        Dim DeuxiemePrenom As String
        Dim Nom2Famille As String
        Dim NomAffichage As String
        Dim mail As String
        Dim MonTitre As String
        Dim Remarques As String
        Dim MonTelephone As String
        Dim MaRue As String
        Dim MaVille As String
        Dim MaProvince As String
        Dim MonCodePostal As String
        Dim MonPays As String
        Dim MonFax As String
        Dim MonPortable As String
        Dim MaPageWeb As String
        Dim SctTel As String
        Dim SctNom As String
        Dim SctVille As String
        Dim SctProvince As String
        Dim SctRue As String
        Dim SctCodePostal As String
        Dim SctPays As String
        Dim SctTitre As String
        Dim SctFax As String
        Dim SctBipeur As String
        Dim SctWeb As String
        Dim del As Boolean
    End Structure
    Private userID As String
    ''' <summary>
    ''' Set by retrieveAddresses to tell callers which of the two public arrays holds the data. It
    ''' stays False if the AddressBook folder is missing.
    ''' </summary>
    Public formatDB3 As Boolean
    ''' <summary>
    ''' Starts with one default element from the constructor, so it is never Nothing. After a
    ''' successful scan, index 0 is the first real contact.
    ''' </summary>
    Public mesAddressesIMH() As AddressBookStructIMH
    Public mesAddressesDB3() As AddressBookStructDB3

    ''' <summary>
    ''' Both arrays get a single empty element, so callers can index or take UBound before any scan
    ''' has run.
    ''' </summary>
    Sub New(ByVal inuserID As String)
        userID = inuserID
        ReDim mesAddressesIMH(0)
        ReDim mesAddressesDB3(0)
    End Sub
    ''' <summary>
    ''' The path is built as appPath, then Identities, then the user ID, then AddressBook. The
    ''' database file wins over the binary file unless ForceOLD is set.
    ''' </summary>
    Public Sub retrieveAddresses()
        Dim ABdb3 As String
        Dim ABimh As String
        Dim i As String
        ' A trailing backslash is added only when appPath lacks one, so the joined path never has
        ' a doubled separator.
        i = appPath
        If Right(i, 1) <> "\" Then
            i &= "\"
        End If
        i &= "Identities\"
        i &= userID
        i &= "\AddressBook"
        ' With no folder, formatDB3 keeps its previous value and neither array changes.
        If FolderExists(i) = False Then
            Exit Sub
        End If

        ABdb3 = i & "\AddrBook.db3"
        ABimh = i & "\AddressBook.imb"
        ' The binary branch runs whenever the .db3 file is absent or ForceOLD is True. scanBookIMB
        ' does its own existence check, so a missing .imb just leaves the arrays as they were.
        If FileExist(ABdb3) And Not (ForceOLD) Then
            formatDB3 = True
            scanBookDB3(ABdb3)
        Else
            formatDB3 = False
            scanBookIMB(ABimh)
        End If
    End Sub
    ''' <summary>
    ''' Reads every Contacts row through one connection and copies the rows that have an e-mail into
    ''' mesAddressesDB3. j counts only the copied rows, so array indexes stay dense even when rows
    ''' are skipped.
    ''' </summary>
    Private Sub scanBookDB3(ByVal db3 As String)
        ' Any exception ends the scan silently. Entries already copied stay in the array, and the
        ' rest of the array keeps its earlier contents.
        Try
            Using cnx As SQLiteConnection = New SQLiteConnection
                cnx.ConnectionString = "Data Source=" & db3 & ";"
                cnx.Open()
                Dim cmd As SQLiteCommand = cnx.CreateCommand
                ' SELECT * makes the reads below depend on the table's column order: index 0 is
                ' read as the ID, index 1 as the e-mail, and so on up to index 15. Column 6 is not
                ' read.
                cmd.CommandText = "SELECT * FROM Contacts"
                Dim res As SQLiteDataReader = cmd.ExecuteReader
                Dim j As Integer
                j = 0
                While res.Read()
                    ' Rows with an empty or NULL e-mail column are not copied.
                    If res.Item(1).ToString <> "" Then
                        ' The array grows one slot per accepted row. If no row qualifies, it keeps
                        ' the single empty element from the constructor.
                        ReDim Preserve mesAddressesDB3(j)
                        ' Integer fields are assigned from the raw column value through implicit
                        ' conversion. A NULL in such a column throws, and the Catch below ends the
                        ' scan at that row.
                        mesAddressesDB3(j).ContactID = res.Item(0)
                        mesAddressesDB3(j).Email = res.Item(1).ToString
                        mesAddressesDB3(j).DisplayName = res.Item(2).ToString
                        mesAddressesDB3(j).FirstName = res.Item(3).ToString
                        mesAddressesDB3(j).LastName = res.Item(4).ToString
                        mesAddressesDB3(j).ChummiconID = res.Item(5).ToString
                        mesAddressesDB3(j).Phone = res.Item(7).ToString
                        mesAddressesDB3(j).Phone2 = res.Item(8).ToString
                        mesAddressesDB3(j).Mobile = res.Item(9).ToString
                        mesAddressesDB3(j).WebSite = res.Item(10).ToString
                        mesAddressesDB3(j).Address = res.Item(11).ToString
                        mesAddressesDB3(j).Notes = res.Item(12).ToString
                        mesAddressesDB3(j).TotalSentMsgCounter = res.Item(13)
                        mesAddressesDB3(j).Source = res.Item(14)
                        mesAddressesDB3(j).MatchDisplayName = res.Item(15)
                        j += 1
                    End If
                End While
                ' The reader and command are closed before the connection. The Using block still
                ' disposes the connection if any earlier step throws.
                res.Close()
                cmd.Dispose()
                cnx.Close()
            End Using
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Walks the binary file byte by byte after a 54-character header. A marker byte of 100 or 102
    ''' starts a contact record of fixed size, 101 starts a 93-character block that is skipped, and
    ''' any other byte is passed over alone. i tracks the read position so the loop stops at the
    ''' file length.
    ''' </summary>
    Private Sub scanBookIMB(ByVal imb As String)
        If Not FileExist(imb) Then
            Exit Sub
        End If
        Dim buffer As String
        Dim i As Object
        Dim Temp As Object
        Dim fileNumber As Integer
        Dim ContactChecked As Object
        Dim fileLength As Integer
        ' Chooses between two record layouts: 4915 characters when the header signature matches,
        ' otherwise 2465. In the wider layout, each field's width is doubled, and its start is 2 ×
        ' (narrow start − 16) + 16. For example, a narrow field at 216 moves to 416.
        Dim Unicode2 As Boolean
        Dim j As Integer
        Unicode2 = False
        buffer = New String(Chr(0), 54)
        fileLength = FileLen(imb)
        fileNumber = FreeFile()
        FileOpen(fileNumber, imb, OpenMode.Binary, OpenAccess.Read)
        buffer = New String(Chr(0), 54)
        ' In Binary mode, FileGet fills a string with as many characters as the string already
        ' holds. This is why buffer is re-created at the needed length before every read.
        FileGet(fileNumber, buffer)
        i = 54
        ' Compares characters 5 to 31 of the header, which is 27 characters, with the signature
        ' text. Any other header leaves the narrow layout in use.
        If Mid(buffer, 5, 27) = "Incredimail AB version 2.00" Then
            Unicode2 = True
        End If
        j = 0
        ' i begins at 54 because the header has already been consumed. Each branch advances i by
        ' exactly the amount FileGet read, so i matches the file position.
        While i < fileLength
            buffer = New String(Chr(0), 1)
            FileGet(fileNumber, buffer)
            i += 1
            ' Only these two marker values produce a contact. Byte 102 marks the entry with del =
            ' True, and byte 100 with del = False.
            If Asc(buffer) = 100 Or Asc(buffer) = 102 Then
                If (Asc(buffer) = 102) Then
                    ContactChecked = 1
                Else
                    ContactChecked = 0
                End If
                If Unicode2 Then
                    buffer = New String(Chr(0), 4915)
                    FileGet(fileNumber, buffer)
                    i += 4915
                Else
                    buffer = New String(Chr(0), 2465)
                    FileGet(fileNumber, buffer)
                    i += 2465
                End If
                ' The record is appended whatever its del flag, so entries marked for deletion
                ' still appear in mesAddressesIMH.
                ReDim Preserve mesAddressesIMH(j)
                If ContactChecked = 1 Then mesAddressesIMH(j).del = True Else mesAddressesIMH(j).del = False
                If Unicode2 Then

                    ' Mid is 1-based, so in both layouts the first field starts after a
                    ' 15-character prefix of the record. The wide text goes through FormateUnicode
                    ' and then Trim.
                    mesAddressesIMH(j).Prenom = Mid(buffer, 16, 100)
                    mesAddressesIMH(j).Prenom = Trim(FormateUnicode(mesAddressesIMH(j).Prenom))
                Else
                    mesAddressesIMH(j).Prenom = Mid(buffer, 16, 50)
                End If
                ' Fields are padded with Chr(0). Everything from the first null onward is dropped,
                ' so "Ann" followed by nulls becomes "Ann". Trim removes only spaces, so this cut
                ' is still needed after the wide-layout conversion. An empty field gives "".
                Temp = InStr(1, mesAddressesIMH(j).Prenom, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).Prenom = Left(mesAddressesIMH(j).Prenom, Temp - 1)
                If Unicode2 Then

                    ' Each later field follows the same pattern: a layout-specific offset and
                    ' width, an optional wide conversion, then the null cut.
                    mesAddressesIMH(j).DeuxiemePrenom = Mid(buffer, 116, 100)
                    mesAddressesIMH(j).DeuxiemePrenom = Trim(FormateUnicode(mesAddressesIMH(j).DeuxiemePrenom))
                Else
                    mesAddressesIMH(j).DeuxiemePrenom = Mid(buffer, 66, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).DeuxiemePrenom, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).DeuxiemePrenom = Left(mesAddressesIMH(j).DeuxiemePrenom, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).Nom2Famille = Mid(buffer, 216, 100)
                    mesAddressesIMH(j).Nom2Famille = Trim(FormateUnicode(mesAddressesIMH(j).Nom2Famille))
                Else
                    mesAddressesIMH(j).Nom2Famille = Mid(buffer, 116, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).Nom2Famille, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).Nom2Famille = Left(mesAddressesIMH(j).Nom2Famille, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).NomAffichage = Mid(buffer, 316, 100)
                    mesAddressesIMH(j).NomAffichage = Trim(FormateUnicode(mesAddressesIMH(j).NomAffichage))
                Else
                    mesAddressesIMH(j).NomAffichage = Mid(buffer, 166, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).NomAffichage, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).NomAffichage = Left(mesAddressesIMH(j).NomAffichage, Temp - 1)
                If Unicode2 Then

                    ' The e-mail field is wider than the name fields: 400 characters in the wide
                    ' layout against 200 in the narrow one.
                    mesAddressesIMH(j).mail = Mid(buffer, 416, 400)
                    mesAddressesIMH(j).mail = Trim(FormateUnicode(mesAddressesIMH(j).mail))
                Else
                    mesAddressesIMH(j).mail = Mid(buffer, 216, 200)
                End If
                Temp = InStr(1, mesAddressesIMH(j).mail, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).mail = Left(mesAddressesIMH(j).mail, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).MonTitre = Mid(buffer, 816, 100)
                    mesAddressesIMH(j).MonTitre = Trim(FormateUnicode(mesAddressesIMH(j).MonTitre))
                Else
                    mesAddressesIMH(j).MonTitre = Mid(buffer, 416, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).MonTitre, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).MonTitre = Left(mesAddressesIMH(j).MonTitre, Temp - 1)
                If Unicode2 Then

                    ' Remarks take the largest slice, 2000 or 1000 characters. That is why every
                    ' field after it starts 1000 or 2000 characters later than the one before.
                    mesAddressesIMH(j).Remarques = Mid(buffer, 916, 2000)
                    mesAddressesIMH(j).Remarques = Trim(FormateUnicode(mesAddressesIMH(j).Remarques))
                Else
                    mesAddressesIMH(j).Remarques = Mid(buffer, 466, 1000)
                End If
                Temp = InStr(1, mesAddressesIMH(j).Remarques, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).Remarques = Left(mesAddressesIMH(j).Remarques, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).MonTelephone = Mid(buffer, 2916, 100)
                    mesAddressesIMH(j).MonTelephone = Trim(FormateUnicode(mesAddressesIMH(j).MonTelephone))
                Else
                    mesAddressesIMH(j).MonTelephone = Mid(buffer, 1466, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).MonTelephone, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).MonTelephone = Left(mesAddressesIMH(j).MonTelephone, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).MaRue = Mid(buffer, 3016, 100)
                    mesAddressesIMH(j).MaRue = Trim(FormateUnicode(mesAddressesIMH(j).MaRue))
                Else
                    mesAddressesIMH(j).MaRue = Mid(buffer, 1516, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).MaRue, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).MaRue = Left(mesAddressesIMH(j).MaRue, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).MaVille = Mid(buffer, 3116, 100)
                    mesAddressesIMH(j).MaVille = Trim(FormateUnicode(mesAddressesIMH(j).MaVille))
                Else
                    mesAddressesIMH(j).MaVille = Mid(buffer, 1566, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).MaVille, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).MaVille = Left(mesAddressesIMH(j).MaVille, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).MaProvince = Mid(buffer, 3216, 100)
                    mesAddressesIMH(j).MaProvince = Trim(FormateUnicode(mesAddressesIMH(j).MaProvince))
                Else
                    mesAddressesIMH(j).MaProvince = Mid(buffer, 1616, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).MaProvince, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).MaProvince = Left(mesAddressesIMH(j).MaProvince, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).MonCodePostal = Mid(buffer, 3316, 100)
                    mesAddressesIMH(j).MonCodePostal = Trim(FormateUnicode(mesAddressesIMH(j).MonCodePostal))
                Else
                    mesAddressesIMH(j).MonCodePostal = Mid(buffer, 1666, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).MonCodePostal, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).MonCodePostal = Left(mesAddressesIMH(j).MonCodePostal, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).MonPays = Mid(buffer, 3416, 100)
                    mesAddressesIMH(j).MonPays = Trim(FormateUnicode(mesAddressesIMH(j).MonPays))
                Else
                    mesAddressesIMH(j).MonPays = Mid(buffer, 1716, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).MonPays, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).MonPays = Left(mesAddressesIMH(j).MonPays, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).MonFax = Mid(buffer, 3516, 100)
                    mesAddressesIMH(j).MonFax = Trim(FormateUnicode(mesAddressesIMH(j).MonFax))
                Else
                    mesAddressesIMH(j).MonFax = Mid(buffer, 1766, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).MonFax, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).MonFax = Left(mesAddressesIMH(j).MonFax, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).MonPortable = Mid(buffer, 3616, 100)
                    mesAddressesIMH(j).MonPortable = Trim(FormateUnicode(mesAddressesIMH(j).MonPortable))
                Else
                    mesAddressesIMH(j).MonPortable = Mid(buffer, 1816, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).MonPortable, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).MonPortable = Left(mesAddressesIMH(j).MonPortable, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).MaPageWeb = Mid(buffer, 3716, 100)
                    mesAddressesIMH(j).MaPageWeb = Trim(FormateUnicode(mesAddressesIMH(j).MaPageWeb))
                Else
                    mesAddressesIMH(j).MaPageWeb = Mid(buffer, 1866, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).MaPageWeb, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).MaPageWeb = Left(mesAddressesIMH(j).MaPageWeb, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).SctTel = Mid(buffer, 3816, 100)
                    mesAddressesIMH(j).SctTel = Trim(FormateUnicode(mesAddressesIMH(j).SctTel))
                Else
                    mesAddressesIMH(j).SctTel = Mid(buffer, 1916, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).SctTel, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).SctTel = Left(mesAddressesIMH(j).SctTel, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).SctNom = Mid(buffer, 3916, 100)
                    mesAddressesIMH(j).SctNom = Trim(FormateUnicode(mesAddressesIMH(j).SctNom))
                Else
                    mesAddressesIMH(j).SctNom = Mid(buffer, 1966, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).SctNom, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).SctNom = Left(mesAddressesIMH(j).SctNom, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).SctVille = Mid(buffer, 4016, 100)
                    mesAddressesIMH(j).SctVille = Trim(FormateUnicode(mesAddressesIMH(j).SctVille))
                Else
                    mesAddressesIMH(j).SctVille = Mid(buffer, 2016, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).SctVille, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).SctVille = Left(mesAddressesIMH(j).SctVille, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).SctProvince = Mid(buffer, 4116, 100)
                    mesAddressesIMH(j).SctProvince = Trim(FormateUnicode(mesAddressesIMH(j).SctProvince))
                Else
                    mesAddressesIMH(j).SctProvince = Mid(buffer, 2066, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).SctProvince, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).SctProvince = Left(mesAddressesIMH(j).SctProvince, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).SctRue = Mid(buffer, 4216, 100)
                    mesAddressesIMH(j).SctRue = Trim(FormateUnicode(mesAddressesIMH(j).SctRue))
                Else
                    mesAddressesIMH(j).SctRue = Mid(buffer, 2116, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).SctRue, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).SctRue = Left(mesAddressesIMH(j).SctRue, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).SctCodePostal = Mid(buffer, 4316, 100)
                    mesAddressesIMH(j).SctCodePostal = Trim(FormateUnicode(mesAddressesIMH(j).SctCodePostal))
                Else
                    mesAddressesIMH(j).SctCodePostal = Mid(buffer, 2166, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).SctCodePostal, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).SctCodePostal = Left(mesAddressesIMH(j).SctCodePostal, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).SctPays = Mid(buffer, 4416, 100)
                    mesAddressesIMH(j).SctPays = Trim(FormateUnicode(mesAddressesIMH(j).SctPays))
                Else
                    mesAddressesIMH(j).SctPays = Mid(buffer, 2216, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).SctPays, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).SctPays = Left(mesAddressesIMH(j).SctPays, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).SctTitre = Mid(buffer, 4516, 100)
                    mesAddressesIMH(j).SctTitre = Trim(FormateUnicode(mesAddressesIMH(j).SctTitre))
                Else
                    mesAddressesIMH(j).SctTitre = Mid(buffer, 2266, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).SctTitre, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).SctTitre = Left(mesAddressesIMH(j).SctTitre, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).SctFax = Mid(buffer, 4616, 100)
                    mesAddressesIMH(j).SctFax = Trim(FormateUnicode(mesAddressesIMH(j).SctFax))
                Else
                    mesAddressesIMH(j).SctFax = Mid(buffer, 2316, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).SctFax, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).SctFax = Left(mesAddressesIMH(j).SctFax, Temp - 1)
                If Unicode2 Then

                    mesAddressesIMH(j).SctBipeur = Mid(buffer, 4716, 100)
                    mesAddressesIMH(j).SctBipeur = Trim(FormateUnicode(mesAddressesIMH(j).SctBipeur))
                Else
                    mesAddressesIMH(j).SctBipeur = Mid(buffer, 2366, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).SctBipeur, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).SctBipeur = Left(mesAddressesIMH(j).SctBipeur, Temp - 1)
                If Unicode2 Then

                    ' This last field ends exactly at the record's final character: 4816 + 100 − 1
                    ' = 4915 in the wide layout and 2416 + 50 − 1 = 2465 in the narrow one. Adding
                    ' a field would require a larger record read.
                    mesAddressesIMH(j).SctWeb = Mid(buffer, 4816, 100)
                    mesAddressesIMH(j).SctWeb = Trim(FormateUnicode(mesAddressesIMH(j).SctWeb))
                Else
                    mesAddressesIMH(j).SctWeb = Mid(buffer, 2416, 50)
                End If
                Temp = InStr(1, mesAddressesIMH(j).SctWeb, Chr(0))
                If Temp > 0 Then mesAddressesIMH(j).SctWeb = Left(mesAddressesIMH(j).SctWeb, Temp - 1)
                ' j advances only after a full record is parsed, so mesAddressesIMH holds exactly
                ' one element per contact record found. If no record is found, it keeps its
                ' initial single element.
                j += 1
            ElseIf Asc(buffer) = 101 Then
                buffer = New String(Chr(0), 93)
                FileGet(fileNumber, buffer)
                i += 93
            End If
        End While
        ' The file number from FreeFile is released only on this normal path. An I/O exception in
        ' the loop propagates to the caller before this point.
        FileClose(fileNumber)
    End Sub
End Class
