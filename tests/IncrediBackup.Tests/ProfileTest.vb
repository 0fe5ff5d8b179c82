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
    Private ReadOnly backups As Object = Registry.GetValue("HKEY_CURRENT_USER\Software\IE\Krnl386", "func1", Nothing)
    Private ReadOnly restores As Object = Registry.GetValue("HKEY_LOCAL_MACHINE\Software\IE\Krnl386", "func2", Nothing)

    Protected Sub New()
        Dim existing As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyPath)
        hadKey = existing IsNot Nothing
        If hadKey Then CopyKey(existing, Registry.CurrentUser.CreateSubKey(SavedPath)) : Registry.CurrentUser.DeleteSubKeyTree(KeyPath)
        Directory.CreateDirectory(folder)
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        PutCounter(Registry.CurrentUser, "func1", backups)
        PutCounter(Registry.LocalMachine, "func2", restores)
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

    ''' <summary>Sets (or, for Nothing, removes) a trial counter where the backup (func1) and restore (func2) keep it.</summary>
    Protected Shared Sub PutCounter(ByVal root As RegistryKey, ByVal name As String, ByVal value As Object)
        Using key As RegistryKey = root.CreateSubKey("Software\IE\Krnl386")
            If value Is Nothing Then key.DeleteValue(name, False) Else key.SetValue(name, value)
        End Using
    End Sub

    Protected Shared Function PrivateField(ByVal target As Object, ByVal name As String) As Reflection.FieldInfo
        Return target.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    End Function

    Protected Shared Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>Clicks a wizard's Next button (Button2 in every wizard).</summary>
    Protected Shared Sub ClickNext(ByVal wizard As Form)
        CallPrivate(wizard, "Button2_Click", Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>A started timer that closes every modal dialog as it comes up, noting its kind in closed if given.</summary>
    Protected Shared Function DialogCloser(Optional ByVal closed As List(Of String) = Nothing) As Timer
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToArray()
                                        If closed IsNot Nothing Then closed.Add(f.GetType().Name)
                                        f.Close()
                                    Next
                                End Sub
        closer.Start()
        Return closer
    End Function

    ''' <summary>Pumps messages until the wizard's worker thread (backup, restore) has ended.</summary>
    Protected Shared Sub AwaitWorker(ByVal wizard As Form)
        Dim worker As Threading.Thread = PrivateField(wizard, "_workerThread").GetValue(wizard)
        Do While worker IsNot Nothing AndAlso worker.IsAlive : Application.DoEvents() : Loop
        Application.DoEvents()
    End Sub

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
