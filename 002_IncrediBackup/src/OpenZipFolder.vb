''' <summary>
''' Shown by backup.SaveCompleted once the archive is written: tells where it is
''' (variables.ZipLocation) and offers to open its folder.
''' </summary>
Public Class OpenZipFolder

    Private Sub OpenZipFolder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextZipLocation.Text = System.IO.Path.GetFullPath(ZipLocation)
    End Sub

    ''' <summary>
    ''' DoSave joins folder and name with a backslash. The folder goes to the desktop opener
    ''' (xdg-open): Mono's Process.Start of a folder alone does not reach it.
    ''' </summary>
    Private Sub ButtonOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpenFolder.Click
        Process.Start("xdg-open", """" & Mid(ZipLocation, 1, InStrRev(ZipLocation, "\") - 1) & """")
        Me.Close()
    End Sub
End Class
