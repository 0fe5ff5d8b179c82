''' <summary>The identity list that every window and wizard reads.</summary>
Public Class IdentityListTests
    Inherits ProfileTest

    <Fact>
    Public Sub MainWindowListsTheSampleProfilesIdentities()
        LaySampleProfile()
        Using window As New IncrediBackup.main
            window.retrieveAccounts()
            Dim list As ListBox = CType(window.Controls.Find("ListIdentities", True)(0), ListBox)
            ' The main window lists every identity, the invalid one included, sorted by name.
            Assert.Equal(New String() {"Alice Martin", "Archive", "Bruno Keller", "Chloe Petit"}, list.Items.Cast(Of String)().ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub IdentitiesAreSortedByNameWithTheirIds()
        AddIdentity("{1}", "Zoe", True)
        AddIdentity("{2}", "Adam", True)
        Dim identities As New IncrediBackup.accounts
        ' The identities were added in the opposite order, so the name sort moved the second one
        ' first, and its id went with it.
        Assert.Equal("Adam", identities.mesComptesMail(0).identity)
        Assert.Equal("{2}", identities.mesComptesMail(0).id)
    End Sub

    <Fact>
    Public Sub IdentityWithoutNameIsShownByItsId()
        AddIdentity("{c}", Nothing, True)
        ' With no Identity value, the id takes the name's place.
        Assert.Equal("{c}", New IncrediBackup.accounts().mesComptesMail(0).identity)
    End Sub

    <Fact>
    Public Sub IdentityWithoutAccountsKeyIsListedWithNoMailAccountOrBook()
        AddIdentity("{d}", "Solo", False)
        Dim identity As IncrediBackup.AccountHeader = New IncrediBackup.accounts().mesComptesMail(0)
        Assert.Equal("Solo", identity.identity)
        ' Without an Accounts key, the identity is still listed, with no mail counted and no
        ' address book.
        Assert.Equal(0, identity.nBMails)
        Assert.Null(identity.myBook)
    End Sub
End Class
