Imports Suivi_TRS_25

''' <summary> Journaux de l'application et rapports d'erreur. </summary>
Public Class Test_Journal
    Implements IDisposable

    ''' <summary>
    ''' Closes any box or window left by the test, such as the error box of the interception test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        FermerTout()
    End Sub

    <Fact>
    Public Sub Journal_LignesParAnEtMois_ErreursCopieesDansLeJournalDesErreurs()
        PreparerDossier()
        EnregistreLesLogPrg("Suivi", "Fermeture application demandées par l'utilisateur")
        EnregistreLesLogPrg("Erreur", "Fichier absent")
        Dim Lignes() As String = LireJournal("SuiviAppTRS25.Log").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(2, Lignes.Length)
        Assert.Matches("^\d\d/\d\d/\d{4} \d\d:\d\d:\d\d\|Suivi\|Fermeture application demandées par l'utilisateur$", Lignes(0))
        Assert.EndsWith("|Erreur|Fichier absent", Lignes(1))
        Assert.EndsWith("|Erreur|Fichier absent" & Environment.NewLine, LireJournal("SuiviErrAppTRS25.Log"))
        ' The error journal must get only the Erreur line, not the Suivi one.
        Assert.DoesNotContain("Suivi|", LireJournal("SuiviErrAppTRS25.Log"))
    End Sub

    <Fact>
    Public Sub SansDossierDeJournal_RienNEstEcrit()
        Dim Dossier As String = PreparerDossier()
        PubParamApp.DossArcLog = ""
        EnregistreLesLogPrg("Erreur", "Fichier absent")
        Assert.Empty(Directory.GetFileSystemEntries(Path.Combine(Dossier, "Logs")))
    End Sub

    <Fact>
    Public Sub InterceptionActive_UneErreurAfficheSaBoiteEtEstJournalisee()
        Dim Dossier As String = PreparerDossier()
        File.WriteAllText(PubParamApp.ChemEnNomFicLsCodeTRS, "CODE|Designation|Couleur" & vbCrLf & "PANNE|Panne|255|X" & vbCrLf)
        Dim Textes As New List(Of String)
        SurFilUI(Sub()
                     PubComInterceptionErrON = True
                     ' The Repondeur is started before the call, because the error box is modal
                     ' and would block the window thread until answered.
                     Using Reponses As New Repondeur()
                         InitialiseLesComposantsNecessaire()
                         Textes.AddRange(Reponses.Textes)
                     End Using
                 End Sub)
        Dim Texte As String = Assert.Single(Textes)
        Assert.StartsWith("13:", Texte)
        Assert.Contains("|ERREUR|Module_SuiviTRS.InitialiseLesComposantsNecessaire:13-", LireJournal("SuiviErrAppTRS25.Log"))
    End Sub

End Class
