Imports Suivi_TRS_25
Imports Suivi_TRS_25.My

''' <summary> Formulaire des paramètres : choix par dialogue, enregistrement des valeurs changées dans la base de registre. </summary>
Public Class Test_Parametres
    Implements IDisposable

    ''' <summary>
    ''' Closes the parameters form if a test leaves it open, as the no-change test does.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        FermerTout()
    End Sub

    <Fact>
    Public Sub Enregistrer_EcritLesValeursChangeesDontLeDossierDesJournaux_EtDitCombien()
        Dim Dossier As String = PreparerDossier()
        EnregistrerDossierDansRegistre()
        Dim NouveauJournal As String = Path.Combine(Dossier, "EchGP")
        Dim Textes As New List(Of String)
        SurFilUI(Sub()
                     Dim Parametres As Form_Param = MyProject.Forms.Form_Param
                     Parametres.Show()
                     Assert.Equal(PubParamApp.FicCodeMacSuivi, Parametres.FicCodeMacSuivi.Text)
                     Using Reponses As New Repondeur(NouveauJournal)
                         Parametres.BoiteOnglet.SelectedTab = Parametres.PageParamOpt01
                         Parametres.BtnDefDossArcLog.PerformClick()
                         Parametres.FicCodeMacSuivi.Text = PubParamApp.FicCodeMacSuivi.Replace("M12", "M13")
                         Parametres.EnregistrerLesParametre.PerformClick()
                         Textes.AddRange(Reponses.Textes)
                     End Using
                     ' A save with changes must close the form, while a save without changes
                     ' leaves it open.
                     Assert.True(Parametres.IsDisposed)
                 End Sub)
        ' Last() is the confirmation message, since the folder box was recorded first.
        Assert.Equal("Paramètres enregistrés!" & vbCrLf & "2 paramètres ont été modifiés!", Textes.Last())
        Assert.Equal(NouveauJournal, LireRegistre("DossArcLog"))
        ' The new value goes both to the registry and to PubParamApp in memory.
        Assert.Equal(PubParamApp.FicCodeMacSuivi, LireRegistre("FicCodeMacSuivi"))
        Assert.EndsWith("M13.Txt", PubParamApp.FicCodeMacSuivi)
    End Sub

    <Fact>
    Public Sub RienDeChange_AucuneModificationEtRienNEstEcrit()
        PreparerDossier()
        EnregistrerDossierDansRegistre()
        Dim Textes As New List(Of String)
        SurFilUI(Sub()
                     MyProject.Forms.Form_Param.Show()
                     Using Reponses As New Repondeur()
                         MyProject.Forms.Form_Param.EnregistrerLesParametre.PerformClick()
                         Textes.AddRange(Reponses.Textes)
                     End Using
                     Assert.True(MyProject.Forms.Form_Param.Visible)
                 End Sub)
        Assert.Equal({"Aucune modification de paramètres"}, Textes)
        Assert.Empty(LireJournal("SuiviAppTRS25.Log"))
    End Sub

End Class
