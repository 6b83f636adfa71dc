' Lets the user view and edit six path settings kept in PubParamApp: three folders and three
' files. On load, each text box is filled from its PubParamApp value. The user can type a path or
' pick one through a dialog, opened either by the box's button or by double-clicking the box. On
' save, each box is compared with its stored value, changed values are copied back and counted,
' SauvegarderParametres is called, the count is reported, and the form closes. Every handler
' installs the same error handler only when PubComInterceptionErrON is set.
Option Explicit On

Public Class Form_Param
#Region "Constantes"
#End Region

#Region "Propriétés"
#End Region

#Region "Variables"
#End Region

#Region "Evènements standards du formulaire"
    '----------------------------------------------------------------
    Private Sub BoutonFermerFormulaire_Click(sender As Object, e As EventArgs) Handles BoutonFermerFormulaire.Click
        ' When PubComInterceptionErrON is False, no handler is installed, so an error goes up to
        ' whatever raised the event instead of to TraitErr.
        If PubComInterceptionErrON Then On Error GoTo TraitErr
        Me.Close()
        Exit Sub
TraitErr:
        ' Err is captured first so that the reflection calls below cannot reset it before it is
        ' reported.
        Dim ErrCourante As ErrObject = Err()
        ' ReflectedType.Name is the class name, so the label passed on reads like
        ' "Form_Param.BoutonFermerFormulaire_Click".
        Dim Methode As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        PubComMessErrStandard24(Methode.ReflectedType.Name & "." & Methode.Name, ErrCourante, True)
    End Sub
    '----------------------------------------------------------------
    Private Sub EnregistrerLesParametre_Click(sender As Object, e As EventArgs) Handles EnregistrerLesParametre.Click
        If PubComInterceptionErrON Then On Error GoTo TraitErr
        ' Counts how many of the six settings differ from their boxes, so it ranges from 0 to 6
        ' and fits in a Byte.
        Dim NbParamModif As Byte = 0
        ' A value is written and counted only when its box text differs from the stored value, so
        ' retyping the same path counts as no change.
        If PubParamApp.ChemEtNomTabTRS <> ChemEtNomTabTRS.Text Then
            PubParamApp.ChemEtNomTabTRS = ChemEtNomTabTRS.Text
            NbParamModif += 1
        End If
        If PubParamApp.DosEchgeGPSuiviTRS <> DosEchgeGPSuiviTRS.Text Then
            PubParamApp.DosEchgeGPSuiviTRS = DosEchgeGPSuiviTRS.Text
            NbParamModif += 1
        End If
        If PubParamApp.FicCodeMacSuivi <> FicCodeMacSuivi.Text Then
            PubParamApp.FicCodeMacSuivi = FicCodeMacSuivi.Text
            NbParamModif += 1
        End If
        If PubParamApp.ChemEnNomFicLsCodeTRS <> ChemEnNomFicLsCodeTRS.Text Then
            PubParamApp.ChemEnNomFicLsCodeTRS = ChemEnNomFicLsCodeTRS.Text
            NbParamModif += 1
        End If
        If PubParamApp.ChemEnNomFicParAppli <> ChemEnNomFicParAppli.Text Then
            PubParamApp.ChemEnNomFicParAppli = ChemEnNomFicParAppli.Text
            NbParamModif += 1
        End If
        If PubParamApp.DossArcLog <> DossArcLog.Text Then
            PubParamApp.DossArcLog = DossArcLog.Text
            NbParamModif += 1
        End If
        ' With nothing changed, the user gets a warning and the form stays open, and
        ' SauvegarderParametres is not called.
        If NbParamModif = 0 Then
            MessageBox.Show(Form.ActiveForm, "Aucune modification de paramètres", "POUR INFO", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim MessNbParamModif As String
        If NbParamModif = 1 Then
            MessNbParamModif = "1 paramètre a été modifié!"
        Else
            ' For example, NbParamModif = 3 gives "3 paramètres ont été modifiés!".
            MessNbParamModif = Format(NbParamModif, "0") & " paramètres ont été modifiés!"
        End If
        ' PubParamApp already holds the new values at this point. If saving fails, control jumps
        ' to TraitErr, skipping the message and Me.Close, so the form stays open while the values
        ' remain changed in memory.
        SauvegarderParametres()
        MessageBox.Show(Form.ActiveForm, "Paramètres enregistrés!" & vbCrLf & MessNbParamModif, "POUR INFO", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' The form closes only after a successful save and confirmation.
        Me.Close()
        Exit Sub
TraitErr:
        Dim ErrCourante As ErrObject = Err()
        Dim Methode As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        PubComMessErrStandard24(Methode.ReflectedType.Name & "." & Methode.Name, ErrCourante, True)
    End Sub
#End Region

#Region "Evènements personnalisés du formulaire"
    ''' <summary>
    ''' Shared by the button and by a double-click on the box. The dialog opens at the box's current
    ''' path.
    ''' </summary>
    Private Sub DefChemEtNomTabTRS()
        If PubComInterceptionErrON Then On Error GoTo TraitErr
        Dim FolderBrowserDialog As FolderBrowserDialog = New FolderBrowserDialog
        FolderBrowserDialog.SelectedPath = ChemEtNomTabTRS.Text
        ' The dialog result is not checked. On Cancel, SelectedPath keeps the preset value, so the
        ' box gets its own text back.
        FolderBrowserDialog.ShowDialog()
        Dim Resultat As String = FolderBrowserDialog.SelectedPath
        ' SelectedPath is empty only when the box was empty and no folder was chosen, so the box
        ' is left untouched.
        If String.IsNullOrEmpty(Resultat) Then Exit Sub
        ChemEtNomTabTRS.Text = Resultat
        Exit Sub
TraitErr:
        Dim ErrCourante As ErrObject = Err()
        Dim Methode As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        PubComMessErrStandard24(Methode.ReflectedType.Name & "." & Methode.Name, ErrCourante, True)
    End Sub
    Private Sub BtnDefChemEtNomTabTRS_Click(sender As Object, e As EventArgs) Handles BtnDefChemEtNomTabTRS.Click
        DefChemEtNomTabTRS()
    End Sub
    Private Sub ChemEtNomTabTRS_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ChemEtNomTabTRS.MouseDoubleClick
        DefChemEtNomTabTRS()
    End Sub
    '----------------------------------------------------------------
    Private Sub DefDosEchgeGPSuiviTRS()
        ' Same folder-picking pattern for DosEchgeGPSuiviTRS. This box is wired to DoubleClick
        ' rather than MouseDoubleClick.
        If PubComInterceptionErrON Then On Error GoTo TraitErr
        Dim FolderBrowserDialog As FolderBrowserDialog = New FolderBrowserDialog
        FolderBrowserDialog.SelectedPath = DosEchgeGPSuiviTRS.Text
        FolderBrowserDialog.ShowDialog()
        Dim Resultat As String = FolderBrowserDialog.SelectedPath
        If String.IsNullOrEmpty(Resultat) Then Exit Sub
        DosEchgeGPSuiviTRS.Text = Resultat
        Exit Sub
TraitErr:
        Dim ErrCourante As ErrObject = Err()
        Dim Methode As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        PubComMessErrStandard24(Methode.ReflectedType.Name & "." & Methode.Name, ErrCourante, True)
    End Sub
    Private Sub DosEchgeGPSuiviTRS_DoubleClick(sender As Object, e As EventArgs) Handles DosEchgeGPSuiviTRS.DoubleClick
        DefDosEchgeGPSuiviTRS()
    End Sub
    Private Sub BtnDefDosEchgeGPSuiviTRS_Click(sender As Object, e As EventArgs) Handles BtnDefDosEchgeGPSuiviTRS.Click
        DefDosEchgeGPSuiviTRS()
    End Sub
    '----------------------------------------------------------------
    Private Sub DefFicCodeMacSuivi()
        ' Picks a file rather than a folder. The box receives the full path of the chosen .txt
        ' file.
        If PubComInterceptionErrON Then On Error GoTo TraitErr
        Dim FichierDlg As OpenFileDialog = New OpenFileDialog
        FichierDlg.Filter = "Fichier texte (*.txt)|*.txt"
        ' The box holds a file path, so the dialog starts in that file's folder.
        If String.IsNullOrEmpty(FicCodeMacSuivi.Text) = False Then FichierDlg.InitialDirectory = IO.Path.GetDirectoryName(FicCodeMacSuivi.Text)
        ' FileName stays empty when the dialog is cancelled, so the check below leaves the box
        ' unchanged.
        FichierDlg.ShowDialog()
        Dim Resultat As String = FichierDlg.FileName
        If String.IsNullOrEmpty(Resultat) Then Exit Sub
        FicCodeMacSuivi.Text = Resultat
        Exit Sub
TraitErr:
        Dim ErrCourante As ErrObject = Err()
        Dim Methode As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        PubComMessErrStandard24(Methode.ReflectedType.Name & "." & Methode.Name, ErrCourante, True)
    End Sub
    Private Sub FicCodeMacSuivi_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles FicCodeMacSuivi.MouseDoubleClick
        DefFicCodeMacSuivi()
    End Sub
    Private Sub BtnDefFicCodeMacSuivi_Click(sender As Object, e As EventArgs) Handles BtnDefFicCodeMacSuivi.Click
        DefFicCodeMacSuivi()
    End Sub
    '----------------------------------------------------------------
    Private Sub DefChemEnNomFicLsCodeTRS()
        ' Same file-picking pattern as DefFicCodeMacSuivi, here filling ChemEnNomFicLsCodeTRS with
        ' a .txt path.
        If PubComInterceptionErrON Then On Error GoTo TraitErr
        Dim FichierDlg As OpenFileDialog = New OpenFileDialog
        FichierDlg.Filter = "Fichier texte (*.txt)|*.txt"
        ' If the box holds a bare file name with no folder, GetDirectoryName returns an empty
        ' string and the dialog keeps its default folder.
        If String.IsNullOrEmpty(ChemEnNomFicLsCodeTRS.Text) = False Then FichierDlg.InitialDirectory = IO.Path.GetDirectoryName(ChemEnNomFicLsCodeTRS.Text)
        FichierDlg.ShowDialog()
        Dim Resultat As String = FichierDlg.FileName
        If String.IsNullOrEmpty(Resultat) Then Exit Sub
        ChemEnNomFicLsCodeTRS.Text = Resultat
        Exit Sub
TraitErr:
        Dim ErrCourante As ErrObject = Err()
        Dim Methode As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        PubComMessErrStandard24(Methode.ReflectedType.Name & "." & Methode.Name, ErrCourante, True)
    End Sub
    Private Sub ChemEnNomFicLsCodeTRS_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ChemEnNomFicLsCodeTRS.MouseDoubleClick
        DefChemEnNomFicLsCodeTRS()
    End Sub
    Private Sub BtnDefChemEnNomFicLsCodeTRS_Click(sender As Object, e As EventArgs) Handles BtnDefChemEnNomFicLsCodeTRS.Click
        DefChemEnNomFicLsCodeTRS()
    End Sub
    '----------------------------------------------------------------
    Private Sub DefChemEnNomFicParAppli()
        If PubComInterceptionErrON Then On Error GoTo TraitErr
        Dim FichierDlg As OpenFileDialog = New OpenFileDialog
        ' Only .Ini files are offered here, unlike the two .txt pickers above.
        FichierDlg.Filter = "Fichier Ini (*.Ini)|*.Ini"
        If String.IsNullOrEmpty(ChemEnNomFicParAppli.Text) = False Then FichierDlg.InitialDirectory = IO.Path.GetDirectoryName(ChemEnNomFicParAppli.Text)
        FichierDlg.ShowDialog()
        Dim Resultat As String = FichierDlg.FileName
        If String.IsNullOrEmpty(Resultat) Then Exit Sub
        ChemEnNomFicParAppli.Text = Resultat
        Exit Sub
TraitErr:
        Dim ErrCourante As ErrObject = Err()
        Dim Methode As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        PubComMessErrStandard24(Methode.ReflectedType.Name & "." & Methode.Name, ErrCourante, True)
    End Sub
    Private Sub ChemEnNomFicParAppli_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ChemEnNomFicParAppli.MouseDoubleClick
        DefChemEnNomFicParAppli()
    End Sub
    Private Sub BtnDefChemEnNomFicParAppli_Click(sender As Object, e As EventArgs) Handles BtnDefChemEnNomFicParAppli.Click
        DefChemEnNomFicParAppli()
    End Sub
    '----------------------------------------------------------------
    Private Sub DefDossArcLog()
        ' Same folder-picking pattern as DefChemEtNomTabTRS, applied to DossArcLog.
        If PubComInterceptionErrON Then On Error GoTo TraitErr
        Dim FolderBrowserDialog As FolderBrowserDialog = New FolderBrowserDialog
        FolderBrowserDialog.SelectedPath = DossArcLog.Text
        FolderBrowserDialog.ShowDialog()
        Dim Resultat As String = FolderBrowserDialog.SelectedPath
        If String.IsNullOrEmpty(Resultat) Then Exit Sub
        DossArcLog.Text = Resultat
        Exit Sub
TraitErr:
        Dim ErrCourante As ErrObject = Err()
        Dim Methode As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        PubComMessErrStandard24(Methode.ReflectedType.Name & "." & Methode.Name, ErrCourante, True)
    End Sub
    Private Sub DossArcLog_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DossArcLog.MouseDoubleClick
        DefDossArcLog()
    End Sub
    Private Sub BtnDefDossArcLog_Click(sender As Object, e As EventArgs) Handles BtnDefDossArcLog.Click
        DefDossArcLog()
    End Sub
#End Region

#Region "Méthodes"
    Private Sub Form_Param_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fills every box from PubParamApp. EnregistrerLesParametre_Click later compares against
        ' these same values, so a box left untouched never counts as modified.
        If PubComInterceptionErrON Then On Error GoTo TraitErr
        ChemEtNomTabTRS.Text = PubParamApp.ChemEtNomTabTRS
        DosEchgeGPSuiviTRS.Text = PubParamApp.DosEchgeGPSuiviTRS
        FicCodeMacSuivi.Text = PubParamApp.FicCodeMacSuivi
        ChemEnNomFicLsCodeTRS.Text = PubParamApp.ChemEnNomFicLsCodeTRS
        ChemEnNomFicParAppli.Text = PubParamApp.ChemEnNomFicParAppli
        DossArcLog.Text = PubParamApp.DossArcLog
        Exit Sub
TraitErr:
        Dim ErrCourante As ErrObject = Err()
        Dim Methode As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod
        PubComMessErrStandard24(Methode.ReflectedType.Name & "." & Methode.Name, ErrCourante, True)
    End Sub

#End Region

End Class
