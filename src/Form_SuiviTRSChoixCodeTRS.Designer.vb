<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_SuiviTRSChoixCodeTRS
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_SuiviTRSChoixCodeTRS))
        Me.BoutonFermer = New System.Windows.Forms.Button()
        Me.TextBoxCodeMachineArretNR = New System.Windows.Forms.TextBox()
        Me.BoutonAnnulerSaisie = New System.Windows.Forms.Button()
        Me.LabelTitreCodeMachine = New System.Windows.Forms.Label()
        Me.LabelDebutZoneBouton = New System.Windows.Forms.Label()
        Me.LabelCodeMachine = New System.Windows.Forms.Label()
        Me.MinuterieAff = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'BoutonFermer
        '
        Me.BoutonFermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BoutonFermer.Location = New System.Drawing.Point(3, 266)
        Me.BoutonFermer.Name = "BoutonFermer"
        Me.BoutonFermer.Size = New System.Drawing.Size(87, 90)
        Me.BoutonFermer.TabIndex = 48
        Me.BoutonFermer.UseVisualStyleBackColor = True
        '
        'TextBoxCodeMachineArretNR
        '
        Me.TextBoxCodeMachineArretNR.Location = New System.Drawing.Point(4, 4)
        Me.TextBoxCodeMachineArretNR.Name = "TextBoxCodeMachineArretNR"
        Me.TextBoxCodeMachineArretNR.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxCodeMachineArretNR.TabIndex = 47
        Me.TextBoxCodeMachineArretNR.Visible = False
        '
        'BoutonAnnulerSaisie
        '
        Me.BoutonAnnulerSaisie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoutonAnnulerSaisie.Font = New System.Drawing.Font("Calibri", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoutonAnnulerSaisie.Location = New System.Drawing.Point(96, 266)
        Me.BoutonAnnulerSaisie.Name = "BoutonAnnulerSaisie"
        Me.BoutonAnnulerSaisie.Size = New System.Drawing.Size(185, 90)
        Me.BoutonAnnulerSaisie.TabIndex = 46
        Me.BoutonAnnulerSaisie.Text = "ANNULER"
        Me.BoutonAnnulerSaisie.UseVisualStyleBackColor = True
        '
        'LabelTitreCodeMachine
        '
        Me.LabelTitreCodeMachine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTitreCodeMachine.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitreCodeMachine.Location = New System.Drawing.Point(4, 4)
        Me.LabelTitreCodeMachine.Name = "LabelTitreCodeMachine"
        Me.LabelTitreCodeMachine.Size = New System.Drawing.Size(277, 25)
        Me.LabelTitreCodeMachine.TabIndex = 45
        Me.LabelTitreCodeMachine.Text = "Code machine"
        Me.LabelTitreCodeMachine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelDebutZoneBouton
        '
        Me.LabelDebutZoneBouton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelDebutZoneBouton.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelDebutZoneBouton.Location = New System.Drawing.Point(4, 84)
        Me.LabelDebutZoneBouton.Name = "LabelDebutZoneBouton"
        Me.LabelDebutZoneBouton.Size = New System.Drawing.Size(277, 17)
        Me.LabelDebutZoneBouton.TabIndex = 44
        Me.LabelDebutZoneBouton.Text = "LabelZoneDebutBouton"
        Me.LabelDebutZoneBouton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelDebutZoneBouton.Visible = False
        '
        'LabelCodeMachine
        '
        Me.LabelCodeMachine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCodeMachine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelCodeMachine.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCodeMachine.Location = New System.Drawing.Point(4, 31)
        Me.LabelCodeMachine.Name = "LabelCodeMachine"
        Me.LabelCodeMachine.Size = New System.Drawing.Size(277, 50)
        Me.LabelCodeMachine.TabIndex = 43
        Me.LabelCodeMachine.Text = "CodeMachine"
        Me.LabelCodeMachine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MinuterieAff
        '
        '
        'Form_SuiviTRSChoixCodeTRS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 361)
        Me.Controls.Add(Me.BoutonFermer)
        Me.Controls.Add(Me.TextBoxCodeMachineArretNR)
        Me.Controls.Add(Me.BoutonAnnulerSaisie)
        Me.Controls.Add(Me.LabelTitreCodeMachine)
        Me.Controls.Add(Me.LabelDebutZoneBouton)
        Me.Controls.Add(Me.LabelCodeMachine)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_SuiviTRSChoixCodeTRS"
        Me.Text = "Merci de définir le code TRS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BoutonFermer As Button
    Friend WithEvents TextBoxCodeMachineArretNR As TextBox
    Friend WithEvents BoutonAnnulerSaisie As Button
    Friend WithEvents LabelTitreCodeMachine As Label
    Friend WithEvents LabelDebutZoneBouton As Label
    Friend WithEvents LabelCodeMachine As Label
    Friend WithEvents MinuterieAff As Timer
End Class
