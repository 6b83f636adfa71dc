''' <summary>
''' A machine-tracking window that mostly lives in the notification area and watches a folder for
''' text files whose names end with the machine code. Load fills the labels, applies any preset code
''' file, then starts a timer and a file watcher. The timer refreshes the embedded page on every
''' tick and shows a version comparison once. Watcher events are dispatched by file-name prefix to
''' open the code chooser or to relay a UDP frame. Every handler sends errors to
''' PubComMessErrStandard24 with "Class.Method" only when PubComInterceptionErrON is set; otherwise
''' exceptions propagate normally.
''' </summary>
Public Class Form_SuiviTRSMac
    Private Sub BoutonAgrandir_Click(sender As Object, e As EventArgs) Handles BoutonAgrandir.Click
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        'L'application s'ouvre normalement
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Show()
            Me.WindowState = FormWindowState.Normal
        End If
        Exit Sub
GestionErreurPg:
        Dim VepErr As ErrObject = Err
        ' Reflection builds the reported name, for example
        ' "Form_SuiviTRSMac.BoutonAgrandir_Click", so this block can be copied unchanged between
        ' handlers.
        Dim VMetErr As System.Reflection.MethodBase = System.Reflection.MethodInfo.GetCurrentMethod()
        PubComMessErrStandard24(VMetErr.ReflectedType.Name & "." & VMetErr.Name, VepErr, True)
    End Sub

    Private Sub BoutonChgCodeTRS_Click(sender As Object, e As EventArgs) Handles BoutonChgCodeTRS.Click
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        ' The chooser is opened modally here, whereas the watcher branches open it with Show.
        Form_SuiviTRSChoixCodeTRS.ShowDialog()
        Exit Sub
GestionErreurPg:
        Dim VepErr As ErrObject = Err
        Dim VMetErr As System.Reflection.MethodBase = System.Reflection.MethodInfo.GetCurrentMethod()
        PubComMessErrStandard24(VMetErr.ReflectedType.Name & "." & VMetErr.Name, VepErr, True)
    End Sub

    ''' <summary>
    ''' One handler serves both BoutonFermer and BoutonQuitter.
    ''' </summary>
    Private Sub BoutonFermer_Click(sender As Object, e As EventArgs) Handles BoutonFermer.Click, BoutonQuitter.Click
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        'On Ferme le form 
        QuitterApplication()
        Exit Sub
GestionErreurPg:
        Dim VepErr As ErrObject = Err
        Dim VMetErr As System.Reflection.MethodBase = System.Reflection.MethodInfo.GetCurrentMethod()
        PubComMessErrStandard24(VMetErr.ReflectedType.Name & "." & VMetErr.Name, VepErr, True)
    End Sub

    Private Sub BoutonParametreApplication_Click(sender As Object, e As EventArgs) Handles BoutonParametreApplication.Click
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        Form_Param.Show()
        Exit Sub
GestionErreurPg:
        Dim VepErr As ErrObject = Err
        Dim VMetErr As System.Reflection.MethodBase = System.Reflection.MethodInfo.GetCurrentMethod()
        PubComMessErrStandard24(VMetErr.ReflectedType.Name & "." & VMetErr.Name, VepErr, True)
    End Sub

    Private Sub BtnUtilitaire_Click(sender As Object, e As EventArgs) Handles BtnUtilitaire.Click
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        Form_Utilitaire.Show()
        Exit Sub
GestionErreurPg:
        Dim VepErr As ErrObject = Err
        Dim VMetErr As System.Reflection.MethodBase = System.Reflection.MethodInfo.GetCurrentMethod()
        PubComMessErrStandard24(VMetErr.ReflectedType.Name & "." & VMetErr.Name, VepErr, True)
    End Sub

    Private Sub Form_SuiviTRSMac_Load(sender As Object, e As EventArgs) Handles Me.Load
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        ' The menu form is closed as soon as this form loads.
        Form_MenuPrinc.Close()
        LabelVersionApplication.Text = "Version " & PubParamApp.VersionAppMenu
        LabelCodeMachine.Text = PubParamApp.CodeMachineSuivi
        ' A code file that already exists is processed once at startup, as if it had just changed;
        ' the Boolean result is discarded by Call, so the chooser is not opened here.
        If My.Computer.FileSystem.FileExists(PubParamApp.FicCodeMacSuivi) Then
            'Il y a un code TRS prérempli
            Call ObservateurFichierSuiviTRSChangementRoutine(PubParamApp.FicCodeMacSuivi)
        End If
        BoutonChgCodeTRS.Visible = True
        ' The interval is in milliseconds, so the tick runs about every ten seconds.
        MinuterieFormTRSMac.Interval = 10003
        MinuterieFormTRSMac.Enabled = True
        ObservateurFichierTRSMac.Path = System.IO.Path.GetDirectoryName(PubParamApp.FicCodeMacSuivi)
        ObservateurFichierTRSMac.IncludeSubdirectories = False
        ' For example, the machine code "M12" gives "*M12.Txt", which matches "CT_M12.Txt",
        ' "UD_M12.Txt" and any other name ending that way in the watched folder.
        ObservateurFichierTRSMac.Filter = "*" & PubParamApp.CodeMachineSuivi & ".Txt"
        EnregistreLesLogPrg("INFO", "Surveillance du dossier " & ObservateurFichierTRSMac.Path & " - Filtre : " & ObservateurFichierTRSMac.Filter)
        '----------------- Commande pour Vérouiller la modif qui est faite par l'utilisation ne pas enlever -------------------
        ObservateurFichierTRSMac.NotifyFilter = IO.NotifyFilters.LastWrite         ' Notifie les changes de modif du fichier cible
        ' Events are marshalled onto the form's UI thread, so the handler can touch controls and
        ' show forms, but its sleeps also pause the UI.
        ObservateurFichierTRSMac.SynchronizingObject = Me
        ' Raising is enabled last, after the path, filter and notify settings are all in place.
        ObservateurFichierTRSMac.EnableRaisingEvents = True                        ' démarrage de la routine d'observation d'événement
        '-------------------------------- Fin de la commande -------------------------------------------------------------------------
        Exit Sub
