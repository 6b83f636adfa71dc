Imports System.Net
Imports System.Net.Sockets
Imports Suivi_TRS_25
Imports Suivi_TRS_25.My

''' <summary> Écran de suivi de la machine : liste des codes, fichiers surveillés, avis de version, zone de notification. </summary>
Public Class Test_SuiviMachine
    Implements IDisposable

    ''' <summary>
    ''' Closes the tracking and choice screens, whose watchers would otherwise keep reacting to
    ''' files in this test's folder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        FermerTout()
    End Sub

    <Fact>
    Public Sub ListeCodes_SauteLaPremiereLigneEtLesCodesFixes_FiltreLeQuatriemeChamp_ConvertitLaCouleur()
        PreparerDossier()
        InitialiseLesComposantsNecessaire()
        Assert.Equal(2, PubParamApp.NbCodeTRS)
        Assert.Equal("PANNE", PubParamApp.LsCodeTRS(1).CodeTRS)
        Assert.Equal(Color.FromArgb(255, 255, 0, 0).ToArgb(), PubParamApp.LsCodeTRS(1).CouleurCodeTRS.ToArgb())
        Assert.Equal("ATTMAT", PubParamApp.LsCodeTRS(2).CodeTRS)
        Assert.Equal("Attente matière", PubParamApp.LsCodeTRS(2).Designation)
        Assert.Equal(Color.FromArgb(255, 0, 0, 255).ToArgb(), PubParamApp.LsCodeTRS(2).CouleurCodeTRS.ToArgb())
    End Sub

    <Fact>
    Public Sub FichierEtat_ArretNROuvreLeChoix_DrapeauOuAutreCodeLeFerme_PageRappelOF()
        Dim Dossier As String = PreparerDossier()
        InitialiseLesComposantsNecessaire()
        SurFilUI(Sub()
                     Dim Suivi As Form_SuiviTRSMac = MyProject.Forms.Form_SuiviTRSMac
                     Suivi.Show()
                     Assert.True(Suivi.PageWebRappelOF.Visible)
                     EcrireFichierMachine(Dossier, "ARRETNR|255|1")
                     ' A condition that is never true makes Pomper a plain two-second wait that
                     ' keeps processing messages.
                     Pomper(Function() False, 2)
                     Assert.Null(FormOuvert(Of Form_SuiviTRSChoixCodeTRS)())
                     EcrireFichierMachine(Dossier, "ARRETNR|255|0")
                     Assert.True(Pomper(Function() FormOuvert(Of Form_SuiviTRSChoixCodeTRS)() IsNot Nothing))
                     ' Une fois lu, le fichier n'est plus tenu ouvert : la machine peut le prendre seule.
                     File.Open(Path.Combine(Dossier, "EchTab", "Machines", "M12.Txt"), FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
                     EcrireFichierMachine(Dossier, "PANNE|255|0")
                     Assert.True(Pomper(Function() FormOuvert(Of Form_SuiviTRSChoixCodeTRS)() Is Nothing))
                 End Sub)
    End Sub

    <Fact>
    Public Sub FichierCT_EstSupprime_OuvreLeChoixSeulementAvecCodeMachine()
        Dim Dossier As String = PreparerDossier()
        InitialiseLesComposantsNecessaire()
        Dim FichierCT As String = Path.Combine(Dossier, "EchTab", "Machines", "CT_M12.Txt")
        SurFilUI(Sub()
                     MyProject.Forms.Form_SuiviTRSMac.Show()
                     File.WriteAllText(FichierCT, "Autre=1" & vbCrLf)
                     Assert.True(Pomper(Function() Not File.Exists(FichierCT)))
                     ' After the deletion, one more second is pumped to show that no choice window
                     ' follows late.
                     Pomper(Function() False, 1)
                     Assert.Null(FormOuvert(Of Form_SuiviTRSChoixCodeTRS)())
                     File.WriteAllText(FichierCT, "CodeMachine=M12" & vbCrLf)
                     Assert.True(Pomper(Function() FormOuvert(Of Form_SuiviTRSChoixCodeTRS)() IsNot Nothing))
                     Assert.False(File.Exists(FichierCT))
                 End Sub)
    End Sub

    <Fact>
    Public Sub FichierUD_EnvoieLeDatagrammeAuServeur()
        Dim Dossier As String = PreparerDossier()
        ' Port 0 lets the system pick a free loopback port. The receive is started before the file
        ' is written, so the datagram cannot be missed.
        Using Serveur As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            Dim Port As Integer = CType(Serveur.Client.LocalEndPoint, IPEndPoint).Port
            Dim Reception As Threading.Tasks.Task(Of UdpReceiveResult) = Serveur.ReceiveAsync()
            SurFilUI(Sub()
                         MyProject.Forms.Form_SuiviTRSMac.Show()
                         File.WriteAllText(Path.Combine(Dossier, "EchTab", "Machines", "UD_M12.Txt"),
                                           "AdIPServ=127.0.0.1" & vbCrLf & "PortEnvoi=" & Port & vbCrLf & "MessageBase=MDI" & vbCrLf & "ComptMac=3" & vbCrLf)
                         Assert.True(Pomper(Function() Reception.IsCompleted))
                     End Sub)
            ' "MDI" comes from MessageBase and "3" from ComptMac in the UD file.
            Assert.Equal("MDI|3|8801|0|", Text.Encoding.ASCII.GetString(Reception.Result.Buffer))
        End Using
    End Sub

    <Fact>
    Public Async Function AvisDeVersion_ServeurAbsentLaisseLeLibelle_SinonDerniereOuNouvelleVersion() As Threading.Tasks.Task
        PreparerDossier()
        ' Reset first, so the value checked next comes from this call, which finds no server.
        PubVAppRet = ""
        Await VerifierVersionAppli("Suivi_TRS_25")
        Assert.Equal("VersionAbsente", PubVAppRet)
        ' Each call sets the reply, lets the tracking screen's timer, shortened to 50 ms, refresh
        ' the label for a second, then closes the screen. The next call therefore gets a fresh
        ' default instance.
        Dim LibelleApres = Function(Reponse As String) As String
                               Dim Libelle As String = Nothing
                               SurFilUI(Sub()
                                            Dim Suivi As Form_SuiviTRSMac = MyProject.Forms.Form_SuiviTRSMac
                                            Suivi.Show()
                                            Suivi.MinuterieFormTRSMac.Interval = 50
                                            PubVAppRet = Reponse
                                            Pomper(Function() False, 1)
                                            Libelle = Suivi.LabelVersionApplication.Text
                                            Suivi.Close()
                                        End Sub)
                               Return Libelle
                           End Function
        ' With no server, only the version set by PreparerDossier is shown. The same version gives
        ' "dernière version", and a different one shows both versions and the download notice.
        Assert.Equal("Version 250224 - 11:19", LibelleApres("VersionAbsente"))
        Assert.Equal("Votre version : 250224 - 11:19" & vbCrLf & "Vous avez la dernière version", LibelleApres("250224 - 11:19"))
        Assert.Equal("Votre version : 250224 - 11:19" & vbCrLf & "Version actuelle : 260101 - 08:00" & vbCrLf &
                     "Vous pouvez télécharger la mise à jour sur le site logiciel-suivi.example", LibelleApres("260101 - 08:00"))
    End Function

End Class
