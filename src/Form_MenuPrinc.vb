' Startup and tray menu form. The Load handler reads the application settings from the current
' user's registry key into PubParamApp, prompts for any mandatory value that is missing, and then
' hands off to SauvegarderParametres, InitialiseLesComposantsNecessaire and Form_SuiviTRSMac in
' that order. Shown and Resize hide the form behind the notification icon. The button handlers
' either restore it, open Form_Param or call QuitterApplication. Every handler arms its error trap
' only when PubComInterceptionErrON is True, and sends any error to PubComMessErrStandard24 with
' the "Class.Method" name taken from reflection.
Imports Microsoft.Win32
Public Class Form_MenuPrinc

    ''' <summary>
    ''' Opens the settings form without blocking; BoutonParametreApplication_Click does the same
    ''' thing.
    ''' </summary>
    Private Sub BtnParam_Click(sender As Object, e As EventArgs) Handles BtnParam.Click
        ' When the flag is False, no trap is set and errors rise unhandled, so the runtime's own
        ' message is shown instead.
        If PubComInterceptionErrON = True Then On Error GoTo ErrorHandler
        Form_Param.Show()
        Exit Sub
ErrorHandler:
        Call PubComMessErrStandard24(System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name + "." + System.Reflection.MethodInfo.GetCurrentMethod.Name, Err, True)
    End Sub

    ''' <summary>
    ''' Same action as BoutonQuitter_Click, reached from a different control.
    ''' </summary>
    Private Sub BtnQuitterApp_Click(sender As Object, e As EventArgs) Handles BtnQuitterApp.Click
        If PubComInterceptionErrON = True Then On Error GoTo ErrorHandler
        Call QuitterApplication()
        Exit Sub
ErrorHandler:
        Call PubComMessErrStandard24(System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name + "." + System.Reflection.MethodInfo.GetCurrentMethod.Name, Err, True)
    End Sub

    ''' <summary>
    ''' Restores the form that Shown or Resize hid; if the form is not minimized, it does nothing.
    ''' </summary>
    Private Sub BoutonMenuApplication_Click(sender As Object, e As EventArgs) Handles BoutonMenuApplication.Click
        If PubComInterceptionErrON = True Then On Error GoTo ErrorHandler
        If WindowState = FormWindowState.Minimized Then
            ' The form is hidden while minimized, so it has to be shown again before its state is
            ' set back to Normal, or it would stay invisible.
            Me.Show()
            WindowState = FormWindowState.Normal
        End If
        Exit Sub
ErrorHandler:
        Call PubComMessErrStandard24(System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name + "." + System.Reflection.MethodInfo.GetCurrentMethod.Name, Err, True)
    End Sub

    Private Sub BoutonParametreApplication_Click(sender As Object, e As EventArgs) Handles BoutonParametreApplication.Click
        If PubComInterceptionErrON = True Then On Error GoTo ErrorHandler
        Form_Param.Show()
        Exit Sub
ErrorHandler:
        Call PubComMessErrStandard24(System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name + "." + System.Reflection.MethodInfo.GetCurrentMethod.Name, Err, True)
    End Sub

    Private Sub BoutonQuitter_Click(sender As Object, e As EventArgs) Handles BoutonQuitter.Click
        If PubComInterceptionErrON = True Then On Error GoTo ErrorHandler
        Call QuitterApplication()
        Exit Sub
