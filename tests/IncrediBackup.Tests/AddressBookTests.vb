''' <summary>Address books: read in each format, and extracted to CSV by the wizard's own code.</summary>
Public Class AddressBookTests
    Inherits ProfileTest

    ''' <summary>
    ''' Opens the wizard, picks the identity at index and goes Next, then runs stepTwo, closing every
    ''' dialog that opens meanwhile.
    ''' </summary>
    Private Shared Sub AtStepTwo(ByVal index As Integer, ByVal stepTwo As Action(Of IncrediBackup.bookextract))
        ' The identities are read into the program's own main window first, because the wizard
        ' takes its list from there; the index then counts in that list, where 0 is the
        ' database-format identity and 3 an older-format one, as the sample rows below show.
        MainWindow().retrieveAccounts()
        ' Each call builds and disposes its own wizard, so no step or chosen file carries over
        ' from an earlier call or test.
        Using wizard As New IncrediBackup.bookextract
            wizard.Show()
            wizard.initialisation()
            wizard.List1.SelectedIndex = index
            ClickNext(wizard)
            ' The closer runs only while stepTwo does: a modal dialog pumps messages, so its 50 ms
            ' timer still fires and closes the save dialog or any message the extraction opens.
            Using DialogCloser()
                stepTwo(wizard)
            End Using
        End Using
        ' The wizard shows the main window again when it ends, so it is hidden here to keep later
        ' tests from starting with it on screen.
        MainWindow().Hide()
    End Sub

    ''' <summary>Extracts the identity at index in the layout's option through saveBook; returns the file's lines.</summary>
    Private Function Extract(ByVal index As Integer, ByVal layout As String) As String()
        ' The file sits in the test's temp folder, which Dispose deletes with everything in it.
        Dim outFile As String = Path.Combine(folder, "out.csv")
        AtStepTwo(index, Sub(wizard)
                             ' The layout is the name of a radio button, Option1 to Option3; the
                             ' search goes into nested containers, since its last argument is
                             ' True.
                             CType(wizard.Controls.Find(layout, True)(0), RadioButton).Checked = True
                             ' Setting myOutFile directly stands in for the user's choice in the
                             ' save dialog, so saveBook writes without opening one.
                             PrivateField(wizard, "myOutFile").SetValue(wizard, outFile)
                             CallPrivate(wizard, "saveBook")
                         End Sub)
        Return File.ReadAllLines(outFile)
    End Function

    ''' <summary>
    ''' Option1 is comma-separated with English headers, and Option2 and Option3 use semicolons,
    ''' Option3 with French headers and a no-break space (ChrW(160)) after "Nom". In the older book
    ''' the city moves one column right and the company fills a column that stays empty for the
    ''' database book.
    ''' </summary>
    <Theory>
    <InlineData(0, "Option1", "First name,Middle name,Second name,", "Bob,,Stone,Bob Stone,bob.stone@example.com,,Met at the fair. Likes tea.,1,555-0100,Springfield,,,,,,,,,,,,,,,,,,")>
    <InlineData(0, "Option2", "First Name;Last Name;Middle Name;Name;", "Bob;Stone;;Stone;Bob Stone;bob.stone@example.com;Springfield;;;;;555-0100;;;;;;;;;;;;;;;;;Met at the fair. Likes tea.")>
    <InlineData(0, "Option3", "Prénom;Nom" & ChrW(160) & ";Deuxième prénom;Nom;", "Bob;Stone;;Stone;Bob Stone;bob.stone@example.com;Springfield;;;;;555-0100;;;;;;;;;;;;;;;;;Met at the fair. Likes tea.")>
    <InlineData(3, "Option1", "First name,Middle name,Second name,", "Bob,,Stone,Bob Stone,bob.stone@example.com,,Met at the fair. Likes tea.,1,555-0100,,Springfield,,,,,,,,Stone & Co,,,,,,,,,")>
    <InlineData(3, "Option2", "First Name;Last Name;Middle Name;Name;", "Bob;Stone;;Stone;Bob Stone;bob.stone@example.com;;Springfield;;;;555-0100;;;;;;;;;;;;;Stone & Co;;;;Met at the fair. Likes tea.")>
    <InlineData(3, "Option3", "Prénom;Nom" & ChrW(160) & ";Deuxième prénom;Nom;", "Bob;Stone;;Stone;Bob Stone;bob.stone@example.com;;Springfield;;;;555-0100;;;;;;;;;;;;;Stone & Co;;;;Met at the fair. Likes tea.")>
    Public Sub ExtractionWritesTheHeaderAndOneLinePerContactInHeaderOrder(ByVal index As Integer, ByVal layout As String, ByVal header As String, ByVal bob As String)
        LaySampleProfile()
        Dim lines As String() = Extract(index, layout)
        Assert.StartsWith(header, lines(0))
        ' The notes hold a line break in the older book (see below) but appear here as "Met at the
        ' fair. Likes tea." on one line, so each contact stays on a single CSV line.
        Assert.Equal(bob, lines(1))
        Dim separator As Char = If(layout = "Option1", ","c, ";"c)
        ' Every line must split into as many fields as the header, which catches a stray separator
        ' inside a value.
        Assert.All(lines, Sub(l) Assert.Equal(lines(0).Split(separator).Length, l.Split(separator).Length))
        ' Alice's database book holds two contacts; Chloe's older book also the deleted Dan Wu.
        Assert.Equal(If(index = 0, 3, 4), lines.Length)
    End Sub

    ''' <summary>
    ''' Indexes 2 and 3 of accounts are the two older-format identities, one for each record width
    ''' the reader handles.
    ''' </summary>
    <Theory>
    <InlineData(2)>
    <InlineData(3)>
    Public Sub OlderBookIsReadInBothRecordWidths(ByVal index As Integer)
        LaySampleProfile()
        Dim book As IncrediBackup.AdressBook = New IncrediBackup.accounts().mesComptesMail(index).myBook
        Assert.False(book.formatDB3)
        Assert.Equal(New String() {"Bob Stone", "Carla Diaz", "Dan Wu"}, book.mesAddressesIMH.Select(Function(c) c.NomAffichage).ToArray())
        Dim bob As IncrediBackup.AdressBook.AddressBookStructIMH = book.mesAddressesIMH(0)
        ' Unlike the CSV, the notes read from the file keep their CRLF, and an empty middle name
        ' comes back as "".
        Assert.Equal({"Bob", "", "Stone", "bob.stone@example.com", "Met at the fair." & vbCrLf & "Likes tea.", "555-0100", "Springfield", "Stone & Co"},
                     {bob.Prenom, bob.DeuxiemePrenom, bob.Nom2Famille, bob.mail, bob.Remarques, bob.MonTelephone, bob.MaVille, bob.SctNom})
        Assert.Equal("555-0101", book.mesAddressesIMH(1).MonPortable)
        ' The third contact is flagged deleted but still read, which is why the CSV above has one
        ' line more for this book.
        Assert.Equal({False, False, True}, book.mesAddressesIMH.Select(Function(c) c.del).ToArray())
    End Sub

    <Fact>
    Public Sub DatabaseRowWithoutEmailOrWithANullOneIsLeftOut()
        LaySampleProfile()
        ' The database file is changed before accounts reads it, so the book is built from the
        ' edited rows.
        Using cnx As New System.Data.SQLite.SQLiteConnection("Data Source=" & Path.Combine(folder, "Identities", "{5a3f0c11-2b7e-4d19-9c41-0000000000a1}", "AddressBook", "AddrBook.db3"))
            cnx.Open()
            Dim cmd As New System.Data.SQLite.SQLiteCommand("UPDATE Contacts SET Email = @mail WHERE ContactID = 1", cnx)
            ' An empty string, not NULL, tests the other way a row can lack an e-mail.
            cmd.Parameters.AddWithValue("@mail", "")
            cmd.ExecuteNonQuery()
            ' A row read first whose e-mail column is NULL.
            cmd = New System.Data.SQLite.SQLiteCommand("INSERT INTO Contacts (ContactID, DisplayName) VALUES (0, 'No mail')", cnx)
            cmd.ExecuteNonQuery()
        End Using
        Dim book As IncrediBackup.AdressBook = New IncrediBackup.accounts().mesComptesMail(0).myBook
        ' Both rows without an e-mail are dropped, and only the one contact whose e-mail is set
        ' remains.
        Assert.Equal(New String() {"Carla Diaz"}, book.mesAddressesDB3.Select(Function(c) c.DisplayName).ToArray())
    End Sub

    <Fact>
    Public Sub CancellingTheSaveDialogEndsTheWizardWithoutWriting()
        LaySampleProfile()
        AtStepTwo(0, Sub(wizard)
                         ' At step two, Next opens the save dialog; the closer shuts it, which
                         ' counts as cancelling.
                         ClickNext(wizard)
                         Assert.False(wizard.Visible)
                         ' myOutFile stays "", so saveBook never ran.
                         Assert.Equal("", PrivateField(wizard, "myOutFile").GetValue(wizard))
                     End Sub)
    End Sub
End Class