GestionErreurPg:
        Dim VepErr As ErrObject = Err
        Dim VMetErr As System.Reflection.MethodBase = System.Reflection.MethodInfo.GetCurrentMethod()
        PubComMessErrStandard24(VMetErr.ReflectedType.Name & "." & VMetErr.Name, VepErr, True)
    End Sub

    ''' <summary>
    ''' Latched after the first tick on which PubVAppRet is non-empty, so the version message is
    ''' built only once.
    ''' </summary>
    Private VDejaJouerUneFois As Boolean
    Private Sub MinuterieFormTRSMac_Tick(sender As Object, e As EventArgs) Handles MinuterieFormTRSMac.Tick
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        Dim VMessageChangementVersion As String = ""
        ' The page refresh sits before the latch check and therefore runs on every tick.
        PageWebRappelOF.Refresh()
        If VDejaJouerUneFois = True Then Exit Sub
        ' An empty PubVAppRet means no answer yet; the tick simply retries at the next interval.
        If String.IsNullOrEmpty(PubVAppRet) Then Exit Sub
        ' "VersionAbsente" leaves the label untouched but still sets the latch.
        If PubVAppRet <> "VersionAbsente" Then
            VMessageChangementVersion = "Votre version : " & PubParamApp.VersionAppMenu
            ' Any text difference, not only a newer version, produces the update message; for
            ' example "24.1" against "25.0" adds the two extra lines.
            If PubParamApp.VersionAppMenu <> PubVAppRet Then
                VMessageChangementVersion &= vbCrLf & "Version actuelle : " & PubVAppRet
                VMessageChangementVersion &= vbCrLf & "Vous pouvez télécharger la mise à jour sur le site logiciel-suivi.example"
            Else
                VMessageChangementVersion &= vbCrLf & "Vous avez la dernière version"
            End If
            LabelVersionApplication.Text = VMessageChangementVersion
        End If
        VDejaJouerUneFois = True
        Exit Sub
