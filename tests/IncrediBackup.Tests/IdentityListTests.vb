''' <summary>
''' Each test lays out its own small profile in HKCU\Software\Incredimail and a temp folder; a key
''' that was there before is saved aside and put back afterwards.
''' </summary>
Public Class IdentityListTests
    Implements IDisposable

    Private Const KeyPath As String = "Software\Incredimail"
    Private Const SavedPath As String = "Software\Incredimail.TestsSaved"
    Private ReadOnly hadKey As Boolean
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Dim existing As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyPath)
        hadKey = existing IsNot Nothing
        If hadKey Then CopyKey(existing, Registry.CurrentUser.CreateSubKey(SavedPath)) : Registry.CurrentUser.DeleteSubKeyTree(KeyPath)
        Directory.CreateDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.CurrentUser.DeleteSubKeyTree(KeyPath, False)
        If hadKey Then CopyKey(Registry.CurrentUser.OpenSubKey(SavedPath), Registry.CurrentUser.CreateSubKey(KeyPath)) : Registry.CurrentUser.DeleteSubKeyTree(SavedPath)
        Directory.Delete(folder, True)
    End Sub

    Private Shared Sub CopyKey(ByVal source As RegistryKey, ByVal target As RegistryKey)
        For Each name As String In source.GetValueNames()
            target.SetValue(name, source.GetValue(name), source.GetValueKind(name))
        Next
        For Each name As String In source.GetSubKeyNames()
            CopyKey(source.OpenSubKey(name), target.CreateSubKey(name))
        Next
    End Sub

    ''' <summary>
    ''' An identity as the mail client keeps it; name Nothing leaves out its Identity value. Ids are
    ''' lower case, as Mono's registry gives back every key name.
    ''' </summary>
    Private Sub AddIdentity(ByVal id As String, ByVal name As String, ByVal withAccounts As Boolean)
        ' Keys are closed so Mono writes them out before the program opens them by other paths.
        Using root As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyPath), identities As RegistryKey = root.CreateSubKey("Identities"), key As RegistryKey = identities.CreateSubKey(id)
            root.SetValue("ApplicationPath", folder)
            identities.SetValue("", id)
            If name IsNot Nothing Then key.SetValue("Identity", name)
            If withAccounts Then key.CreateSubKey("Accounts\{00000001}").Close()
        End Using
    End Sub

    <Fact>
    Public Sub MainWindowListsTheProfilesIdentities()
        AddIdentity("{b}", "Work", True)
        AddIdentity("{a}", "Home", True)
        Using window As New IncrediBackup.main
            window.retrieveAccounts()
            Dim list As ListBox = CType(window.Controls.Find("ListIdentities", True)(0), ListBox)
            Assert.Equal(New String() {"Home", "Work"}, list.Items.Cast(Of String)().ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub IdentitiesAreSortedByNameWithTheirIds()
        AddIdentity("{1}", "Zoe", True)
        AddIdentity("{2}", "Adam", True)
        Dim identities As New IncrediBackup.accounts
        Assert.Equal("Adam", identities.mesComptesMail(0).identity)
        Assert.Equal("{2}", identities.mesComptesMail(0).id)
    End Sub

    <Fact>
    Public Sub IdentityWithoutNameIsShownByItsId()
        AddIdentity("{c}", Nothing, True)
        Assert.Equal("{c}", New IncrediBackup.accounts().mesComptesMail(0).identity)
    End Sub

    <Fact>
    Public Sub IdentityWithoutAccountsKeyIsListedWithNoMailAccountOrBook()
        AddIdentity("{d}", "Solo", False)
        Dim identity As IncrediBackup.AccountHeader = New IncrediBackup.accounts().mesComptesMail(0)
        Assert.Equal("Solo", identity.identity)
        Assert.Equal(0, identity.nBMails)
        Assert.Null(identity.myBook)
    End Sub
End Class