ErrorHandler:
        Call PubComMessErrStandard24(System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name + "." + System.Reflection.MethodInfo.GetCurrentMethod.Name, Err, True)
    End Sub

    ''' <summary>
    ''' Each setting is resolved in turn: the registry value is used if present, otherwise the user
    ''' is prompted. Where a setting is blank and the user gives no answer, QuitterApplication is
    ''' called. Later prompts reuse the tablet folder chosen first as their starting directory.
    ''' </summary>
    Private Sub Form_MenuPrinc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reponse and the two dialogs are reused by every prompt below, so each prompt sets its
        ' own Filter and InitialDirectory before showing.
        Dim Reponse As String = ""
        Dim FolderDlg As New FolderBrowserDialog
        Dim FichierDlg As New OpenFileDialog
        'Version Appli
        PubParamApp.VersionAppMenu = "250224 - 11:19"
        LabelVersionApplication.Text = "Version " & PubParamApp.VersionAppMenu
        ' Registry.GetValue needs the full key name including the hive, so the root name of
        ' CurrentUser (HKEY_CURRENT_USER) is prefixed here.
        PubParamApp.NomClefSuivTRS25 = Registry.CurrentUser.Name & "\Software\Veldania Info\SuiviTRS25"
        '=================================================================================================================================================
        PubComInterceptionErrON = True ' mettre FALSE pour désactiver l'interception d'erreur et afficher le message original de microsoft
        '=================================================================================================================================================
        If PubComInterceptionErrON = True Then
            'RAPPEL
        Else
            MsgBox("Interception d'erreur désactivée, mode débogage seulement" & vbCrLf & "Ne pas oublier de n'avoir qu'une fenètre en mode dialog à la fois " & "(sauf les fenêtres de question)!", MsgBoxStyle.Exclamation, "RAPPEL")
        End If
        ' Lines above this one run without the error trap; from here to the end of Load, errors go
        ' to ErrorHandler.
        If PubComInterceptionErrON = True Then On Error GoTo ErrorHandler
        ' Registry.GetValue returns Nothing if the key is absent and the "" default if only the
        ' value is absent; String.IsNullOrEmpty below treats both the same way.
        PubParamApp.DossArcLog = Registry.GetValue(PubParamApp.NomClefSuivTRS25, PubParamApp.DossArcLogClef, "")
        VerifierVersionAppli("Suivi_TRS_25")
        PubParamApp.ChemEtNomTabTRS = Registry.GetValue(PubParamApp.NomClefSuivTRS25, PubParamApp.ChemEtNomTabTRSClef, "")
        ' The tablet folder is needed first because the later folder and file prompts start from
        ' it.
        If String.IsNullOrEmpty(PubParamApp.ChemEtNomTabTRS) Then
            MessageBox.Show(Form.ActiveForm, "Merci de définir le chemin vers le dossier de suivi des tablettes TRS (EchTab par exemple)",
                               "Donnée obligatoire!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            FolderDlg.ShowDialog()
            Reponse = FolderDlg.SelectedPath
            If String.IsNullOrEmpty(Reponse) Then QuitterApplication()
            PubParamApp.ChemEtNomTabTRS = Reponse
        End If
        PubParamApp.DosEchgeGPSuiviTRS = Registry.GetValue(PubParamApp.NomClefSuivTRS25, PubParamApp.DosEchgeGPSuiviTRSClef, "")
        If String.IsNullOrEmpty(PubParamApp.DosEchgeGPSuiviTRS) Then
            MessageBox.Show(Form.ActiveForm, "Merci de définir le chemin d'échange entre la GP et l'application TRS (EchGP)",
                               "Donnée obligatoire!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' The exchange-folder dialog opens on the tablet folder chosen or read above.
            FolderDlg.SelectedPath = PubParamApp.ChemEtNomTabTRS
            ' Cancel leaves the tablet folder in SelectedPath, so it quits here as an empty answer does.
            If FolderDlg.ShowDialog() <> DialogResult.OK Then QuitterApplication()
            Reponse = FolderDlg.SelectedPath
            If String.IsNullOrEmpty(Reponse) Then QuitterApplication()
            PubParamApp.DosEchgeGPSuiviTRS = Reponse
        End If
        PubParamApp.ChemEnNomFicLsCodeTRS = Registry.GetValue(PubParamApp.NomClefSuivTRS25, PubParamApp.ChemEnNomFicLsCodeTRSClef, "")
        If String.IsNullOrEmpty(PubParamApp.ChemEnNomFicLsCodeTRS) Then
            MessageBox.Show(Form.ActiveForm, "Merci de choisir le fichier correspondant à la liste des codes TRS (.TXT) correspondant",
                               "Donnée obligatoire!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' FichierDlg is shared by several prompts, so the filter is reset every time it is
            ' used.
            FichierDlg.Filter = "Fichier texte (*.txt)|*.txt"
            FichierDlg.InitialDirectory = PubParamApp.ChemEtNomTabTRS
            FichierDlg.ShowDialog()
            Reponse = FichierDlg.FileName
            If String.IsNullOrEmpty(Reponse) Then QuitterApplication()
            PubParamApp.ChemEnNomFicLsCodeTRS = Reponse
        End If
        PubParamApp.FicCodeMacSuivi = Registry.GetValue(PubParamApp.NomClefSuivTRS25, PubParamApp.FicCodeMacSuiviClef, "")
        If String.IsNullOrEmpty(PubParamApp.FicCodeMacSuivi) = True Then
            MessageBox.Show(Form.ActiveForm, "Merci de définir la machine suivie en sélectionnant le fichier texte (.TXT) correspondant" _
                                & vbCrLf & "Voir le dossier Machines", "Donnée obligatoire!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            FichierDlg.Filter = "Fichier texte (*.txt)|*.txt"
            FichierDlg.InitialDirectory = PubParamApp.ChemEtNomTabTRS
            ' Cancel leaves the file chosen before in FileName, so it quits here as an empty answer does.
            If FichierDlg.ShowDialog() <> DialogResult.OK Then QuitterApplication()
            Reponse = FichierDlg.FileName
            If String.IsNullOrEmpty(Reponse) = True Then QuitterApplication()
            PubParamApp.FicCodeMacSuivi = Reponse
        End If
        ' The machine code is the chosen file's name without its folder or extension, so
        ' Machines\PRESSE1.txt gives "PRESSE1".
        PubParamApp.CodeMachineSuivi = System.IO.Path.GetFileNameWithoutExtension(PubParamApp.FicCodeMacSuivi)
        ' The parameter file setting decides where the TRS codes come from: from the INI file, or
        ' from the registry and input boxes when it is "NonDefini".
        PubParamApp.ChemEnNomFicParAppli = Registry.GetValue(PubParamApp.NomClefSuivTRS25, PubParamApp.ChemEnNomFicParAppliClef, "")
        If String.IsNullOrEmpty(PubParamApp.ChemEnNomFicParAppli) = True Then
            ' Answering No stores the literal "NonDefini", which the test just after this block
            ' checks for.
            If MsgBox("Souhaitez-vous choisir un fichier prédéfini pour les paramètres?" & vbCrLf & "En général ParAppli.Ini", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "QUESTION") = MsgBoxResult.No Then
                PubParamApp.ChemEnNomFicParAppli = "NonDefini"
            Else
                FichierDlg.Filter = "Fichier ini (*.Ini)|*.Ini"
                FichierDlg.InitialDirectory = PubParamApp.ChemEtNomTabTRS
                If FichierDlg.ShowDialog() <> DialogResult.OK Then QuitterApplication()
                Reponse = FichierDlg.FileName
                If String.IsNullOrEmpty(Reponse) = True Then QuitterApplication()
                PubParamApp.ChemEnNomFicParAppli = Reponse
            End If
        End If
        ' INI branch: every value is read from sections ParAppli and ParEcran through
        ' ExtraitChampFichierIni, and the registry is not consulted for these fields.
        If PubParamApp.ChemEnNomFicParAppli <> "NonDefini" Then
            ' Only the exact text "1" turns the option on; any other value, including an empty
            ' one, leaves it False.
            If ExtraitChampFichierIni(PubParamApp.ChemEnNomFicParAppli, "ParAppli", "MasquerMenuON") = "1" Then
                PubParamApp.MasquerMenuON = True
            Else
                PubParamApp.MasquerMenuON = False
            End If
            PubParamApp.CodeTRSTravail = ExtraitChampFichierIni(PubParamApp.ChemEnNomFicParAppli, "ParAppli", "CodeTRSTravail")
            PubParamApp.CodeTRSReglage = ExtraitChampFichierIni(PubParamApp.ChemEnNomFicParAppli, "ParAppli", "CodeTRSReglage")
            ' The INI keys do not mirror the field names here: CodeTRSArret comes from key
            ' CodeTRSArretNormal, and CodeTRSArretNR comes from key CodeTRSArret.
            PubParamApp.CodeTRSArret = ExtraitChampFichierIni(PubParamApp.ChemEnNomFicParAppli, "ParAppli", "CodeTRSArretNormal")
            PubParamApp.CodeTRSArretNR = ExtraitChampFichierIni(PubParamApp.ChemEnNomFicParAppli, "ParAppli", "CodeTRSArret")
            PubParamApp.PoliceBoutonCodeTRS = ExtraitChampFichierIni(PubParamApp.ChemEnNomFicParAppli, "ParEcran", "PoliceBoutonCodeTRS")
            PubParamApp.TaillePoliceBoutonCodeTRS = ExtraitChampFichierIni(PubParamApp.ChemEnNomFicParAppli, "ParEcran", "TaillePoliceBoutonCodeTRS")
            ' Same "1"-only rule as MasquerMenuON; the four texts below are read whatever this
            ' flag turns out to be.
            If ExtraitChampFichierIni(PubParamApp.ChemEnNomFicParAppli, "ParEcran", "BtnTxtEnrichi") = "1" Then
                PubParamApp.BtnChgtCodeTRSEnrichiON = True
            Else
                PubParamApp.BtnChgtCodeTRSEnrichiON = False
            End If
            PubParamApp.BtnChgtCodeTRSTxtAvtCode = ExtraitChampFichierIni(PubParamApp.ChemEnNomFicParAppli, "ParEcran", "TxtAvtCode")
            PubParamApp.BtnChgtCodeTRSTxtApresCode = ExtraitChampFichierIni(PubParamApp.ChemEnNomFicParAppli, "ParEcran", "TxtApresCode")
            PubParamApp.BtnChgtCodeTRSTxtAvtDesign = ExtraitChampFichierIni(PubParamApp.ChemEnNomFicParAppli, "ParEcran", "TxtAvtDesign")
            PubParamApp.BtnChgtCodeTRSTxtApresDesign = ExtraitChampFichierIni(PubParamApp.ChemEnNomFicParAppli, "ParEcran", "TxtApresDesign")
        Else
            ' Registry branch: each of the four codes is read, and only a blank one triggers an
            ' input box with a suggested default such as "ARRET".
            PubParamApp.CodeTRSArret = Registry.GetValue(PubParamApp.NomClefSuivTRS25, PubParamApp.CodeTRSArretClef, "")
            If String.IsNullOrEmpty(PubParamApp.CodeTRSArret) = True Then
                ' InputBox returns an empty string on Cancel, so cancelling and clearing the box
                ' both reach the QuitterApplication test.
                Reponse = InputBox("Merci d'entrer le Code TRS correpondant aux arrêt normaux (WE et jours fériés" & vbCrLf _
                                         & "Normalement, vous ne devriez pas les changer sans les avoir au préalable définis dans l'application TRS", "OBLIGATOIRE", "ARRET")
                If String.IsNullOrEmpty(Reponse) = True Then QuitterApplication()
                PubParamApp.CodeTRSArret = Reponse
            End If
            PubParamApp.CodeTRSArretNR = Registry.GetValue(PubParamApp.NomClefSuivTRS25, PubParamApp.CodeTRSArretNRClef, "")
            If String.IsNullOrEmpty(PubParamApp.CodeTRSArretNR) = True Then
                Reponse = InputBox("Merci d'entrer le Code TRS correpondant aux arrêt non renseignés" & vbCrLf _
                                         & "Normalement, vous ne devriez pas les changer sans les avoir au préalable définis dans l'application TRS", "OBLIGATOIRE", "ARRETNR")
                If String.IsNullOrEmpty(Reponse) = True Then QuitterApplication()
                PubParamApp.CodeTRSArretNR = Reponse
            End If
            PubParamApp.CodeTRSTravail = Registry.GetValue(PubParamApp.NomClefSuivTRS25, PubParamApp.CodeTRSTravailClef, "")
            If String.IsNullOrEmpty(PubParamApp.CodeTRSTravail) = True Then
                Reponse = InputBox("Merci d'entrer le Code TRS correpondant au travail" & vbCrLf _
                                       & "Normalement, vous ne devriez pas les changer sans les avoir au préalable définis dans l'application TRS", "OBLIGATOIRE", "DPROD")
                If String.IsNullOrEmpty(Reponse) = True Then QuitterApplication()
                PubParamApp.CodeTRSTravail = Reponse
            End If
            PubParamApp.CodeTRSReglage = Registry.GetValue(PubParamApp.NomClefSuivTRS25, PubParamApp.CodeTRSReglageClef, "")
            If String.IsNullOrEmpty(PubParamApp.CodeTRSReglage) = True Then
                Reponse = InputBox("Merci d'entrer le Code TRS correpondant au règlage" & vbCrLf _
                                       & "Normalement, vous ne devriez pas les changer sans les avoir au préalable définis dans l'application TRS", "OBLIGATOIRE", "REGL")
                If String.IsNullOrEmpty(Reponse) = True Then QuitterApplication()
                PubParamApp.CodeTRSReglage = Reponse
            End If
        End If
        ' By this point every PubParamApp field used above has been filled in, so they are saved
        ' before the components that depend on them are initialised and the tracking form is
        ' shown.
        Call SauvegarderParametres()
        Call InitialiseLesComposantsNecessaire()
        ' The tracking form is shown without blocking, and Load returns while the menu form is
        ' still being displayed; Shown then hides the menu form.
        Form_SuiviTRSMac.Show()
        Exit Sub
ErrorHandler:
        Call PubComMessErrStandard24(System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name + "." + System.Reflection.MethodInfo.GetCurrentMethod.Name, Err, True)
    End Sub

    ''' <summary>
    ''' The menu form starts straight in the tray: it is minimized, hidden and replaced by the
    ''' notification icon.
    ''' </summary>
    Private Sub Form_MenuPrinc_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If PubComInterceptionErrON = True Then On Error GoTo ErrorHandler
        ' Setting Minimized also raises Resize, which hides the form and shows the icon again;
        ' doing this twice has no further effect.
        WindowState = FormWindowState.Minimized
        Me.Hide()
        IconeNotification.Visible = True
        Exit Sub
ErrorHandler:
        Call PubComMessErrStandard24(System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name + "." + System.Reflection.MethodInfo.GetCurrentMethod.Name, Err, True)
    End Sub

    ''' <summary>
    ''' When the user minimizes the form at any later time, it moves to the tray as it does at
    ''' startup.
    ''' </summary>
    Private Sub Form_MenuPrinc_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        'Gestion menu sur icone
        If PubComInterceptionErrON = True Then On Error GoTo ErrorHandler
        ' Only the Minimized state triggers the move; Normal and Maximized resizes pass through
        ' untouched.
        If WindowState = FormWindowState.Minimized Then
            Me.Hide()
            IconeNotification.Visible = True
        End If
        Exit Sub
ErrorHandler:
        Call PubComMessErrStandard24(System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name + "." + System.Reflection.MethodInfo.GetCurrentMethod.Name, Err, True)
    End Sub

End Class
