Imports System.Net
Imports System.Net.Sockets
Imports Suivi_TRS_25
Imports Suivi_TRS_25.My

''' <summary> Formulaire des utilitaires : texte RTF copié, commandes Allume/Eteint envoyées au boîtier. </summary>
Public Class Test_Utilitaire
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        FermerTout()
    End Sub

    <Fact>
    Public Sub AllumeEteint_EnvoientUnEtSix_AdresseVideDemandee()
        PreparerDossier()
        ' Binding to port 0 lets the system pick a free loopback port, which is then typed into
        ' the form so its datagrams reach this socket.
        Using Boitier As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            Dim Recus As New List(Of String)
            Dim Textes As New List(Of String)
            SurFilUI(Sub()
                         Dim Utilitaire As Form_Utilitaire = MyProject.Forms.Form_Utilitaire
                         Utilitaire.Show()
                         Utilitaire.PortUDP.Text = CType(Boitier.Client.LocalEndPoint, IPEndPoint).Port.ToString()
                         ' With the address box still blank, this first click should produce only
                         ' the prompt for the box's address, collected by the Repondeur.
                         Using Reponses As New Repondeur()
                             Utilitaire.BtnAllume.PerformClick()
                             Textes.AddRange(Reponses.Textes)
                         End Using
                         Utilitaire.AdresseIpBoitier.Text = "127.0.0.1"
                         Utilitaire.BtnAllume.PerformClick()
                         Utilitaire.BtnEteint.PerformClick()
                     End Sub)
            Dim Expediteur As IPEndPoint = Nothing
            Boitier.Client.ReceiveTimeout = 5000
            ' The socket is bound before the clicks, so both datagrams wait in its buffer; the
            ' 5000 ms timeout makes a missing datagram raise a SocketException instead of blocking
            ' forever.
            Recus.Add(Text.Encoding.ASCII.GetString(Boitier.Receive(Expediteur)))
            Recus.Add(Text.Encoding.ASCII.GetString(Boitier.Receive(Expediteur)))
            Assert.Equal({"Merci d'entrer l'adresse IP du boitier"}, Textes)
            ' BtnAllume is clicked before BtnEteint, so "1" must arrive before "6".
            Assert.Equal({"1", "6"}, Recus)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClicZoneRTF_AfficheLeRTFEtLeCopie()
        PreparerDossier()
        Dim Textes As New List(Of String)
        Dim Rtf As String = Nothing, Copie As String = Nothing
        SurFilUI(Sub()
                     Dim Utilitaire As Form_Utilitaire = MyProject.Forms.Form_Utilitaire
                     Utilitaire.Show()
                     ' The accented character makes the RTF differ from the plain text, so the
                     ' copy checks below cannot pass on plain text alone.
                     Utilitaire.RichTextBoxUtil.Text = "Arrêt"
                     Rtf = Utilitaire.RichTextBoxUtil.Rtf
                     Using Reponses As New Repondeur()
                         Declencher(Utilitaire.RichTextBoxUtil, "DoubleClick")
                         Textes.AddRange(Reponses.Textes)
                     End Using
                     Copie = Clipboard.GetText()
                 End Sub)
        Assert.StartsWith("{\rtf", Rtf)
        ' The displayed message is the prefix, a line break and then the full RTF, and it must be
        ' the only message shown.
        Assert.Equal({"Voici le texte RTF (il sera copié dans le presse papier" & vbNewLine & Rtf}, Textes)
        Assert.Equal(Rtf, Copie)
    End Sub

End Class
