''' <summary>
''' Registration dialog opened by NeedRegistration: sends the name, e-mail and licence key to the
''' licence authority and closes with OK only when it accepts them. Cancel closes it.
''' </summary>
Public Class register

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim sReason As String = ""
        If LicenceAuthority.Register(TextName.Text, TextEmail.Text, TextSerial.Text, sReason) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' A refusal leaves the dialog open, so the details can be corrected or the dialog cancelled.
            MsgBox(sReason, MsgBoxStyle.Exclamation, "IncrediBackup")
        End If
    End Sub
End Class
