''' <summary>
''' Shows an address book as a list of name and e-mail rows, with a detail pane for the selected
''' entry. The constructor puts two detail controls in Panel2, one for each book format, and each
''' fills the panel. initBook fills the list from the array that matches the book's format flag and
''' makes only the matching control visible. Selecting a row passes the row index and the stored
''' book to that same control, so list order must match array order.
''' </summary>
Public Class AdressBookPan
    Private DB3mode As Boolean
    Public Sub initBook(ByVal inBook As AdressBook)
        ' reinit
        ListView1.Items.Clear()
        ' A Nothing book leaves the list empty and keeps the previous mode and stored book.
        If inBook Is Nothing Then Exit Sub
        ' The mode is stored so the selection handler later calls the same detail control that was
        ' filled here.
        DB3mode = inBook.formatDB3
        mInbook = inBook
        If DB3mode = True Then
            ' affiche
            CType(detailDB3, bookDetailDB3).init()
            ' maj account
            For i As Integer = 0 To inBook.mesAddressesDB3.GetLength(0) - 1 Step 1
                Dim item As New ListViewItem
                item.Text = inBook.mesAddressesDB3(i).DisplayName
                item.ImageIndex = 17
                Dim sub1 As New ListViewItem.ListViewSubItem
                sub1.Text = inBook.mesAddressesDB3(i).Email
                item.SubItems.Add(sub1)
                ListView1.Items.Add(item)
            Next
            ' affiche la bonne page 
            detailDB3.Visible = True
            detailIMH.Visible = False
        Else
            ' affiche
            CType(detailIMH, bookDetailIMH).init()
            ' maj account
            For i As Integer = 0 To inBook.mesAddressesIMH.GetLength(0) - 1 Step 1
                Dim item As New ListViewItem
                item.Text = inBook.mesAddressesIMH(i).NomAffichage
                item.ImageIndex = 17
                Dim sub1 As New ListViewItem.ListViewSubItem
                sub1.Text = inBook.mesAddressesIMH(i).mail
                item.SubItems.Add(sub1)
                ListView1.Items.Add(item)
            Next
            ' affiche la bonne page 
            detailDB3.Visible = False
            detailIMH.Visible = True
        End If
    End Sub

    Public Sub New()
        ' cette section d'appel est requise par le concepteur
        InitializeComponent()
        ' ajoute controls DB3
        detailDB3 = New bookDetailDB3
        Panel2.Controls.Add(detailDB3)
        detailDB3.Dock = DockStyle.Fill
        ' ajoute controls IMH
        detailIMH = New bookDetailIMH
        Panel2.Controls.Add(detailIMH)
        detailIMH.Dock = DockStyle.Fill
    End Sub
    ''' <summary>
    ''' These are declared as UserControl, so each use casts them back to their concrete type.
    ''' </summary>
    Dim detailDB3 As UserControl
    Dim detailIMH As UserControl
    Dim mInbook As AdressBook
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        On Error Resume Next
        ' With several rows selected, only the first is shown; with none, the pane keeps its last
        ' content.
        If ListView1.SelectedItems.Count > 0 Then
            If DB3mode = True Then
                ' on appel
                CType(detailDB3, bookDetailDB3).AfficheDetail(ListView1.SelectedItems.Item(0).Index, mInbook)
            Else
                CType(detailIMH, bookDetailIMH).AfficheDetail(ListView1.SelectedItems.Item(0).Index, mInbook)
            End If
        End If
    End Sub

    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub
    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ' extracteur d'addresse
        main.Visible = False : bookextract.Show()
        bookextract.initialisation()
        bookextract.WindowState = FormWindowState.Normal
    End Sub
End Class
