<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form_Utilitaire
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Utilitaire))
        Me.LabelRichTextBoxUtil = New System.Windows.Forms.Label()
        Me.RichTextBoxUtil = New System.Windows.Forms.RichTextBox()
        Me.BtnAllume = New System.Windows.Forms.Button()
        Me.BtnEteint = New System.Windows.Forms.Button()
        Me.AdresseIpBoitierLab = New System.Windows.Forms.Label()
        Me.AdresseIpBoitier = New System.Windows.Forms.TextBox()
        Me.PortUDP = New System.Windows.Forms.TextBox()
        Me.PortUDPLab = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabelRichTextBoxUtil
        '
        Me.LabelRichTextBoxUtil.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRichTextBoxUtil.Location = New System.Drawing.Point(13, 15)
        Me.LabelRichTextBoxUtil.Name = "LabelRichTextBoxUtil"
        Me.LabelRichTextBoxUtil.Size = New System.Drawing.Size(135, 144)
        Me.LabelRichTextBoxUtil.TabIndex = 3
        Me.LabelRichTextBoxUtil.Text = "Zone RichTextBox:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Copier votre texte dans la zone et ensuite, doubl" &
    "e cliquer dessus"
        Me.LabelRichTextBoxUtil.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RichTextBoxUtil
        '
        Me.RichTextBoxUtil.Location = New System.Drawing.Point(150, 12)
        Me.RichTextBoxUtil.Name = "RichTextBoxUtil"
        Me.RichTextBoxUtil.Size = New System.Drawing.Size(638, 147)
        Me.RichTextBoxUtil.TabIndex = 2
        Me.RichTextBoxUtil.Text = ""
        '
        'BtnAllume
        '
        Me.BtnAllume.Location = New System.Drawing.Point(510, 165)
        Me.BtnAllume.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnAllume.Name = "BtnAllume"
        Me.BtnAllume.Size = New System.Drawing.Size(78, 46)
        Me.BtnAllume.TabIndex = 36
        Me.BtnAllume.Text = "Allume"
        Me.BtnAllume.UseVisualStyleBackColor = True
        '
        'BtnEteint
        '
        Me.BtnEteint.Location = New System.Drawing.Point(428, 165)
        Me.BtnEteint.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnEteint.Name = "BtnEteint"
        Me.BtnEteint.Size = New System.Drawing.Size(78, 46)
        Me.BtnEteint.TabIndex = 35
        Me.BtnEteint.Text = "Eteint"
        Me.BtnEteint.UseVisualStyleBackColor = True
        '
        'AdresseIpBoitierLab
        '
        Me.AdresseIpBoitierLab.Location = New System.Drawing.Point(34, 159)
        Me.AdresseIpBoitierLab.Name = "AdresseIpBoitierLab"
        Me.AdresseIpBoitierLab.Size = New System.Drawing.Size(114, 20)
        Me.AdresseIpBoitierLab.TabIndex = 121
        Me.AdresseIpBoitierLab.Text = "Adresse IP boîtier:"
        Me.AdresseIpBoitierLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AdresseIpBoitier
        '
        Me.AdresseIpBoitier.Location = New System.Drawing.Point(150, 165)
        Me.AdresseIpBoitier.Name = "AdresseIpBoitier"
        Me.AdresseIpBoitier.Size = New System.Drawing.Size(273, 20)
        Me.AdresseIpBoitier.TabIndex = 122
        '
        'PortUDP
        '
        Me.PortUDP.Location = New System.Drawing.Point(150, 191)
        Me.PortUDP.Name = "PortUDP"
        Me.PortUDP.Size = New System.Drawing.Size(71, 20)
        Me.PortUDP.TabIndex = 123
        Me.PortUDP.Text = "8801"
        '
        'PortUDPLab
        '
        Me.PortUDPLab.Location = New System.Drawing.Point(34, 191)
        Me.PortUDPLab.Name = "PortUDPLab"
        Me.PortUDPLab.Size = New System.Drawing.Size(114, 20)
        Me.PortUDPLab.TabIndex = 124
        Me.PortUDPLab.Text = "Port UDP:"
        Me.PortUDPLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Form_Utilitaire
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.PortUDPLab)
        Me.Controls.Add(Me.PortUDP)
        Me.Controls.Add(Me.AdresseIpBoitierLab)
        Me.Controls.Add(Me.AdresseIpBoitier)
        Me.Controls.Add(Me.BtnAllume)
        Me.Controls.Add(Me.BtnEteint)
        Me.Controls.Add(Me.LabelRichTextBoxUtil)
        Me.Controls.Add(Me.RichTextBoxUtil)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_Utilitaire"
        Me.Text = "Utilitaires"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelRichTextBoxUtil As Label
    Friend WithEvents RichTextBoxUtil As RichTextBox
    Friend WithEvents BtnAllume As Button
    Friend WithEvents BtnEteint As Button
    Friend WithEvents AdresseIpBoitierLab As Label
    Friend WithEvents AdresseIpBoitier As TextBox
    Friend WithEvents PortUDP As TextBox
    Friend WithEvents PortUDPLab As Label
End Class