GestionErreurPg:
        Dim VepErr As ErrObject = Err
        Dim VMetErr As System.Reflection.MethodBase = System.Reflection.MethodInfo.GetCurrentMethod()
        PubComMessErrStandard24(VMetErr.ReflectedType.Name & "." & VMetErr.Name, VepErr, True)
    End Sub

    Private Sub ObservateurFichierTRSMac_Changed(sender As Object, FichierDetecte As IO.FileSystemEventArgs) Handles ObservateurFichierTRSMac.Changed
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        Dim VContenuDuFichier As String, VLigneDuFichier As String
        Dim VDecoupageChaine() As String
        Dim VAdIp As String = ""
        Dim Port As Integer = 0
        Dim VChaineMESTrame As String = ""
        Dim CptMac As Integer = 0
        Dim VLectureFichier As System.IO.StreamReader = Nothing
        Threading.Thread.Sleep(99)
        '------------------------------------------------------------------------Parie Nouveauté Version 25 -------------------------------------------------------
        Select Case Microsoft.VisualBasic.Left(FichierDetecte.Name, 3)
            Case "CT_"
                '------------------- Suivi Code TRS Routine ------- 
                VContenuDuFichier = ""
                ' A Changed event can arrive for a file that has already been removed, so the
                ' handler leaves quietly.
                If Not IO.File.Exists(FichierDetecte.FullPath) Then Exit Sub
                VLectureFichier = New System.IO.StreamReader(FichierDetecte.FullPath)
                ' Reading continues until ReadLine returns Nothing, and blank lines are skipped.
                ' Each line is split at "=", so "CodeMachine=M12" yields "M12", and the last
                ' matching line wins.
                Do
                    VLigneDuFichier = VLectureFichier.ReadLine
                    If Not String.IsNullOrEmpty(VLigneDuFichier) Then
                        VDecoupageChaine = Split(VLigneDuFichier, "=")
                        Select Case VDecoupageChaine(0)
                            Case "CodeMachine"
                                VContenuDuFichier = VDecoupageChaine(1)
                        End Select
                    End If
                Loop Until VLigneDuFichier Is Nothing
                ' The reader is closed before the pause and the delete so the file handle is
                ' released first.
                VLectureFichier.Close()
                Threading.Thread.Sleep(249)
                My.Computer.FileSystem.DeleteFile(FichierDetecte.FullPath)
                ' If there is no CodeMachine value, or it is empty, the file is still deleted but
                ' no chooser opens.
                If String.IsNullOrEmpty(VContenuDuFichier) Then Exit Sub
                Form_SuiviTRSChoixCodeTRS.Show()
            Case "UD_"
                'APPEL EN PG UDP par le suivi ec
                'Le suivi EC envoi un message en UDP ce qui appele la routine Observateurfichiertrsudp
                'La routine vérifier si c'est un chgt de code TRS ou un controle validation Flash
                'Trame type : IpServeur;PortEnvoi;Trame de message
                If Not IO.File.Exists(FichierDetecte.FullPath) Then Exit Sub
                ' Unlike the CT_ branch, this file is left in place after it is read.
                VLectureFichier = New System.IO.StreamReader(FichierDetecte.FullPath)
                Do
                    VLigneDuFichier = VLectureFichier.ReadLine
                    If Not String.IsNullOrEmpty(VLigneDuFichier) Then
                        VDecoupageChaine = Split(VLigneDuFichier, "=")
                        Select Case VDecoupageChaine(0)
                            Case "AdIPServ"
                                VAdIp = VDecoupageChaine(1)
                            Case "PortEnvoi"
                                ' A non-numeric value makes CInt raise an error, which goes to the
                                ' error label and closes the reader there.
                                Port = CInt(VDecoupageChaine(1))
                            Case "MessageBase"
                                VChaineMESTrame = VDecoupageChaine(1)
                            Case "ComptMac"
                                CptMac = CInt(VDecoupageChaine(1))
                        End Select
                    End If
                Loop Until VLigneDuFichier Is Nothing
                VLectureFichier.Close()
                ' With MessageBase "ABC" and ComptMac 3, the frame sent is "ABC|3|8801|0|".
                ' Missing keys leave an empty address and a port and counter of 0.
                EnvoiMessageUDP(VAdIp, Port, VChaineMESTrame & "|" & Format(CptMac, "0") & "|8801|0|")
                'L'envoi d'un message ENTER MDI vers le logiciel
            Case Else
                ' Any other name is handled by ObservateurFichierSuiviTRSChangementRoutine; a
                ' False result stops before the chooser is shown.
                If Not ObservateurFichierSuiviTRSChangementRoutine(FichierDetecte.FullPath) Then Exit Sub
                Form_SuiviTRSChoixCodeTRS.Show()
        End Select
        Exit Sub

GestionErreurPg:
        ' The reader may have been opened by either branch, so it is closed before the error is
        ' reported.
        If VLectureFichier IsNot Nothing Then VLectureFichier.Close()
        Dim VepErr As ErrObject = Err
        Dim VMetErr As System.Reflection.MethodBase = System.Reflection.MethodInfo.GetCurrentMethod()
        PubComMessErrStandard24(VMetErr.ReflectedType.Name & "." & VMetErr.Name, VepErr, True)
    End Sub

    Private Sub Form_SuiviTRSMac_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        'L'appli s'ouvre en masque normalement
        If PubParamApp.MasquerMenuON = True Then
            Me.WindowState = FormWindowState.Minimized
            Me.Hide()
            IconeNotification.Visible = True
        End If
        Exit Sub
GestionErreurPg:
        Dim VepErr As ErrObject = Err
        Dim VMetErr As System.Reflection.MethodBase = System.Reflection.MethodInfo.GetCurrentMethod()
        PubComMessErrStandard24(VMetErr.ReflectedType.Name & "." & VMetErr.Name, VepErr, True)
    End Sub

    Private Sub Form_SuiviTRSMac_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        'L'application se minimise en mode masqué
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()
            IconeNotification.Visible = True
        End If
        Exit Sub
GestionErreurPg:
        Dim VepErr As ErrObject = Err
        Dim VMetErr As System.Reflection.MethodBase = System.Reflection.MethodInfo.GetCurrentMethod()
        PubComMessErrStandard24(VMetErr.ReflectedType.Name & "." & VMetErr.Name, VepErr, True)
    End Sub
End Class
