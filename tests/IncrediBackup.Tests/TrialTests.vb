''' <summary>
''' The trial: the main window starts in trial mode and greets with the trial notice; a refused
''' registration keeps the trial; the trial counters the wizards write are read back at each start.
''' </summary>
Public Class TrialTests
    Inherits ProfileTest

    ''' <summary>The kinds of the dialogs answered, in order.</summary>
    Private ReadOnly answered As New List(Of String)
    Private registering As Boolean
    Private WithEvents answerer As New Timer With {.Interval = 100}

    ''' <summary>
    ''' Answers the dialog on top as a user would, through its own buttons: the trial notice's
    ''' Register (or closes it), the registration's submit then Cancel once refused, any other closed.
    ''' </summary>
    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso Not TypeOf f Is IncrediBackup.main)
        If top Is Nothing Then Exit Sub
        answered.Add(top.GetType().Name)
        Dim refused As Boolean = answered.Contains("MessageBoxForm")
        Select Case answered.Last()
            Case "NeedRegistration" : If registering AndAlso Not refused Then Click(top, "REGISTER_Button") Else top.BeginInvoke(New Action(AddressOf top.Close))
            Case "register" : If refused Then Click(top, "Cancel_Button") Else top.Controls.Find("TextSerial", True)(0).Text = "ABCD-1234" : Click(top, "OK_Button")
            Case Else : top.BeginInvoke(New Action(AddressOf top.Close))
        End Select
    End Sub

    Public Overrides Sub Dispose()
        answerer.Dispose()
        MyBase.Dispose()
    End Sub

    Private Shared Sub Click(ByVal form As Form, ByVal button As String)
        form.BeginInvoke(New Action(AddressOf CType(form.Controls.Find(button, True)(0), Button).PerformClick))
    End Sub

    ''' <summary>
    ''' Starts the main window as the program does, as its default instance (My.Forms.main, which the
    ''' registration code changes; a new one once the last is disposed); its trial notice is answered meanwhile.
    ''' </summary>
    Private Function Start() As IncrediBackup.main
        Dim forms As Object = ProgramForms()
        forms.main = Nothing ' a window another test left loaded would not run its Load again
        Dim window As IncrediBackup.main = forms.main
        answerer.Start()
        window.Show()
        Application.DoEvents()
        Return window
    End Function

    <Fact>
    Public Sub RegistrationIsRefusedAndTheTrialKept()
        LaySampleProfile()
        registering = True
        Using window As IncrediBackup.main = Start()
            Assert.Equal(New String() {"NeedRegistration", "register", "MessageBoxForm", "register", "NeedRegistration"}, answered.ToArray())
            Assert.True(File.Exists(Path.Combine(folder, "CommonData", "Licenses", "IM_BACKUP.imk")))
            Assert.Equal("IncrediBackup", window.Text)
            Dim menu As MenuStrip = window.Controls.OfType(Of MenuStrip)().First()
            Assert.True(menu.Items("RegisterToolStripMenuItem").Visible AndAlso menu.Items("BuyNowToolStripMenuItem").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TwoBackupsCountedBeforeARestartRefuseTheThird()
        LaySampleProfile()
        PutCounter(Registry.CurrentUser, "func1", "2") ' as backup's SaveCompleted writes it after the second backup
        Using window As IncrediBackup.main = Start()
            CType(window.Controls.Find("ButtonBackup", True)(0), Button).PerformClick()
            Application.DoEvents()
            ' The trial notice again instead of the wizard, and the main window stays.
            Assert.Equal(New String() {"NeedRegistration", "NeedRegistration"}, answered.ToArray())
            Assert.True(window.Visible)
        End Using
    End Sub
End Class
