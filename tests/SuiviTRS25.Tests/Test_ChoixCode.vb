Imports Suivi_TRS_25
Imports Suivi_TRS_25.My

''' <summary> Choix du code TRS : boutons ou zones RTF, fichier d'échange ChCTRS, annulation. </summary>
Public Class Test_ChoixCode
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance of this class for each test and disposes it afterwards, so every
    ''' test ends by closing all windows, including a hidden tracking screen. The default form
    ''' instances are shared, so without this the next test would find these windows still open.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        FermerTout()
    End Sub

    ''' <summary>
    ''' Lists the change requests written to the exchange folder. PreparerDossier makes a new
    ''' temporary folder for each test, so any file found here comes from the test itself.
    ''' </summary>
    Private Function FichiersEchange(ByVal Dossier As String) As String()
        Return Directory.GetFiles(Path.Combine(Dossier, "EchGP"), "ChCTRS*.TXT")
    End Function

    <Fact>
    Public Sub BoutonChangementCode_UnBoutonParCodeEnArial24_LeClicEcritLeFichierEchange()
        Dim Dossier As String = PreparerDossier()
        InitialiseLesComposantsNecessaire()
        Dim Boutons As New List(Of Button)
        SurFilUI(Sub()
                     Dim Suivi As Form_SuiviTRSMac = MyProject.Forms.Form_SuiviTRSMac
                     Suivi.Show()
                     ' Armed before the click because the choice window is opened modally. The
                     ' timer then ticks inside its message loop and clicks PANNE, and the click
                     ' returns once the window closes.
                     ApresOuverture(Of Form_SuiviTRSChoixCodeTRS)(Sub(Choix)
                                                                      ' Only code buttons carry a Tag, in the form
                                                                      ' "index|code", so this filter leaves out Cancel and
                                                                      ' any other button.
                                                                      Boutons.AddRange(Choix.Controls.OfType(Of Button).Where(Function(b) b.Tag IsNot Nothing))
                                                                      Boutons.First(Function(b) CStr(b.Tag) = "1|PANNE").PerformClick()
                                                                  End Sub)
                     Suivi.BoutonChgCodeTRS.PerformClick()
                 End Sub)
        Assert.Equal({"PANNE" & vbCrLf & "Panne", "ATTMAT" & vbCrLf & "Attente matière"}, Boutons.Select(Function(b) b.Text).ToArray())
        Assert.Equal(24.0F, Boutons(0).Font.Size)
        Assert.Equal("Arial", Boutons(0).Font.OriginalFontName)
        ' The colour 255 from the code file is expected as pure red: the integer's low byte is
        ' taken as red, so 255 = &H0000FF gives R=255, G=0, B=0.
        Assert.Equal(Color.FromArgb(255, 255, 0, 0).ToArgb(), Boutons(0).BackColor.ToArgb())
        Dim Fichier As String = Assert.Single(FichiersEchange(Dossier))
        Assert.Matches("ChCTRS\d{12}\.TXT$", Fichier)
        ' The third, empty element means the file ends with a blank line after the CodeTRS line.
        Assert.Equal({"CodeMachine=M12", "CodeTRS=PANNE", ""}, File.ReadAllLines(Fichier))
    End Sub

    <Fact>
    Public Sub TexteEnrichi_UneZoneRTFParCode_LeClicEcritLeFichierEchange()
        Dim Dossier As String = PreparerDossier()
        InitialiseLesComposantsNecessaire()
        ' These four pieces wrap each code and designation into one RTF document: bold code, a
        ' paragraph break, then the designation in italics.
        PubParamApp.BtnChgtCodeTRSEnrichiON = True
        PubParamApp.BtnChgtCodeTRSTxtAvtCode = "{\rtf1\ansi \b "
        PubParamApp.BtnChgtCodeTRSTxtApresCode = "\b0\par "
        PubParamApp.BtnChgtCodeTRSTxtAvtDesign = "\i "
        PubParamApp.BtnChgtCodeTRSTxtApresDesign = "\i0}"
        Dim Zones As New List(Of RichTextBox)
        SurFilUI(Sub()
                     ' Shown directly and not modally, without the tracking screen, so the zones
                     ' can be read before one is clicked.
                     MyProject.Forms.Form_SuiviTRSChoixCodeTRS.Show()
                     Zones.AddRange(MyProject.Forms.Form_SuiviTRSChoixCodeTRS.Controls.OfType(Of RichTextBox))
                     ' RichTextBox has no PerformClick, so its protected OnClick is called through
                     ' Declencher.
                     Declencher(Zones(1), "Click")
                     Assert.True(Pomper(Function() FormOuvert(Of Form_SuiviTRSChoixCodeTRS)() Is Nothing))
                 End Sub)
        Assert.Equal({"1|PANNE", "2|ATTMAT"}, Zones.Select(Function(z) CStr(z.Tag)).ToArray())
        ' RichTextBox separates lines with LF only, and TrimEnd drops what follows the final
        ' paragraph.
        Assert.Equal("ATTMAT" & vbLf & "Attente matière", Zones(1).Text.TrimEnd())
        Assert.Contains("CodeTRS=ATTMAT", File.ReadAllText(Assert.Single(FichiersEchange(Dossier))))
    End Sub

    <Fact>
    Public Sub Annuler_FermeSansRienEcrire_PoliceDesParametres()
        Dim Dossier As String = PreparerDossier()
        InitialiseLesComposantsNecessaire()
        ' Set after InitialiseLesComposantsNecessaire, so these values are the ones in effect when
        ' the window builds its buttons.
        PubParamApp.PoliceBoutonCodeTRS = "Courier New"
        PubParamApp.TaillePoliceBoutonCodeTRS = 16
        SurFilUI(Sub()
                     Dim Choix As Form_SuiviTRSChoixCodeTRS = MyProject.Forms.Form_SuiviTRSChoixCodeTRS
                     Choix.Show()
                     Dim Bouton As Button = Choix.Controls.OfType(Of Button).First(Function(b) b.Tag IsNot Nothing)
                     Assert.Equal(16.0F, Bouton.Font.Size)
                     Assert.Equal("Courier New", Bouton.Font.OriginalFontName)
                     Choix.BoutonAnnulerSaisie.PerformClick()
                     Assert.True(Pomper(Function() FormOuvert(Of Form_SuiviTRSChoixCodeTRS)() Is Nothing))
                 End Sub)
        ' Cancel must close the window without writing any change request.
        Assert.Empty(FichiersEchange(Dossier))
    End Sub

End Class
