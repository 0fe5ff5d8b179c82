''' <summary>
''' Runs after a restore and offers to start the mail program on the restored identity. The link
''' writes the chosen identity GUID as the default value of the HKCU Identities key and sets
''' CommandLineParams. It then starts incMail.exe and closes, swallowing any error. The OK button
''' only sets CommandLineParams and closes.
''' </summary>
Public Class OpenImAfterRestore

    ''' <summary>
    ''' This flag is cleared by finError.
    ''' </summary>
    Dim exportation As Boolean

    Private Sub LabelOpenIM_Click(sender As System.Object, e As System.EventArgs) Handles LabelOpenIM.Click
        Try
            ' An empty GUID means no identity was chosen, so the click does nothing and the form
            ' stays open.
            If sChosenResotreIndetityGUID <> "" Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Taldenia\Identities\", "", sChosenResotreIndetityGUID)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Taldenia\", "CommandLineParams", "openIncMailFromBackup")
                Process.Start("incMail.exe")
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ButtonRetoreSuccessful_Click(sender As System.Object, e As System.EventArgs) Handles ButtonRetoreSuccessful.Click
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Taldenia\", "CommandLineParams", "openIncMailFromBackup")
        Me.Close()
    End Sub

    Private Sub OpenImAfterRestore_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = GetLangString("MainCaption")
        LabelOpenIM.Text = GetLangString("ClickHereHyperLink")
        LabelTextOpenIM.Text = GetLangString("OpenIMAfterRestore")
        ButtonRetoreSuccessful.Text = GetLangString("BtnOK")
        LabelOpenIM.Cursor = Cursors.Hand
    End Sub

    Private Sub finError()

        'When an error occurs
        If Me.InvokeRequired Then
            ' The call is re-run on the UI thread, since form properties may only be changed on
            ' the thread that created the form.
            Me.Invoke(New MethodInvoker(AddressOf finError))
        Else
            Me.Visible = False
            main.Visible = True
            exportation = False
        End If

    End Sub


End Class
