Imports Microsoft.Win32
Imports Suivi_TRS_25
Imports Suivi_TRS_25.My

''' <summary> Démarrage par Form_MenuPrinc, comme le programme : paramètres du registre, de ParAppli.Ini ou demandés. </summary>
Public Class Test_Demarrage
    Implements IDisposable

    ''' <summary>
    ''' Closes the menu, tracking screen and any box left open, so the next test starts with no
    ''' default instance still showing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        FermerTout()
    End Sub

    ''' <summary> Ouvre le menu principal comme au démarrage, répond aux boîtes et attend l'écran de suivi. </summary>
    Private Function Demarrer(ByRef Menu As Form_MenuPrinc, ParamArray Reponses() As String) As List(Of String)
        ' The texts are copied out inside the Using block, because the Repondeur stops answering
        ' once it is disposed. Menu is passed back only after SurFilUI has returned.
        Dim Textes As New List(Of String)
        Dim MenuOuvert As Form_MenuPrinc = Nothing
        ' Cleared so that startup must rebuild every parameter from the registry, ParAppli.Ini or
        ' the boxes, not keep the values set by PreparerDossier.
        PubParamApp = Nothing
        SurFilUI(Sub()
                     ' Made on the window thread, because its Windows Forms timer only ticks
                     ' there, inside the message loops of the menu and of its boxes.
                     Using Repondeur As New Repondeur(Reponses)
                         MenuOuvert = MyProject.Forms.Form_MenuPrinc
                         MenuOuvert.Show()
                         ' Startup counts as done once the tracking screen exists and the menu has
                         ' been disposed. On timeout, the message lists every box text seen,
                         ' joined by " # ".
                         Assert.True(Pomper(Function() FormSuivi() IsNot Nothing AndAlso MenuOuvert.IsDisposed), String.Join(" # ", Repondeur.Textes))
                         ' Pumps one more second so that any box opened late is still answered and
                         ' recorded.
                         Pomper(Function() False, 1)
                         Textes.AddRange(Repondeur.Textes)
                     End Using
                 End Sub)
        Menu = MenuOuvert
        Return Textes
    End Function

    <Fact>
    Public Sub AvecParAppli_LitLesValeursIni_EnregistreEtOuvreLeSuivi()
        ' The quotes around TxtAvtCode are removed by the INI reader but keep its trailing space:
        ' the value is expected as "{\rtf1 \b ". TxtAvtDesign is not given, so it is expected
        ' empty.
        PreparerDossier("", "PoliceBoutonCodeTRS=Courier New" & vbCrLf & "TaillePoliceBoutonCodeTRS=18" & vbCrLf &
                        "BtnTxtEnrichi=1" & vbCrLf & "TxtAvtCode=""{\rtf1 \b """ & vbCrLf & "TxtApresCode=\b0\par " & vbCrLf & "TxtApresDesign=}" & vbCrLf)
        ' The registry already holds every path, so no box should open, which the empty list
        ' checks.
        EnregistrerDossierDansRegistre()
        Dim Menu As Form_MenuPrinc = Nothing
        Assert.Empty(Demarrer(Menu))
        Assert.Equal("ARRET", PubParamApp.CodeTRSArret)
        Assert.Equal("ARRETNR", PubParamApp.CodeTRSArretNR)
        Assert.Equal("DPROD", PubParamApp.CodeTRSTravail)
        Assert.Equal("REGL", PubParamApp.CodeTRSReglage)
        Assert.False(PubParamApp.MasquerMenuON)
        Assert.Equal("Courier New", PubParamApp.PoliceBoutonCodeTRS)
        Assert.Equal(18, PubParamApp.TaillePoliceBoutonCodeTRS)
        Assert.True(PubParamApp.BtnChgtCodeTRSEnrichiON)
        Assert.Equal("{\rtf1 \b ", PubParamApp.BtnChgtCodeTRSTxtAvtCode)
        Assert.Equal("", PubParamApp.BtnChgtCodeTRSTxtAvtDesign)
        ' Two codes are expected, PANNE and ATTMAT, as in the choice-screen tests.
        Assert.Equal(2, PubParamApp.NbCodeTRS)
        Assert.Contains("|Suivi|Enregistrement des paramètres", LireJournal("SuiviAppTRS25.Log"))
        SurFilUI(Sub()
                     Assert.True(FormSuivi().Visible)
                     Assert.Equal("M12", FormSuivi().LabelCodeMachine.Text)
                 End Sub)
        Assert.True(Menu.IsDisposed)
    End Sub

    <Fact>
    Public Sub MasquerMenuON_DemarreCacheDansLaZoneDeNotification_SuiviTRSRestaure()
        PreparerDossier("MasquerMenuON=1" & vbCrLf)
        EnregistrerDossierDansRegistre()
        ' Passing Nothing to the ByRef parameter only hands over a temporary, so the menu is not
        ' kept.
        Assert.Empty(Demarrer(Nothing))
        Assert.True(PubParamApp.MasquerMenuON)
        SurFilUI(Sub()
                     Dim Suivi As Form_SuiviTRSMac = FormSuivi()
                     ' The screen is hidden, so it is found through FormSuivi: under Mono a hidden
                     ' window leaves Application.OpenForms.
                     Assert.False(Suivi.Visible)
                     Assert.True(Suivi.IconeNotification.Visible)
                     Suivi.BoutonAgrandir.PerformClick()
                     Assert.True(Pomper(Function() Suivi.Visible))
                     Assert.Equal(FormWindowState.Normal, Suivi.WindowState)
                 End Sub)
    End Sub

    <Fact>
    Public Sub SansParAppli_LesQuatreCodesSontDemandesEnregistres_PuisPlusDemandes()
        PreparerDossier()
        EnregistrerDossierDansRegistre()
        Registry.CurrentUser.OpenSubKey("Software\Veldania Info\SuiviTRS25", True).DeleteValue("ChemEnNomFicParAppli")
        Dim Textes As List(Of String) = Demarrer(Nothing, "No", "ARR", "ARRNR", "PROD", "REG")
        Assert.Equal(5, Textes.Count)
        Assert.StartsWith("Souhaitez-vous choisir un fichier prédéfini pour les paramètres?", Textes(0))
        ' After "No", the INI path is stored as "NonDefini", so it is not asked for again at the
        ' next start.
        Assert.Equal("NonDefini", LireRegistre("ChemEnNomFicParAppli"))
        Assert.Equal({"ARR", "ARRNR", "PROD", "REG"},
                     {LireRegistre("CodeTRSArret"), LireRegistre("CodeTRSArretNR"), LireRegistre("CodeTRSTravail"), LireRegistre("CodeTRSReglage")})
        ' The second start gets no answers at all, and must read the four codes back from the
        ' registry.
        FermerTout()
        Assert.Empty(Demarrer(Nothing))
        Assert.Equal({"ARR", "ARRNR", "PROD", "REG"},
                     {PubParamApp.CodeTRSArret, PubParamApp.CodeTRSArretNR, PubParamApp.CodeTRSTravail, PubParamApp.CodeTRSReglage})
    End Sub

    <Fact>
    Public Sub RegistreVide_ChaqueCheminObligatoireEstDemandeEtEnregistre()
        Dim Dossier As String = PreparerDossier()
        ViderRegistre()
        Dim EchTab As String = Path.Combine(Dossier, "EchTab")
        Dim Textes As List(Of String) = Demarrer(Nothing, EchTab, Path.Combine(Dossier, "EchGP"), Path.Combine(EchTab, "CodesTRS.Txt"),
                                                 Path.Combine(EchTab, "Machines", "M12.Txt"), "Yes", Path.Combine(EchTab, "ParAppli.Ini"))
        Assert.Equal(10, Textes.Count)
        Assert.Equal(4, Textes.Where(Function(t) t.StartsWith("Merci de")).Count)
        Assert.Equal(EchTab, LireRegistre("ChemEtNomTabTRS"))
        Assert.Equal(Path.Combine(Dossier, "EchGP"), LireRegistre("DosEchgeGPSuiviTRS"))
        Assert.Equal(Path.Combine(EchTab, "CodesTRS.Txt"), LireRegistre("ChemEnNomFicLsCodeTRS"))
        Assert.Equal(Path.Combine(EchTab, "Machines", "M12.Txt"), LireRegistre("FicCodeMacSuivi"))
        Assert.Equal(Path.Combine(EchTab, "ParAppli.Ini"), LireRegistre("ChemEnNomFicParAppli"))
        SurFilUI(Sub() Assert.Equal("M12", FormSuivi().LabelCodeMachine.Text))
    End Sub

End Class
