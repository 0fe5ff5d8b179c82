''' <summary>
''' Detail panel of AdressBookPan for a book read from the database file: one
''' read-only field for each contact field the CSV extraction writes.
''' </summary>
Public Class bookDetailDB3
    Public Sub init()
        For Each c As Control In Controls
            If TypeOf c Is TextBox Then c.Text = ""
        Next
    End Sub

    ''' <summary>Shows the contact at index of book.mesAddressesDB3.</summary>
    Public Sub AfficheDetail(ByVal index As Integer, ByVal book As AdressBook)
        With book.mesAddressesDB3(index)
            TextFirstName.Text = .FirstName
            TextLastName.Text = .LastName
            TextDisplayName.Text = .DisplayName
            TextEmail.Text = .Email
            TextNotes.Text = .Notes
            TextPhone.Text = .Phone
            TextAddress.Text = .Address
            TextMobile.Text = .Mobile
            TextWebSite.Text = .WebSite
            TextPhone2.Text = .Phone2
        End With
    End Sub
End Class
