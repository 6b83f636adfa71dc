Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32
Imports Suivi_TRS_25

' PubParamApp et les instances par défaut des formulaires sont partagés : les tests passent un à un.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Outils communs des tests : le fil unique des fenêtres, l'attente des messages, le dossier d'essai
''' (EchTab, EchGP, Logs) et les paramètres de la base de registre.
''' </summary>
Friend Module OutilsTest

    Private ReadOnly Taches As New BlockingCollection(Of Action)
    Private FilUI As Thread

    ''' <summary>
    ''' Exécute Action sur un fil unique, toujours le même, car les instances par défaut des
    ''' formulaires (My.Forms) sont propres à leur fil. Une erreur d'Action est relancée ici.
    ''' </summary>
    Sub SurFilUI(ByVal Action As Action)
        SyncLock Taches
            If FilUI Is Nothing Then
                FilUI = New Thread(Sub()
                                       For Each Tache As Action In Taches.GetConsumingEnumerable()
                                           Tache()
                                       Next
                                   End Sub) With {.IsBackground = True}
                FilUI.SetApartmentState(ApartmentState.STA)
                FilUI.Start()
            End If
        End SyncLock
        Dim Erreur As Exception = Nothing
        Dim Fin As New ManualResetEventSlim
        Taches.Add(Sub()
                       Try
                           Action()
                       Catch ex As Exception
                           Erreur = ex
                       Finally
                           Fin.Set()
                       End Try
                   End Sub)
        If Not Fin.Wait(TimeSpan.FromSeconds(90)) Then Throw New TimeoutException("Le fil des fenêtres ne répond plus")
        If Erreur IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Erreur).Throw()
    End Sub

    ''' <summary> Traite les messages des fenêtres jusqu'à ce que Condition soit vraie ou que le délai passe. </summary>
    Function Pomper(ByVal Condition As Func(Of Boolean), Optional ByVal Secondes As Integer = 10) As Boolean
        Dim Limite As Date = Now.AddSeconds(Secondes)
        Do
            Application.DoEvents()
            If Condition() Then Return True
            Thread.Sleep(20)
        Loop While Now < Limite
        Return False
    End Function

    Function FormOuvert(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    ''' <summary> Exécute Action une fois, dès qu'une fenêtre T est ouverte : à lancer avant un ShowDialog. </summary>
    Sub ApresOuverture(Of T As Form)(ByVal Action As Action(Of T))
        Dim Minuterie As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler Minuterie.Tick, Sub()
                                       Dim Fenetre As T = FormOuvert(Of T)()
                                       If Fenetre Is Nothing OrElse Not Fenetre.Visible Then Exit Sub
                                       Minuterie.Dispose()
                                       Action(Fenetre)
                                   End Sub
        Minuterie.Start()
    End Sub

    ''' <summary> L'écran de suivi ouvert, même caché (une fenêtre cachée quitte Application.OpenForms sous Mono). </summary>
    Function FormSuivi() As Form_SuiviTRSMac
        Dim Suivi As Form_SuiviTRSMac = Suivi_TRS_25.My.MyProject.Forms.m_Form_SuiviTRSMac
        Return If(Suivi IsNot Nothing AndAlso Not Suivi.IsDisposed AndAlso Suivi.IsHandleCreated, Suivi, Nothing)
    End Function

    Function Champ(ByVal Objet As Object, ByVal Nom As String) As Object
        Dim Type As Type = Objet.GetType()
        Do While Type IsNot Nothing
            Dim Info As FieldInfo = Type.GetField(Nom, BindingFlags.NonPublic Or BindingFlags.Instance)
            If Info IsNot Nothing Then Return Info.GetValue(Objet)
            Type = Type.BaseType
        Loop
        Return Nothing
    End Function

    ''' <summary> Déclenche un évènement protégé d'un contrôle (Click, DoubleClick...). </summary>
    Sub Declencher(ByVal Controle As Control, ByVal Evenement As String)
        GetType(Control).GetMethod("On" & Evenement, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Controle, {EventArgs.Empty})
    End Sub

    Function CleRegistre() As String
        Return Registry.CurrentUser.Name & "\Software\Veldania Info\SuiviTRS25"
    End Function

    Function LireRegistre(ByVal Nom As String) As String
        Return CStr(Registry.GetValue(CleRegistre, Nom, Nothing))
    End Function

    Sub ViderRegistre()
        Registry.CurrentUser.DeleteSubKeyTree("Software\Veldania Info\SuiviTRS25", False)
    End Sub

    ''' <summary>
    ''' Crée un dossier d'essai : EchTab (liste des codes, ParAppli.Ini, Machines\M12.Txt au code
    ''' DPROD), EchGP et Logs, puis remplit PubParamApp comme le fait le démarrage.
    ''' </summary>
    Function PreparerDossier(Optional ByVal LignesParAppli As String = "", Optional ByVal LignesParEcran As String = "TaillePoliceBoutonCodeTRS=0" & vbCrLf) As String
        Dim Dossier As String = Path.Combine(Path.GetTempPath(), "SuiviTRS25_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(Dossier, "EchTab", "Machines"))
        Directory.CreateDirectory(Path.Combine(Dossier, "EchGP"))
        Directory.CreateDirectory(Path.Combine(Dossier, "Logs"))
        File.WriteAllText(Path.Combine(Dossier, "EchTab", "CodesTRS.Txt"),
                          "CODE|Désignation|Couleur" & vbCrLf & "DPROD|Production|65280" & vbCrLf & "PANNE|Panne|255" & vbCrLf &
                          "ATTMAT|Attente matière|16711680|1" & vbCrLf & "NETT|Nettoyage|8421504|0" & vbCrLf, Text.Encoding.GetEncoding(1252))
        File.WriteAllText(Path.Combine(Dossier, "EchTab", "ParAppli.Ini"),
                          "[ParAppli]" & vbCrLf & "CodeTRSTravail=DPROD" & vbCrLf & "CodeTRSReglage=REGL" & vbCrLf &
                          "CodeTRSArretNormal=ARRET" & vbCrLf & "CodeTRSArret=ARRETNR" & vbCrLf & LignesParAppli &
                          "[ParEcran]" & vbCrLf & LignesParEcran, Text.Encoding.GetEncoding(1252))
        EcrireFichierMachine(Dossier, "DPROD|65280|0")
        PubComInterceptionErrON = False
        PubParamApp = Nothing
        PubParamApp.NomClefSuivTRS25 = CleRegistre()
        PubParamApp.VersionAppMenu = "250224 - 11:19"
        PubParamApp.ChemEtNomTabTRS = Path.Combine(Dossier, "EchTab")
        PubParamApp.DosEchgeGPSuiviTRS = Path.Combine(Dossier, "EchGP")
        PubParamApp.ChemEnNomFicLsCodeTRS = Path.Combine(Dossier, "EchTab", "CodesTRS.Txt")
        PubParamApp.FicCodeMacSuivi = Path.Combine(Dossier, "EchTab", "Machines", "M12.Txt")
        PubParamApp.CodeMachineSuivi = "M12"
        PubParamApp.ChemEnNomFicParAppli = Path.Combine(Dossier, "EchTab", "ParAppli.Ini")
        PubParamApp.DossArcLog = Path.Combine(Dossier, "Logs") & Path.DirectorySeparatorChar
        PubParamApp.CodeTRSTravail = "DPROD"
        PubParamApp.CodeTRSReglage = "REGL"
        PubParamApp.CodeTRSArret = "ARRET"
        PubParamApp.CodeTRSArretNR = "ARRETNR"
        Return Dossier
    End Function

    ''' <summary> Écrit les paramètres de PubParamApp dans la base de registre, comme après un premier démarrage. </summary>
    Sub EnregistrerDossierDansRegistre()
        ViderRegistre()
        For Each Valeur As KeyValuePair(Of String, String) In {
                New KeyValuePair(Of String, String)("ChemEtNomTabTRS", PubParamApp.ChemEtNomTabTRS),
                New KeyValuePair(Of String, String)("DosEchgeGPSuiviTRS", PubParamApp.DosEchgeGPSuiviTRS),
                New KeyValuePair(Of String, String)("ChemEnNomFicLsCodeTRS", PubParamApp.ChemEnNomFicLsCodeTRS),
                New KeyValuePair(Of String, String)("FicCodeMacSuivi", PubParamApp.FicCodeMacSuivi),
                New KeyValuePair(Of String, String)("ChemEnNomFicParAppli", PubParamApp.ChemEnNomFicParAppli),
                New KeyValuePair(Of String, String)("DossArcLog", PubParamApp.DossArcLog)}
            Registry.SetValue(CleRegistre, Valeur.Key, Valeur.Value)
        Next
    End Sub

    ''' <summary> Écrit le fichier d'état de la machine M12 avec le champ CodeTRS donné (code|couleur|drapeau). </summary>
    Sub EcrireFichierMachine(ByVal Dossier As String, ByVal ChampCodeTRS As String)
        File.WriteAllText(Path.Combine(Dossier, "EchTab", "Machines", "M12.Txt"),
                          "<Machine>" & vbCrLf & "<Version>" & vbCrLf & "2" & vbCrLf & "</Version>" & vbCrLf &
                          "<TexteAff>" & vbCrLf & "OF 1234" & vbCrLf & "</TexteAff>" & vbCrLf &
                          "<CodeTRS>" & vbCrLf & ChampCodeTRS & vbCrLf & "</CodeTRS>" & vbCrLf & "</Machine>" & vbCrLf)
    End Sub

    Function LireJournal(ByVal NomFichier As String) As String
        Dim Chemin As String = PubParamApp.DossArcLog & Format(Now(), "yy") & "\" & Format(Now(), "MM") & "\" & NomFichier
        Return If(File.Exists(Chemin), File.ReadAllText(Chemin), "")
    End Function

    ''' <summary> Ferme toutes les fenêtres ouvertes et remet l'interception d'erreur à Faux. </summary>
    Sub FermerTout()
        SurFilUI(Sub()
                     For Each Fenetre As Form In Application.OpenForms.Cast(Of Form)().Concat({FormSuivi()}).Where(Function(f) f IsNot Nothing).ToList()
                         Fenetre.Close()
                     Next
                     Application.DoEvents()
                 End Sub)
        PubComInterceptionErrON = False
    End Sub

End Module

''' <summary>
''' Répond aux boîtes ouvertes pendant un test, sur le fil des fenêtres, et garde leur texte. Chaque
''' boîte de saisie, de dossier ou de fichier prend la réponse suivante de la file ; une boîte de
''' message clique le bouton nommé par la réponse suivante s'il existe, sinon son premier bouton.
''' </summary>
Friend Class Repondeur
    Implements IDisposable

    Private WithEvents Minuterie As New System.Windows.Forms.Timer With {.Interval = 150}
    Private ReadOnly Reponses As Queue(Of String)
    Friend ReadOnly Textes As New List(Of String)

    Sub New(ParamArray Reponses() As String)
        Me.Reponses = New Queue(Of String)(Reponses)
        Minuterie.Start()
    End Sub

    Private Sub Minuterie_Tick(sender As Object, e As EventArgs) Handles Minuterie.Tick
        For Each Boite As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim Proprietaire As Object = Champ(Boite, "owner")
            If Boite.GetType().Name = "MessageBoxForm" Then
                Textes.Add(CStr(Champ(Boite, "msgbox_text")))
                Dim Boutons() As Button = CType(Champ(Boite, "buttons"), Button()).Where(Function(b) b IsNot Nothing).ToArray()
                Dim Bouton As Button = Boutons.FirstOrDefault(Function(b) Reponses.Count > 0 AndAlso b.Text = Reponses.Peek())
                If Bouton IsNot Nothing Then Reponses.Dequeue() Else Bouton = Boutons(0)
                Bouton.PerformClick()
            ElseIf TypeOf Proprietaire Is FolderBrowserDialog Then
                Textes.Add(Boite.Text)
                CType(Proprietaire, FolderBrowserDialog).SelectedPath = Reponses.Dequeue()
                CType(Champ(Proprietaire, "okButton"), Button).PerformClick()
            ElseIf TypeOf Proprietaire Is FileDialog Then
                Textes.Add(Boite.Text)
                CType(Champ(Proprietaire, "fileNameComboBox"), ComboBox).Text = Reponses.Dequeue()
                CType(Champ(Proprietaire, "openSaveButton"), Button).PerformClick()
            ElseIf Boite.GetType() Is GetType(Form) AndAlso Boite.Controls.OfType(Of TextBox).Any() Then
                ' Boîte de saisie (InputBox)
                Textes.Add(Boite.Text)
                Boite.Controls.OfType(Of TextBox).First().Text = Reponses.Dequeue()
                Boite.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
            Else
                Continue For
            End If
            Exit Sub
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Minuterie.Dispose()
    End Sub
End Class
