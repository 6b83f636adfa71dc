<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Param
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Param))
        Me.BoiteOnglet = New System.Windows.Forms.TabControl()
        Me.PageParamObl = New System.Windows.Forms.TabPage()
        Me.PageParamOpt01 = New System.Windows.Forms.TabPage()
        Me.EnregistrerLesParametre = New System.Windows.Forms.Button()
        Me.BoutonFermerFormulaire = New System.Windows.Forms.Button()
        Me.BtnDefChemEnNomFicParAppli = New System.Windows.Forms.Button()
        Me.ChemEnNomFicParAppliLab = New System.Windows.Forms.Label()
        Me.ChemEnNomFicParAppli = New System.Windows.Forms.TextBox()
        Me.BtnDefChemEnNomFicLsCodeTRS = New System.Windows.Forms.Button()
        Me.ChemEnNomFicLsCodeTRSLab = New System.Windows.Forms.Label()
        Me.ChemEnNomFicLsCodeTRS = New System.Windows.Forms.TextBox()
        Me.BtnDefFicCodeMacSuivi = New System.Windows.Forms.Button()
        Me.FicCodeMacSuiviLab = New System.Windows.Forms.Label()
        Me.FicCodeMacSuivi = New System.Windows.Forms.TextBox()
        Me.BtnDefDosEchgeGPSuiviTRS = New System.Windows.Forms.Button()
        Me.DosEchgeGPSuiviTRSLab = New System.Windows.Forms.Label()
        Me.DosEchgeGPSuiviTRS = New System.Windows.Forms.TextBox()
        Me.BtnDefChemEtNomTabTRS = New System.Windows.Forms.Button()
        Me.ChemEtNomTabTRSLab = New System.Windows.Forms.Label()
        Me.ChemEtNomTabTRS = New System.Windows.Forms.TextBox()
        Me.BtnDefDossArcLog = New System.Windows.Forms.Button()
        Me.DossArcLogLab = New System.Windows.Forms.Label()
        Me.DossArcLog = New System.Windows.Forms.TextBox()
        Me.BoiteOnglet.SuspendLayout()
        Me.PageParamObl.SuspendLayout()
        Me.PageParamOpt01.SuspendLayout()
        Me.SuspendLayout()
        '
        'BoiteOnglet
        '
        Me.BoiteOnglet.Controls.Add(Me.PageParamObl)
        Me.BoiteOnglet.Controls.Add(Me.PageParamOpt01)
        Me.BoiteOnglet.Location = New System.Drawing.Point(17, 11)
        Me.BoiteOnglet.Name = "BoiteOnglet"
        Me.BoiteOnglet.SelectedIndex = 0
        Me.BoiteOnglet.Size = New System.Drawing.Size(803, 317)
        Me.BoiteOnglet.TabIndex = 0
        '
        'PageParamObl
        '
        Me.PageParamObl.Controls.Add(Me.BtnDefChemEnNomFicParAppli)
        Me.PageParamObl.Controls.Add(Me.ChemEnNomFicParAppliLab)
        Me.PageParamObl.Controls.Add(Me.ChemEnNomFicParAppli)
        Me.PageParamObl.Controls.Add(Me.BtnDefChemEnNomFicLsCodeTRS)
        Me.PageParamObl.Controls.Add(Me.ChemEnNomFicLsCodeTRSLab)
        Me.PageParamObl.Controls.Add(Me.ChemEnNomFicLsCodeTRS)
        Me.PageParamObl.Controls.Add(Me.BtnDefFicCodeMacSuivi)
        Me.PageParamObl.Controls.Add(Me.FicCodeMacSuiviLab)
        Me.PageParamObl.Controls.Add(Me.FicCodeMacSuivi)
        Me.PageParamObl.Controls.Add(Me.BtnDefDosEchgeGPSuiviTRS)
        Me.PageParamObl.Controls.Add(Me.DosEchgeGPSuiviTRSLab)
        Me.PageParamObl.Controls.Add(Me.DosEchgeGPSuiviTRS)
        Me.PageParamObl.Controls.Add(Me.BtnDefChemEtNomTabTRS)
        Me.PageParamObl.Controls.Add(Me.ChemEtNomTabTRSLab)
        Me.PageParamObl.Controls.Add(Me.ChemEtNomTabTRS)
        Me.PageParamObl.Location = New System.Drawing.Point(4, 22)
        Me.PageParamObl.Name = "PageParamObl"
        Me.PageParamObl.Padding = New System.Windows.Forms.Padding(3)
        Me.PageParamObl.Size = New System.Drawing.Size(795, 291)
        Me.PageParamObl.TabIndex = 0
        Me.PageParamObl.Text = "Paramètres obligatoires"
        Me.PageParamObl.UseVisualStyleBackColor = True
        '
        'PageParamOpt01
        '
        Me.PageParamOpt01.Controls.Add(Me.BtnDefDossArcLog)
        Me.PageParamOpt01.Controls.Add(Me.DossArcLogLab)
        Me.PageParamOpt01.Controls.Add(Me.DossArcLog)
        Me.PageParamOpt01.Location = New System.Drawing.Point(4, 22)
        Me.PageParamOpt01.Name = "PageParamOpt01"
        Me.PageParamOpt01.Padding = New System.Windows.Forms.Padding(3)
        Me.PageParamOpt01.Size = New System.Drawing.Size(795, 291)
        Me.PageParamOpt01.TabIndex = 1
        Me.PageParamOpt01.Text = "Paramètres optionnels"
        Me.PageParamOpt01.UseVisualStyleBackColor = True
        '
        'EnregistrerLesParametre
        '
        Me.EnregistrerLesParametre.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EnregistrerLesParametre.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnregistrerLesParametre.Image = CType(resources.GetObject("EnregistrerLesParametre.Image"), System.Drawing.Image)
        Me.EnregistrerLesParametre.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EnregistrerLesParametre.Location = New System.Drawing.Point(613, 330)
        Me.EnregistrerLesParametre.Name = "EnregistrerLesParametre"
        Me.EnregistrerLesParametre.Size = New System.Drawing.Size(203, 74)
        Me.EnregistrerLesParametre.TabIndex = 11110
        Me.EnregistrerLesParametre.Text = "Enregistrer les paramètres"
        Me.EnregistrerLesParametre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.EnregistrerLesParametre.UseVisualStyleBackColor = True
        '
        'BoutonFermerFormulaire
        '
        Me.BoutonFermerFormulaire.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BoutonFermerFormulaire.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoutonFermerFormulaire.Image = CType(resources.GetObject("BoutonFermerFormulaire.Image"), System.Drawing.Image)
        Me.BoutonFermerFormulaire.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BoutonFermerFormulaire.Location = New System.Drawing.Point(21, 330)
        Me.BoutonFermerFormulaire.Name = "BoutonFermerFormulaire"
        Me.BoutonFermerFormulaire.Size = New System.Drawing.Size(189, 74)
        Me.BoutonFermerFormulaire.TabIndex = 10010
        Me.BoutonFermerFormulaire.Text = "Fermer le formulaire"
        Me.BoutonFermerFormulaire.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BoutonFermerFormulaire.UseVisualStyleBackColor = True
        '
        'BtnDefChemEnNomFicParAppli
        '
        Me.BtnDefChemEnNomFicParAppli.Image = CType(resources.GetObject("BtnDefChemEnNomFicParAppli.Image"), System.Drawing.Image)
        Me.BtnDefChemEnNomFicParAppli.Location = New System.Drawing.Point(746, 152)
        Me.BtnDefChemEnNomFicParAppli.Name = "BtnDefChemEnNomFicParAppli"
        Me.BtnDefChemEnNomFicParAppli.Size = New System.Drawing.Size(36, 29)
        Me.BtnDefChemEnNomFicParAppli.TabIndex = 530
        Me.BtnDefChemEnNomFicParAppli.TabStop = False
        Me.BtnDefChemEnNomFicParAppli.UseVisualStyleBackColor = False
        '
        'ChemEnNomFicParAppliLab
        '
        Me.ChemEnNomFicParAppliLab.Location = New System.Drawing.Point(10, 152)
        Me.ChemEnNomFicParAppliLab.Name = "ChemEnNomFicParAppliLab"
        Me.ChemEnNomFicParAppliLab.Size = New System.Drawing.Size(212, 20)
        Me.ChemEnNomFicParAppliLab.TabIndex = 510
        Me.ChemEnNomFicParAppliLab.Text = "Fichier de paramétrage appli (ParAppli.Ini):"
        Me.ChemEnNomFicParAppliLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChemEnNomFicParAppli
        '
        Me.ChemEnNomFicParAppli.Location = New System.Drawing.Point(228, 152)
        Me.ChemEnNomFicParAppli.Name = "ChemEnNomFicParAppli"
        Me.ChemEnNomFicParAppli.Size = New System.Drawing.Size(512, 20)
        Me.ChemEnNomFicParAppli.TabIndex = 520
        '
        'BtnDefChemEnNomFicLsCodeTRS
        '
        Me.BtnDefChemEnNomFicLsCodeTRS.Image = CType(resources.GetObject("BtnDefChemEnNomFicLsCodeTRS.Image"), System.Drawing.Image)
        Me.BtnDefChemEnNomFicLsCodeTRS.Location = New System.Drawing.Point(746, 116)
        Me.BtnDefChemEnNomFicLsCodeTRS.Name = "BtnDefChemEnNomFicLsCodeTRS"
        Me.BtnDefChemEnNomFicLsCodeTRS.Size = New System.Drawing.Size(36, 29)
        Me.BtnDefChemEnNomFicLsCodeTRS.TabIndex = 430
        Me.BtnDefChemEnNomFicLsCodeTRS.TabStop = False
        Me.BtnDefChemEnNomFicLsCodeTRS.UseVisualStyleBackColor = False
        '
        'ChemEnNomFicLsCodeTRSLab
        '
        Me.ChemEnNomFicLsCodeTRSLab.Location = New System.Drawing.Point(10, 116)
        Me.ChemEnNomFicLsCodeTRSLab.Name = "ChemEnNomFicLsCodeTRSLab"
        Me.ChemEnNomFicLsCodeTRSLab.Size = New System.Drawing.Size(212, 20)
        Me.ChemEnNomFicLsCodeTRSLab.TabIndex = 410
        Me.ChemEnNomFicLsCodeTRSLab.Text = "Fichier avec la liste des codes TRS:"
        Me.ChemEnNomFicLsCodeTRSLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChemEnNomFicLsCodeTRS
        '
        Me.ChemEnNomFicLsCodeTRS.Location = New System.Drawing.Point(228, 116)
        Me.ChemEnNomFicLsCodeTRS.Name = "ChemEnNomFicLsCodeTRS"
        Me.ChemEnNomFicLsCodeTRS.Size = New System.Drawing.Size(512, 20)
        Me.ChemEnNomFicLsCodeTRS.TabIndex = 420
        '
        'BtnDefFicCodeMacSuivi
        '
        Me.BtnDefFicCodeMacSuivi.Image = CType(resources.GetObject("BtnDefFicCodeMacSuivi.Image"), System.Drawing.Image)
        Me.BtnDefFicCodeMacSuivi.Location = New System.Drawing.Point(746, 77)
        Me.BtnDefFicCodeMacSuivi.Name = "BtnDefFicCodeMacSuivi"
        Me.BtnDefFicCodeMacSuivi.Size = New System.Drawing.Size(36, 29)
        Me.BtnDefFicCodeMacSuivi.TabIndex = 330
        Me.BtnDefFicCodeMacSuivi.TabStop = False
        Me.BtnDefFicCodeMacSuivi.UseVisualStyleBackColor = False
        '
        'FicCodeMacSuiviLab
        '
        Me.FicCodeMacSuiviLab.Location = New System.Drawing.Point(10, 77)
        Me.FicCodeMacSuiviLab.Name = "FicCodeMacSuiviLab"
        Me.FicCodeMacSuiviLab.Size = New System.Drawing.Size(212, 20)
        Me.FicCodeMacSuiviLab.TabIndex = 310
        Me.FicCodeMacSuiviLab.Text = "Fichier de la machine suivie:"
        Me.FicCodeMacSuiviLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FicCodeMacSuivi
        '
        Me.FicCodeMacSuivi.Location = New System.Drawing.Point(228, 77)
        Me.FicCodeMacSuivi.Name = "FicCodeMacSuivi"
        Me.FicCodeMacSuivi.Size = New System.Drawing.Size(512, 20)
        Me.FicCodeMacSuivi.TabIndex = 320
        '
        'BtnDefDosEchgeGPSuiviTRS
        '
        Me.BtnDefDosEchgeGPSuiviTRS.Image = CType(resources.GetObject("BtnDefDosEchgeGPSuiviTRS.Image"), System.Drawing.Image)
        Me.BtnDefDosEchgeGPSuiviTRS.Location = New System.Drawing.Point(746, 41)
        Me.BtnDefDosEchgeGPSuiviTRS.Name = "BtnDefDosEchgeGPSuiviTRS"
        Me.BtnDefDosEchgeGPSuiviTRS.Size = New System.Drawing.Size(36, 29)
        Me.BtnDefDosEchgeGPSuiviTRS.TabIndex = 230
        Me.BtnDefDosEchgeGPSuiviTRS.TabStop = False
        Me.BtnDefDosEchgeGPSuiviTRS.UseVisualStyleBackColor = False
        '
        'DosEchgeGPSuiviTRSLab
        '
        Me.DosEchgeGPSuiviTRSLab.Location = New System.Drawing.Point(10, 41)
        Me.DosEchgeGPSuiviTRSLab.Name = "DosEchgeGPSuiviTRSLab"
        Me.DosEchgeGPSuiviTRSLab.Size = New System.Drawing.Size(212, 20)
        Me.DosEchgeGPSuiviTRSLab.TabIndex = 210
        Me.DosEchgeGPSuiviTRSLab.Text = "Dossier Echange GP (EchGP):"
        Me.DosEchgeGPSuiviTRSLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DosEchgeGPSuiviTRS
        '
        Me.DosEchgeGPSuiviTRS.Location = New System.Drawing.Point(228, 41)
        Me.DosEchgeGPSuiviTRS.Name = "DosEchgeGPSuiviTRS"
        Me.DosEchgeGPSuiviTRS.Size = New System.Drawing.Size(512, 20)
        Me.DosEchgeGPSuiviTRS.TabIndex = 220
        '
        'BtnDefChemEtNomTabTRS
        '
        Me.BtnDefChemEtNomTabTRS.Image = CType(resources.GetObject("BtnDefChemEtNomTabTRS.Image"), System.Drawing.Image)
        Me.BtnDefChemEtNomTabTRS.Location = New System.Drawing.Point(746, 6)
        Me.BtnDefChemEtNomTabTRS.Name = "BtnDefChemEtNomTabTRS"
        Me.BtnDefChemEtNomTabTRS.Size = New System.Drawing.Size(36, 29)
        Me.BtnDefChemEtNomTabTRS.TabIndex = 130
        Me.BtnDefChemEtNomTabTRS.TabStop = False
        Me.BtnDefChemEtNomTabTRS.UseVisualStyleBackColor = False
        '
        'ChemEtNomTabTRSLab
        '
        Me.ChemEtNomTabTRSLab.Location = New System.Drawing.Point(10, 6)
        Me.ChemEtNomTabTRSLab.Name = "ChemEtNomTabTRSLab"
        Me.ChemEtNomTabTRSLab.Size = New System.Drawing.Size(212, 20)
        Me.ChemEtNomTabTRSLab.TabIndex = 110
        Me.ChemEtNomTabTRSLab.Text = "Dossier Echange tablettes (EchTab):"
        Me.ChemEtNomTabTRSLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChemEtNomTabTRS
        '
        Me.ChemEtNomTabTRS.Location = New System.Drawing.Point(228, 6)
        Me.ChemEtNomTabTRS.Name = "ChemEtNomTabTRS"
        Me.ChemEtNomTabTRS.Size = New System.Drawing.Size(512, 20)
        Me.ChemEtNomTabTRS.TabIndex = 120
        '
        'BtnDefDossArcLog
        '
        Me.BtnDefDossArcLog.Image = CType(resources.GetObject("BtnDefDossArcLog.Image"), System.Drawing.Image)
        Me.BtnDefDossArcLog.Location = New System.Drawing.Point(749, 6)
        Me.BtnDefDossArcLog.Name = "BtnDefDossArcLog"
        Me.BtnDefDossArcLog.Size = New System.Drawing.Size(36, 29)
        Me.BtnDefDossArcLog.TabIndex = 1030
        Me.BtnDefDossArcLog.TabStop = False
        Me.BtnDefDossArcLog.UseVisualStyleBackColor = False
        '
        'DossArcLogLab
        '
        Me.DossArcLogLab.Location = New System.Drawing.Point(13, 6)
        Me.DossArcLogLab.Name = "DossArcLogLab"
        Me.DossArcLogLab.Size = New System.Drawing.Size(212, 20)
        Me.DossArcLogLab.TabIndex = 1010
        Me.DossArcLogLab.Text = "Dossier d'enregistrement des LOGS:"
        Me.DossArcLogLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DossArcLog
        '
        Me.DossArcLog.Location = New System.Drawing.Point(231, 6)
        Me.DossArcLog.Name = "DossArcLog"
        Me.DossArcLog.Size = New System.Drawing.Size(512, 20)
        Me.DossArcLog.TabIndex = 1020
        '
        'Form_Param
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(834, 411)
        Me.Controls.Add(Me.EnregistrerLesParametre)
        Me.Controls.Add(Me.BoutonFermerFormulaire)
        Me.Controls.Add(Me.BoiteOnglet)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_Param"
        Me.Text = "Paramétrage application"
        Me.BoiteOnglet.ResumeLayout(False)
        Me.PageParamObl.ResumeLayout(False)
        Me.PageParamObl.PerformLayout()
        Me.PageParamOpt01.ResumeLayout(False)
        Me.PageParamOpt01.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BoiteOnglet As TabControl
    Friend WithEvents PageParamObl As TabPage
    Friend WithEvents PageParamOpt01 As TabPage
    Friend WithEvents EnregistrerLesParametre As Button
    Friend WithEvents BoutonFermerFormulaire As Button
    Friend WithEvents BtnDefChemEnNomFicParAppli As Button
    Friend WithEvents ChemEnNomFicParAppliLab As Label
    Friend WithEvents ChemEnNomFicParAppli As TextBox
    Friend WithEvents BtnDefChemEnNomFicLsCodeTRS As Button
    Friend WithEvents ChemEnNomFicLsCodeTRSLab As Label
    Friend WithEvents ChemEnNomFicLsCodeTRS As TextBox
    Friend WithEvents BtnDefFicCodeMacSuivi As Button
    Friend WithEvents FicCodeMacSuiviLab As Label
    Friend WithEvents FicCodeMacSuivi As TextBox
    Friend WithEvents BtnDefDosEchgeGPSuiviTRS As Button
    Friend WithEvents DosEchgeGPSuiviTRSLab As Label
    Friend WithEvents DosEchgeGPSuiviTRS As TextBox
    Friend WithEvents BtnDefChemEtNomTabTRS As Button
    Friend WithEvents ChemEtNomTabTRSLab As Label
    Friend WithEvents ChemEtNomTabTRS As TextBox
    Friend WithEvents BtnDefDossArcLog As Button
    Friend WithEvents DossArcLogLab As Label
    Friend WithEvents DossArcLog As TextBox
End Class
