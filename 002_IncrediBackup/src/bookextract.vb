' Exports one mail account's address book to a CSV file through a two-step wizard. initialisation
' resets the form and fills List1 with the identities from main.mAccounts. Each Button2 click
' handles the current StepInt and then advances it: step 1 records the chosen account, and step 2
' asks for a file path and calls saveBook. saveBook picks a layout from the option buttons and
' reads either the DB3 or the IMH contact array of that account's book. Closing, cancelling or
' finishing hides this form and shows main again, except that closing is refused while exportation
' is True.
Imports System.IO
Public Class bookextract
    Dim _saveCanceled, exportation As Boolean
    ''' <summary>
    ''' Wizard step, starting at 1. affichePanel maps 1 to GroupBox1, 2 to GroupBox2, and 3 to
    ''' neither, with Button2 hidden.
    ''' </summary>
    Dim StepInt As Integer
    ''' <summary>
    ''' currentUser is a String that receives List1.SelectedIndex, for example "2". saveBook
    ''' converts it back implicitly when indexing mesComptesMail.
    ''' </summary>
    Dim currentUserString, currentUserID, currentOutPath, currentUser, myOutFile As String

    Private Sub bookextract_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If exportation Then
            ' Keeps the form open while exportation is True. Otherwise the form closes and control
            ' goes back to main.
            e.Cancel = True
        Else
            _saveCanceled = True
            main.Visible = True
            Me.Visible = False
        End If
    End Sub
    Private Sub bookextract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub
    ''' <summary>
    ''' Resets every field and control state, so each wizard run starts at step 1 with no account or
    ''' output file carried over.
    ''' </summary>
    Public Sub initialisation()
        exportation = False
        _saveCanceled = False
        StepInt = 1
        currentUserString = ""
        currentUserID = ""
        currentOutPath = ""
        currentUser = ""
        List1.Items.Clear()
        myOutFile = ""
        Button2.Visible = True
        ' Button2 stays disabled until List1_SelectedIndexChanged sees a real selection, so step 1
        ' cannot read a SelectedIndex of -1.
        Button2.Enabled = False
        affichePanel()
        ' Items are added in account order, so a list index equals the matching index in
        ' mesComptesMail. Button2_Click relies on this.
        For i As Integer = 0 To main.mAccounts.nBAccounts - 1
            List1.Items.Add(main.mAccounts.mesComptesMail(i).identity)
        Next i
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        _saveCanceled = True
        main.Visible = True
        Me.Visible = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Both step checks read StepInt before the increment at the end of the method, so a single
        ' click runs only one step.
        If StepInt = 1 Then
            currentUser = List1.SelectedIndex
            currentUserString = List1.SelectedItem.ToString
            currentUserID = main.mAccounts.mesComptesMail(currentUser).id
        End If

        If StepInt = 2 Then
            sd1.Title = "Save your address book as..."
            sd1.Filter = "contacts file (*.csv)|*.csv;*.CSV"
            sd1.FileName = "AddressBook.csv"
            ' Cancelling the dialog or returning an empty name leaves the wizard without saving.
            ' StepInt stays at 2 until the next initialisation.
            If sd1.ShowDialog() <> DialogResult.OK OrElse sd1.FileName = "" Then
                _saveCanceled = True
                main.Visible = True
                Me.Visible = False
                Exit Sub
            End If
            myOutFile = sd1.FileName
            saveBook()
        End If
        ' After a save, StepInt becomes 3, which makes affichePanel hide both group boxes and
        ' Button2.
        StepInt = StepInt + 1
        affichePanel()
    End Sub
    ''' <summary>
    ''' Writes the header and one line per contact to myOutFile with the legacy FileOpen/PrintLine
    ''' API. Option1 selects comma-separated rows with 28 columns. Otherwise rows are
    ''' semicolon-separated with 29 columns, and Option2 chooses English headers over French ones.
    ''' </summary>
    Private Sub saveBook()
        ' FreeFile returns a file number not yet in use. The same number is used for every
        ' PrintLine and for FileClose in both the success and error paths.
        Dim mfile As Long = FreeFile()
        Dim book As AdressBook
        Try
            ' Any existing file at the chosen path is deleted first, so the output holds only this
            ' export.
            If FileExist(myOutFile) Then File.Delete(myOutFile)
            FileOpen(mfile, myOutFile, OpenMode.Output)

            If Option1.Checked = True Then
                PrintLine(mfile, "First name,Middle name,Second name,Display name,E-Mail,Title,Comment,Favorite,Home phone,Home street address,Home city,Home state province,Home zip code,Home country region,Home fax,Mobile phone,Home web page,Business Phone,Company,Business city address,Business state province,Business street address,Business zip code,Business country region,Job title,Business fax,Pager,Business web page")
                If main.mAccounts.mesComptesMail(Me.currentUser).myBook.formatDB3 Then
                    book = main.mAccounts.mesComptesMail(Me.currentUser).myBook
                    For ii As Integer = 0 To book.mesAddressesDB3.GetLength(0) - 1
                        ' Line breaks inside a field would split one contact across several CSV
                        ' lines. vbNewLine is replaced first so that a CR LF pair becomes one
                        ' space, not two. The cleaned text is stored back into the entry before
                        ' the row is built.
                        book.mesAddressesDB3(ii).Notes = book.mesAddressesDB3(ii).Notes.Replace(vbNewLine, " ")
                        book.mesAddressesDB3(ii).Notes = book.mesAddressesDB3(ii).Notes.Replace(vbCr, " ")
                        book.mesAddressesDB3(ii).Notes = book.mesAddressesDB3(ii).Notes.Replace(vbLf, " ")
                        book.mesAddressesDB3(ii).Address = book.mesAddressesDB3(ii).Address.Replace(vbNewLine, " ")
                        book.mesAddressesDB3(ii).Address = book.mesAddressesDB3(ii).Address.Replace(vbCr, " ")
                        book.mesAddressesDB3(ii).Address = book.mesAddressesDB3(ii).Address.Replace(vbLf, " ")

                        ' Maps 28 columns: FirstName, empty Middle name, LastName, DisplayName,
                        ' Email, empty Title, Notes, then Favorite fixed at "1", Phone, and
                        ' Address as the home street. After five empty columns come Mobile in
                        ' column 16 and WebSite in 17, then Phone2 in column 18 (Business Phone),
                        ' and columns 19 to 28 are empty.
                        PrintLine(mfile, book.mesAddressesDB3(ii).FirstName + ",," + book.mesAddressesDB3(ii).LastName + "," + book.mesAddressesDB3(ii).DisplayName + "," + book.mesAddressesDB3(ii).Email + ",," + book.mesAddressesDB3(ii).Notes + ",1," + book.mesAddressesDB3(ii).Phone + "," + book.mesAddressesDB3(ii).Address + ",,,,,," + book.mesAddressesDB3(ii).Mobile + "," + book.mesAddressesDB3(ii).WebSite + "," + book.mesAddressesDB3(ii).Phone2 + ",,,,,,,,,,")
                    Next
                Else
                    ' Book entries without formatDB3 come from mesAddressesIMH. These carry
                    ' separate home and business fields, so every header column can be filled.
                    With main.mAccounts.mesComptesMail(Me.currentUser).myBook
                        Dim dPrénom, dDeuxiemePrenom, dNom2Famille, dNomAffichage, dmail As String
                        For jj As Integer = 0 To .mesAddressesIMH.GetLength(0) - 1
                            dPrénom = .mesAddressesIMH(jj).Prenom
                            dDeuxiemePrenom = .mesAddressesIMH(jj).DeuxiemePrenom
                            dNom2Famille = .mesAddressesIMH(jj).Nom2Famille
                            dNomAffichage = .mesAddressesIMH(jj).NomAffichage
                            dmail = .mesAddressesIMH(jj).mail
                            .mesAddressesIMH(jj).Remarques = .mesAddressesIMH(jj).Remarques.Replace(vbNewLine, " ")
                            .mesAddressesIMH(jj).Remarques = .mesAddressesIMH(jj).Remarques.Replace(vbCr, " ")
                            .mesAddressesIMH(jj).Remarques = .mesAddressesIMH(jj).Remarques.Replace(vbLf, " ")
                            .mesAddressesIMH(jj).MaRue = .mesAddressesIMH(jj).MaRue.Replace(vbNewLine, " ")
                            .mesAddressesIMH(jj).MaRue = .mesAddressesIMH(jj).MaRue.Replace(vbCr, " ")
                            .mesAddressesIMH(jj).MaRue = .mesAddressesIMH(jj).MaRue.Replace(vbLf, " ")
                            .mesAddressesIMH(jj).SctRue = .mesAddressesIMH(jj).SctRue.Replace(vbNewLine, " ")
                            .mesAddressesIMH(jj).SctRue = .mesAddressesIMH(jj).SctRue.Replace(vbCr, " ")
                            .mesAddressesIMH(jj).SctRue = .mesAddressesIMH(jj).SctRue.Replace(vbLf, " ")

                            ' Follows the 28-column header order exactly, with Favorite fixed at
                            ' "1". The business fields run from SctTel in column 18 to SctWeb in
                            ' column 28.
                            PrintLine(mfile, dPrénom + "," + dDeuxiemePrenom + "," + dNom2Famille + "," + dNomAffichage + "," + dmail + "," + .mesAddressesIMH(jj).MonTitre + "," + .mesAddressesIMH(jj).Remarques + ",1," + .mesAddressesIMH(jj).MonTelephone + "," + .mesAddressesIMH(jj).MaRue + "," + .mesAddressesIMH(jj).MaVille + "," + .mesAddressesIMH(jj).MaProvince + "," + .mesAddressesIMH(jj).MonCodePostal + "," + .mesAddressesIMH(jj).MonPays + "," + .mesAddressesIMH(jj).MonFax + "," + .mesAddressesIMH(jj).MonPortable + "," + .mesAddressesIMH(jj).MaPageWeb + "," + .mesAddressesIMH(jj).SctTel + "," + .mesAddressesIMH(jj).SctNom + "," + .mesAddressesIMH(jj).SctVille + "," + .mesAddressesIMH(jj).SctProvince + "," + .mesAddressesIMH(jj).SctRue + "," + .mesAddressesIMH(jj).SctCodePostal + "," + .mesAddressesIMH(jj).SctPays + "," + .mesAddressesIMH(jj).SctTitre + "," + .mesAddressesIMH(jj).SctFax + "," + .mesAddressesIMH(jj).SctBipeur + "," + .mesAddressesIMH(jj).SctWeb)
                        Next
                    End With
                End If
            Else
                If Option2.Checked = True Then
                    PrintLine(mfile, "First Name;Last Name;Middle Name;Name;Nickname;E-mail Address;Home Street;Home City;Home Postal Code;Home State;Home Country;Home Phone;Home Fax;Mobile Phone;Personal Web Page;Business Street;Business City;Business Postal Code;Business State;Business Country;Business Web Page;Business Phone;Business Fax;Pager;Company;Job Title;Department;Office Location;Notes")
                Else
                    ' The French header has a no-break space (ChrW(160)) after the second "Nom",
                    ' so column 2's label differs from column 4's.
                    PrintLine(mfile, "Prénom;Nom" + ChrW(160) + ";Deuxième prénom;Nom;Surnom;Adresse de messagerie;Rue (domicile);Ville (domicile);Code postal (domicile);Département (domicile);Pays/région (domicile);Téléphone personnel;Télécopie personnelle;Téléphone mobile;Page Web (domicile);Rue (bureau);Ville (bureau);Code postal (bureau);Département (bureau);Pays/région (bureau);Page Web (bureau);Téléphone professionnel;Télécopie professionnelle;Radiomessagerie;Société;Fonction ;Service;Emplacement du bureau;Remarques")
                End If
                If main.mAccounts.mesComptesMail(currentUser).myBook.formatDB3 Then
                    With main.mAccounts.mesComptesMail(currentUser).myBook
                        For jjj As Integer = 0 To .mesAddressesDB3.GetLength(0) - 1
                            .mesAddressesDB3(jjj).Notes = .mesAddressesDB3(jjj).Notes.Replace(vbNewLine, " ")
                            .mesAddressesDB3(jjj).Notes = .mesAddressesDB3(jjj).Notes.Replace(vbCr, " ")
                            .mesAddressesDB3(jjj).Notes = .mesAddressesDB3(jjj).Notes.Replace(vbLf, " ")
                            .mesAddressesDB3(jjj).Address = .mesAddressesDB3(jjj).Address.Replace(vbNewLine, " ")
                            .mesAddressesDB3(jjj).Address = .mesAddressesDB3(jjj).Address.Replace(vbCr, " ")
                            .mesAddressesDB3(jjj).Address = .mesAddressesDB3(jjj).Address.Replace(vbLf, " ")

                            ' Builds 29 fields: FirstName, LastName, empty Middle Name, LastName
                            ' again, DisplayName as Nickname, Email, and Address as Home Street.
                            ' After four empty columns come Phone in column 12, Phone2 in the Home
                            ' Fax column 13, Mobile in 14 and WebSite in 15. Columns 16 to 28 are
                            ' empty, and Notes goes last in column 29.
                            PrintLine(mfile, .mesAddressesDB3(jjj).FirstName + ";" + .mesAddressesDB3(jjj).LastName + ";;" + .mesAddressesDB3(jjj).LastName + ";" + .mesAddressesDB3(jjj).DisplayName + ";" + .mesAddressesDB3(jjj).Email + ";" + .mesAddressesDB3(jjj).Address + ";;;;;" + .mesAddressesDB3(jjj).Phone + ";" + .mesAddressesDB3(jjj).Phone2 + ";" + .mesAddressesDB3(jjj).Mobile + ";" + .mesAddressesDB3(jjj).WebSite + ";;;;;;;;;;;;;;" + .mesAddressesDB3(jjj).Notes)
                        Next
                    End With
                Else

                    With main.mAccounts.mesComptesMail(currentUser).myBook
                        Dim dPrénom, dDeuxiemePrenom, dNom2Famille, dNomAffichage, dmail As String
                        For ii As Integer = 0 To .mesAddressesIMH.GetLength(0) - 1
                            ' The name and mail fields are copied into locals because they are
                            ' written out unchanged. The fields with free text are cleaned in
                            ' place below.
                            dPrénom = .mesAddressesIMH(ii).Prenom
                            dDeuxiemePrenom = .mesAddressesIMH(ii).DeuxiemePrenom
                            dNom2Famille = .mesAddressesIMH(ii).Nom2Famille
                            dNomAffichage = .mesAddressesIMH(ii).NomAffichage
                            dmail = .mesAddressesIMH(ii).mail
                            .mesAddressesIMH(ii).Remarques = .mesAddressesIMH(ii).Remarques.Replace(vbNewLine, " ")
                            .mesAddressesIMH(ii).Remarques = .mesAddressesIMH(ii).Remarques.Replace(vbCr, " ")
                            .mesAddressesIMH(ii).Remarques = .mesAddressesIMH(ii).Remarques.Replace(vbLf, " ")
                            .mesAddressesIMH(ii).MaRue = .mesAddressesIMH(ii).MaRue.Replace(vbNewLine, " ")
                            .mesAddressesIMH(ii).MaRue = .mesAddressesIMH(ii).MaRue.Replace(vbCr, " ")
                            .mesAddressesIMH(ii).MaRue = .mesAddressesIMH(ii).MaRue.Replace(vbLf, " ")
                            .mesAddressesIMH(ii).SctRue = .mesAddressesIMH(ii).SctRue.Replace(vbNewLine, " ")
                            .mesAddressesIMH(ii).SctRue = .mesAddressesIMH(ii).SctRue.Replace(vbCr, " ")
                            .mesAddressesIMH(ii).SctRue = .mesAddressesIMH(ii).SctRue.Replace(vbLf, " ")

                            ' 29 fields. The last name fills columns 2 and 4 as in the database rows,
                            ' and columns 27 and 28 (Department, Office Location) stay empty.
                            PrintLine(mfile, dPrénom + ";" + dNom2Famille + ";" + dDeuxiemePrenom + ";" + dNom2Famille + ";" + dNomAffichage + ";" + dmail + ";" + .mesAddressesIMH(ii).MaRue + ";" + .mesAddressesIMH(ii).MaVille + ";" + .mesAddressesIMH(ii).MonCodePostal + ";" + .mesAddressesIMH(ii).MaProvince + ";" + .mesAddressesIMH(ii).MonPays + ";" + .mesAddressesIMH(ii).MonTelephone + ";" + .mesAddressesIMH(ii).MonFax + ";" + .mesAddressesIMH(ii).MonPortable + ";" + .mesAddressesIMH(ii).MaPageWeb + ";" + .mesAddressesIMH(ii).SctRue + ";" + .mesAddressesIMH(ii).SctVille + ";" + .mesAddressesIMH(ii).SctCodePostal + ";" + .mesAddressesIMH(ii).SctProvince + ";" + .mesAddressesIMH(ii).SctPays + ";" + .mesAddressesIMH(ii).SctWeb + ";" + .mesAddressesIMH(ii).SctTel + ";" + .mesAddressesIMH(ii).SctFax + ";" + .mesAddressesIMH(ii).SctBipeur + ";" + .mesAddressesIMH(ii).SctNom + ";" + .mesAddressesIMH(ii).SctTitre + ";;;" + .mesAddressesIMH(ii).Remarques)
                        Next
                    End With

                End If
            End If

            ' The file is closed before the message box, so the CSV is complete on disk by the
            ' time the user sees success.
            FileClose(mfile)
            _saveCanceled = True
            main.Visible = True
            Me.Visible = False
            MsgBox("Contacts extraction successfull.", MsgBoxStyle.Information, "IncrediBackup")
        Catch ex As Exception
            ' A failure in any step of the export ends here. The file number is closed, main is
            ' shown again, and only a generic message is displayed, so whatever was already
            ' written stays in the file.
            FileClose(mfile)
            _saveCanceled = True
            main.Visible = True
            Me.Visible = False
            MsgBox("Error during adress book extraction. Verify that the output file is not already existing.", MsgBoxStyle.Exclamation, "IncrediBackup")
        End Try
    End Sub
    ''' <summary>
    ''' Step values other than 1, 2 and 3 leave the panels unchanged.
    ''' </summary>
    Private Sub affichePanel()
        If StepInt = 1 Then
            Me.GroupBox1.Visible = True
            Me.GroupBox2.Visible = False
        ElseIf StepInt = 2 Then
            Me.GroupBox1.Visible = False
            Me.GroupBox2.Visible = True
        ElseIf StepInt = 3 Then
            Me.GroupBox1.Visible = False
            Me.GroupBox2.Visible = False
            Me.Button2.Visible = False
        End If
    End Sub

    Private Sub List1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged
        ' Selecting an item enables Button2, but nothing in this form disables it again while the
        ' wizard runs.
        If List1.SelectedIndex >= 0 Then
            Me.Button2.Enabled = True
        End If
    End Sub
End Class
