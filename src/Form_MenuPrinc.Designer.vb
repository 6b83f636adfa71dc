<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_MenuPrinc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_MenuPrinc))
        Me.BtnParam = New System.Windows.Forms.Button()
        Me.BtnQuitterApp = New System.Windows.Forms.Button()
        Me.MenuContextuel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BoutonMenuApplication = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separateur01 = New System.Windows.Forms.ToolStripSeparator()
        Me.BoutonParametreApplication = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnMenContUtilitaire = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separateur02 = New System.Windows.Forms.ToolStripSeparator()
        Me.BoutonQuitter = New System.Windows.Forms.ToolStripMenuItem()
        Me.IconeNotification = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.LabelVersionApplication = New System.Windows.Forms.Label()
        Me.MenuContextuel.SuspendLayout()
        Me.SuspendLayout()
        'BtnParam
        Me.BtnParam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnParam.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnParam.Location = New System.Drawing.Point(18, 17)
        Me.BtnParam.Name = "BtnParam"
        Me.BtnParam.Size = New System.Drawing.Size(320, 119)
        Me.BtnParam.TabIndex = 0
        Me.BtnParam.Text = "Paramètres application"
        Me.BtnParam.UseVisualStyleBackColor = True
        'BtnQuitterApp
        Me.BtnQuitterApp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnQuitterApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuitterApp.Location = New System.Drawing.Point(18, 319)
        Me.BtnQuitterApp.Name = "BtnQuitterApp"
        Me.BtnQuitterApp.Size = New System.Drawing.Size(320, 119)
        Me.BtnQuitterApp.TabIndex = 1
        Me.BtnQuitterApp.Text = "Quitter application"
        Me.BtnQuitterApp.UseVisualStyleBackColor = True
        'MenuContextuel
        Me.MenuContextuel.ImageScalingSize = New System.Drawing.Size(28, 28)
        Me.MenuContextuel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BoutonMenuApplication, Me.Separateur01, Me.BoutonParametreApplication, Me.BtnMenContUtilitaire, Me.Separateur02, Me.BoutonQuitter})
        Me.MenuContextuel.Name = "MenuContextuel"
        Me.MenuContextuel.Size = New System.Drawing.Size(208, 126)
        'BoutonMenuApplication
        Me.BoutonMenuApplication.Name = "BoutonMenuApplication"
        Me.BoutonMenuApplication.Size = New System.Drawing.Size(207, 22)
        Me.BoutonMenuApplication.Text = "Menu application"
        'Separateur01
        Me.Separateur01.Name = "Separateur01"
        Me.Separateur01.Size = New System.Drawing.Size(204, 6)
        'BoutonParametreApplication
        Me.BoutonParametreApplication.Name = "BoutonParametreApplication"
        Me.BoutonParametreApplication.Size = New System.Drawing.Size(207, 22)
        Me.BoutonParametreApplication.Text = "Paramètres application"
        'BtnMenContUtilitaire
        Me.BtnMenContUtilitaire.Name = "BtnMenContUtilitaire"
        Me.BtnMenContUtilitaire.Size = New System.Drawing.Size(207, 22)
        Me.BtnMenContUtilitaire.Text = "Utilitaires"
        Me.BtnMenContUtilitaire.Visible = False
        'Separateur02
        Me.Separateur02.Name = "Separateur02"
        Me.Separateur02.Size = New System.Drawing.Size(204, 6)
        'BoutonQuitter
        Me.BoutonQuitter.Name = "BoutonQuitter"
        Me.BoutonQuitter.Size = New System.Drawing.Size(207, 22)
        Me.BoutonQuitter.Text = "QUITTER L'APPLICATION"
        'IconeNotification
        Me.IconeNotification.ContextMenuStrip = Me.MenuContextuel
        Me.IconeNotification.Icon = CType(resources.GetObject("IconeNotification.Icon"), System.Drawing.Icon)
        Me.IconeNotification.Text = "MENU PRINCIPAL"
        Me.IconeNotification.Visible = True
        'LabelVersionApplication
        Me.LabelVersionApplication.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelVersionApplication.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersionApplication.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.LabelVersionApplication.Location = New System.Drawing.Point(18, 441)
        Me.LabelVersionApplication.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelVersionApplication.Name = "LabelVersionApplication"
        Me.LabelVersionApplication.Size = New System.Drawing.Size(320, 42)
        Me.LabelVersionApplication.TabIndex = 73
        Me.LabelVersionApplication.Text = "Version"
        Me.LabelVersionApplication.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Form_MenuPrinc
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(355, 492)
        Me.Controls.Add(Me.LabelVersionApplication)
        Me.Controls.Add(Me.BtnQuitterApp)
        Me.Controls.Add(Me.BtnParam)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_MenuPrinc"
        Me.Text = "MENU PRINCIPAL"
        Me.MenuContextuel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BtnParam As Button
    Friend WithEvents BtnQuitterApp As Button
    Friend WithEvents MenuContextuel As ContextMenuStrip
    Friend WithEvents BoutonMenuApplication As ToolStripMenuItem
    Friend WithEvents Separateur01 As ToolStripSeparator
    Friend WithEvents BoutonParametreApplication As ToolStripMenuItem
    Friend WithEvents BtnMenContUtilitaire As ToolStripMenuItem
    Friend WithEvents Separateur02 As ToolStripSeparator
    Friend WithEvents BoutonQuitter As ToolStripMenuItem
    Friend WithEvents IconeNotification As NotifyIcon
    Friend WithEvents LabelVersionApplication As Label
End Class
