Option Strict On
Option Explicit On

Namespace My

    'REMARQUE : ce fichier est généré automatiquement ; ne le modifiez pas directement. Pour le modifier,
    ' ou si vous rencontrez des erreurs de génération dans ce fichier, accédez au Concepteur de projets
    ' (allez dans les propriétés du projet ou double-cliquez sur le nœud My Project dans
    ' l'Explorateur de solutions), puis apportez vos modifications sous l'onglet Application.
    '
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            ' Form_SuiviTRSMac ferme Form_MenuPrinc à son chargement : l'application continue tant qu'une fenêtre reste ouverte.
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Suivi_TRS_25.Form_MenuPrinc
        End Sub
    End Class
End Namespace
