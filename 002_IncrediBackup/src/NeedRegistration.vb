' Shows a dialog that tells the user registration is needed. On load it fills its caption, labels
' and buttons with localized strings and sizes itself by the Demo flag. The register button first
' writes a license file from an embedded resource into the shared data folder if it is not already
' there. It then opens the register dialog. An OK result from that dialog becomes this dialog's
' own OK result and closes it. The other handlers open a web page or close the form, and any
' launch errors are ignored.
Option Explicit On

Imports Microsoft.Win32
Imports System.IO

Public Class NeedRegistration

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim exp As Exception
        Try
            System.Diagnostics.Process.Start("http://$COMPANYWEBSITE$")
        Catch exp
        End Try

    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim exp As Exception
        Try
        Catch exp
        End Try

    End Sub

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = GetLangString("NeedRegCaption")

        Me.Label1.Text = GetLangString("NeedRegTitle")
        Me.Label3.Text = GetLangString("NeedRegExplain")
        Me.Label2.Text = GetLangString("NeedRegStayProtected")

        Me.ButtonBuy.Text = GetLangString("BtnGetLic")
        Me.REGISTER_Button.Text = GetLangString("BtnStartIB")

        ' In demo mode the form grows to 532x292 to make room for the notice. Outside demo mode it
        ' is 500x270.
        If Demo Then
            Me.Width = 532 'need extra room for the demo notice
            Me.Height = 292

        Else
            ' The buttons are hidden and then shown again further down, so they end up visible at
            ' the smaller size.
            Me.REGISTER_Button.Visible = False
            Me.ButtonBuy.Visible = False


            Me.Width = 500
            Me.Height = 270

            Me.REGISTER_Button.Show()
            Me.ButtonBuy.Show()

        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub REGISTER_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        register.ShowDialog()
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim exp As Exception
        Try
            System.Diagnostics.Process.Start("http://$COMPANYWEBSITE$")
        Catch exp
        End Try

    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim exp As Exception
        Try
            System.Diagnostics.Process.Start("http://$COMPANYWEBSITE$")
        Catch exp
        End Try

    End Sub

    ''' <summary>
    ''' The system's URL opener (xdg-open) opens the address in the user's default browser.
    ''' </summary>
    Private Sub ButtonBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBuy.Click
        'open the purchase page
        System.Diagnostics.Process.Start("xdg-open", "http://www.vendor.example/app/?tag=imbp_buynow")

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles REGISTER_Button.Click
        'First, create the License file
        Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\TaldeNia", False)
        ' The base folder comes from the CommonDataPath value of a read-only HKLM key. A missing
        ' value gives an empty string, and the relative license path is appended to it.
        Dim sLicenseFullPath As String = CStr(regKey.GetValue("CommonDataPath", ""))
        regKey.Close()
        sLicenseFullPath &= "\\Licenses\\IM_BACKUP.imk"

        ' An existing license file is left as it is, because FileMode.Create would truncate and
        ' rewrite it.
        If Not FileExist(sLicenseFullPath) Then 'JIC we allready created the file
            Using fs As New FileStream(sLicenseFullPath, FileMode.Create)
                fs.Write(My.Resources.IM_BACKUP, 0, My.Resources.IM_BACKUP.Length)
            End Using

        End If

        'now show the registration
        If register.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The OK result is passed on so the caller knows registration succeeded. Any other
            ' result leaves this dialog open.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If


    End Sub

    Private Sub NeedRegistration_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Focus is set on Shown rather than Load because a control can only take focus once the
        ' form is visible.
        REGISTER_Button.Focus()
    End Sub
End Class
