''' <summary>
''' Detail panel of AdressBookPan for a book read from the older binary file: one
''' read-only field for each contact field the CSV extraction writes.
''' </summary>
Public Class bookDetailIMH
    Public Sub init()
        For Each c As Control In Controls
            If TypeOf c Is TextBox Then c.Text = ""
        Next
    End Sub

    ''' <summary>Shows the contact at index of book.mesAddressesIMH.</summary>
    Public Sub AfficheDetail(ByVal index As Integer, ByVal book As AdressBook)
        With book.mesAddressesIMH(index)
            TextPrenom.Text = .Prenom
            TextDeuxiemePrenom.Text = .DeuxiemePrenom
            TextNom2Famille.Text = .Nom2Famille
            TextNomAffichage.Text = .NomAffichage
            Textmail.Text = .mail
            TextMonTitre.Text = .MonTitre
            TextRemarques.Text = .Remarques
            TextMonTelephone.Text = .MonTelephone
            TextMaRue.Text = .MaRue
            TextMaVille.Text = .MaVille
            TextMaProvince.Text = .MaProvince
            TextMonCodePostal.Text = .MonCodePostal
            TextMonPays.Text = .MonPays
            TextMonFax.Text = .MonFax
            TextMonPortable.Text = .MonPortable
            TextMaPageWeb.Text = .MaPageWeb
            TextSctTel.Text = .SctTel
            TextSctNom.Text = .SctNom
            TextSctVille.Text = .SctVille
            TextSctProvince.Text = .SctProvince
            TextSctRue.Text = .SctRue
            TextSctCodePostal.Text = .SctCodePostal
            TextSctPays.Text = .SctPays
            TextSctTitre.Text = .SctTitre
            TextSctFax.Text = .SctFax
            TextSctBipeur.Text = .SctBipeur
            TextSctWeb.Text = .SctWeb
        End With
    End Sub
End Class
