<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_SuiviTRSMac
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_SuiviTRSMac))
        Me.TexteBoxRappelOF = New System.Windows.Forms.TextBox()
        Me.BoutonFermer = New System.Windows.Forms.Button()
        Me.BoutonChgOF = New System.Windows.Forms.Button()
        Me.BoutonChgCodeTRS = New System.Windows.Forms.Button()
        Me.LabelTitreCodeMachine = New System.Windows.Forms.Label()
        Me.LabelCodeMachine = New System.Windows.Forms.Label()
        Me.MenuContextuel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BoutonAgrandir = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separateur01 = New System.Windows.Forms.ToolStripSeparator()
        Me.BoutonParametreApplication = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnUtilitaire = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separateur02 = New System.Windows.Forms.ToolStripSeparator()
        Me.BoutonQuitter = New System.Windows.Forms.ToolStripMenuItem()
        Me.IconeNotification = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.LabelVersionApplication = New System.Windows.Forms.Label()
        Me.PageWebRappelOF = New System.Windows.Forms.WebBrowser()
        Me.MinuterieFormTRSMac = New System.Windows.Forms.Timer(Me.components)
        Me.ObservateurFichierTRSMac = New System.IO.FileSystemWatcher()
        Me.MenuContextuel.SuspendLayout()
        CType(Me.ObservateurFichierTRSMac, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TexteBoxRappelOF
        '
        Me.TexteBoxRappelOF.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TexteBoxRappelOF.Location = New System.Drawing.Point(6, 105)
        Me.TexteBoxRappelOF.Multiline = True
        Me.TexteBoxRappelOF.Name = "TexteBoxRappelOF"
        Me.TexteBoxRappelOF.Size = New System.Drawing.Size(563, 285)
        Me.TexteBoxRappelOF.TabIndex = 79
        Me.TexteBoxRappelOF.TabStop = False
        Me.TexteBoxRappelOF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TexteBoxRappelOF.Visible = False
        '
        'BoutonFermer
        '
        Me.BoutonFermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoutonFermer.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoutonFermer.Location = New System.Drawing.Point(584, 372)
        Me.BoutonFermer.Name = "BoutonFermer"
        Me.BoutonFermer.Size = New System.Drawing.Size(347, 124)
        Me.BoutonFermer.TabIndex = 78
        Me.BoutonFermer.Text = "QUITTER"
        Me.BoutonFermer.UseVisualStyleBackColor = True
        '
        'BoutonChgOF
        '
        Me.BoutonChgOF.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoutonChgOF.Location = New System.Drawing.Point(584, 102)
        Me.BoutonChgOF.Name = "BoutonChgOF"
        Me.BoutonChgOF.Size = New System.Drawing.Size(347, 122)
        Me.BoutonChgOF.TabIndex = 76
        Me.BoutonChgOF.Text = "Changement OF"
        Me.BoutonChgOF.UseVisualStyleBackColor = True
        Me.BoutonChgOF.Visible = False
        '
        'BoutonChgCodeTRS
        '
        Me.BoutonChgCodeTRS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoutonChgCodeTRS.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoutonChgCodeTRS.Location = New System.Drawing.Point(584, 230)
        Me.BoutonChgCodeTRS.Name = "BoutonChgCodeTRS"
        Me.BoutonChgCodeTRS.Size = New System.Drawing.Size(347, 122)
        Me.BoutonChgCodeTRS.TabIndex = 77
        Me.BoutonChgCodeTRS.Text = "Changement Code TRS"
        Me.BoutonChgCodeTRS.UseVisualStyleBackColor = True
        Me.BoutonChgCodeTRS.Visible = False
        '
        'LabelTitreCodeMachine
        '
        Me.LabelTitreCodeMachine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTitreCodeMachine.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitreCodeMachine.Location = New System.Drawing.Point(6, 11)
        Me.LabelTitreCodeMachine.Name = "LabelTitreCodeMachine"
        Me.LabelTitreCodeMachine.Size = New System.Drawing.Size(925, 25)
        Me.LabelTitreCodeMachine.TabIndex = 75
        Me.LabelTitreCodeMachine.Text = "Code machine"
        Me.LabelTitreCodeMachine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelCodeMachine
        '
        Me.LabelCodeMachine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCodeMachine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelCodeMachine.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCodeMachine.Location = New System.Drawing.Point(6, 38)
        Me.LabelCodeMachine.Name = "LabelCodeMachine"
        Me.LabelCodeMachine.Size = New System.Drawing.Size(925, 50)
        Me.LabelCodeMachine.TabIndex = 74
        Me.LabelCodeMachine.Text = "CodeMachine"
        Me.LabelCodeMachine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuContextuel
        '
        Me.MenuContextuel.ImageScalingSize = New System.Drawing.Size(28, 28)
        Me.MenuContextuel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BoutonAgrandir, Me.Separateur01, Me.BoutonParametreApplication, Me.BtnUtilitaire, Me.Separateur02, Me.BoutonQuitter})
        Me.MenuContextuel.Name = "MenuContextuel"
        Me.MenuContextuel.Size = New System.Drawing.Size(220, 152)
        Me.MenuContextuel.Text = "SUIVI TRS MAC"
        '
        'BoutonAgrandir
        '
        Me.BoutonAgrandir.Name = "BoutonAgrandir"
        Me.BoutonAgrandir.Size = New System.Drawing.Size(219, 34)
        Me.BoutonAgrandir.Text = "Suivi TRS"
        '
        'Separateur01
        '
        Me.Separateur01.Name = "Separateur01"
        Me.Separateur01.Size = New System.Drawing.Size(216, 6)
        '
        'BoutonParametreApplication
        '
        Me.BoutonParametreApplication.Image = Global.Suivi_TRS_25.My.Resources.Resources.Engrenage
        Me.BoutonParametreApplication.Name = "BoutonParametreApplication"
        Me.BoutonParametreApplication.Size = New System.Drawing.Size(219, 34)
        Me.BoutonParametreApplication.Text = "Paramètres application"
        '
        'BtnUtilitaire
        '
        Me.BtnUtilitaire.Image = CType(resources.GetObject("BtnUtilitaire.Image"), System.Drawing.Image)
        Me.BtnUtilitaire.Name = "BtnUtilitaire"
        Me.BtnUtilitaire.Size = New System.Drawing.Size(219, 34)
        Me.BtnUtilitaire.Text = "Utilitaires"
        '
        'Separateur02
        '
        Me.Separateur02.Name = "Separateur02"
        Me.Separateur02.Size = New System.Drawing.Size(216, 6)
        '
        'BoutonQuitter
        '
        Me.BoutonQuitter.Name = "BoutonQuitter"
        Me.BoutonQuitter.Size = New System.Drawing.Size(219, 34)
        Me.BoutonQuitter.Text = "QUITTER L'APPLICATION"
        '
        'IconeNotification
        '
        Me.IconeNotification.ContextMenuStrip = Me.MenuContextuel
        Me.IconeNotification.Icon = CType(resources.GetObject("IconeNotification.Icon"), System.Drawing.Icon)
        Me.IconeNotification.Text = "Suivi Mac"
        Me.IconeNotification.Visible = True
        '
        'LabelVersionApplication
        '
        Me.LabelVersionApplication.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelVersionApplication.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersionApplication.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.LabelVersionApplication.Location = New System.Drawing.Point(3, 446)
        Me.LabelVersionApplication.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelVersionApplication.Name = "LabelVersionApplication"
        Me.LabelVersionApplication.Size = New System.Drawing.Size(566, 53)
        Me.LabelVersionApplication.TabIndex = 81
        Me.LabelVersionApplication.Text = "Version"
        Me.LabelVersionApplication.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PageWebRappelOF
        '
        Me.PageWebRappelOF.Location = New System.Drawing.Point(6, 102)
        Me.PageWebRappelOF.MinimumSize = New System.Drawing.Size(20, 20)
        Me.PageWebRappelOF.Name = "PageWebRappelOF"
        Me.PageWebRappelOF.Size = New System.Drawing.Size(563, 288)
        Me.PageWebRappelOF.TabIndex = 80
        Me.PageWebRappelOF.Url = New System.Uri("", System.UriKind.Relative)
        Me.PageWebRappelOF.Visible = False
        '
        'ObservateurFichierTRSMac
        '
        Me.ObservateurFichierTRSMac.EnableRaisingEvents = True
        Me.ObservateurFichierTRSMac.SynchronizingObject = Me
        '
        'Form_SuiviTRSMac
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(934, 511)
        Me.Controls.Add(Me.TexteBoxRappelOF)
        Me.Controls.Add(Me.BoutonFermer)
        Me.Controls.Add(Me.BoutonChgOF)
        Me.Controls.Add(Me.BoutonChgCodeTRS)
        Me.Controls.Add(Me.LabelTitreCodeMachine)
        Me.Controls.Add(Me.LabelCodeMachine)
        Me.Controls.Add(Me.LabelVersionApplication)
        Me.Controls.Add(Me.PageWebRappelOF)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_SuiviTRSMac"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SUIVI TRS MACHINE"
        Me.MenuContextuel.ResumeLayout(False)
        CType(Me.ObservateurFichierTRSMac, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TexteBoxRappelOF As Windows.Forms.TextBox
    Friend WithEvents BoutonFermer As Windows.Forms.Button
    Friend WithEvents BoutonChgOF As Windows.Forms.Button
    Friend WithEvents BoutonChgCodeTRS As Windows.Forms.Button
    Friend WithEvents LabelTitreCodeMachine As Windows.Forms.Label
    Friend WithEvents LabelCodeMachine As Windows.Forms.Label
    Friend WithEvents MenuContextuel As Windows.Forms.ContextMenuStrip
    Friend WithEvents BoutonAgrandir As Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separateur01 As Windows.Forms.ToolStripSeparator
    Friend WithEvents BoutonParametreApplication As Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separateur02 As Windows.Forms.ToolStripSeparator
    Friend WithEvents BoutonQuitter As Windows.Forms.ToolStripMenuItem
    Friend WithEvents IconeNotification As Windows.Forms.NotifyIcon
    Friend WithEvents LabelVersionApplication As Windows.Forms.Label
    Friend WithEvents PageWebRappelOF As Windows.Forms.WebBrowser
    Friend WithEvents MinuterieFormTRSMac As Windows.Forms.Timer
    Friend WithEvents ObservateurFichierTRSMac As IO.FileSystemWatcher
    Friend WithEvents BtnUtilitaire As Windows.Forms.ToolStripMenuItem
End Class
