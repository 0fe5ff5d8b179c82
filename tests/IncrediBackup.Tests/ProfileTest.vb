<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of the tests that need the mail client's profile: each test lays out its own in
''' HKCU\Software\Incredimail and a temp folder; a key that was there before is saved aside and put
''' back afterwards. Tests run one at a time, since they share the registry.
''' </summary>
Public MustInherit Class ProfileTest
    Implements IDisposable

    Protected Const KeyPath As String = "Software\Incredimail"
    Private Const SavedPath As String = "Software\Incredimail.TestsSaved"
    Private ReadOnly hadKey As Boolean
    Protected ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Protected Sub New()
        Dim existing As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyPath)
        hadKey = existing IsNot Nothing
        If hadKey Then CopyKey(existing, Registry.CurrentUser.CreateSubKey(SavedPath)) : Registry.CurrentUser.DeleteSubKeyTree(KeyPath)
        Directory.CreateDirectory(folder)
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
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

    ''' <summary>The program's own forms (My.Forms): its main window is the one the wizards read and show again.</summary>
    Protected Shared Function ProgramForms() As Object
        Return GetType(IncrediBackup.main).Assembly.GetType("IncrediBackup.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
    End Function

    Protected Shared Function MainWindow() As IncrediBackup.main
        Return ProgramForms().main
    End Function

    ''' <summary>
    ''' Lays out the sample profile of stubs/SampleProfile in the test's folder: Alice Martin
    ''' (database format), Bruno Keller and Chloe Petit (older formats), Archive (invalid).
    ''' </summary>
    Protected Sub LaySampleProfile()
        Assert.Equal(0, Global.Program.Main(New String() {folder}))
        ' Mono keeps the values of a key opened as "Software\Incredimail\" (as the program opens it)
        ' after an earlier test deleted it: the data folder is set again through that path.
        Registry.CurrentUser.OpenSubKey(KeyPath & "\", True).SetValue("ApplicationPath", folder)
    End Sub

    ''' <summary>
    ''' An identity as the mail client keeps it; name Nothing leaves out its Identity value. Ids are
    ''' lower case, as Mono's registry gives back every key name.
    ''' </summary>
    Protected Sub AddIdentity(ByVal id As String, ByVal name As String, ByVal withAccounts As Boolean)
        ' Keys are closed so Mono writes them out before the program opens them by other paths.
        Using root As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyPath), identities As RegistryKey = root.CreateSubKey("Identities"), key As RegistryKey = identities.CreateSubKey(id)
            root.SetValue("ApplicationPath", folder)
            identities.SetValue("", id)
            If name IsNot Nothing Then key.SetValue("Identity", name)
            If withAccounts Then key.CreateSubKey("Accounts\{00000001}").Close()
        End Using
    End Sub
End Class
