''' <summary>
''' Gives the maintainer three handlers: double-clicking the rich text box shows its RTF markup and
''' copies it to the clipboard, and the two buttons each send a one-character UDP payload to the
''' address and port typed in the form. Every handler has the same error path, which builds a
''' "Class.Method" label through reflection and passes it with the current error to
''' PubComMessErrStandard24.
''' </summary>
Public Class Form_Utilitaire
    Private Sub RichTextBoxUtil_DoubleClick(sender As Object, e As EventArgs) Handles RichTextBoxUtil.DoubleClick
        ' Errors go to GestionErreurPg only while PubComInterceptionErrON is True. Otherwise they
        ' propagate to the caller.
        If PubComInterceptionErrON = True Then On Error GoTo GestionErreurPg
        ' Rtf returns the full markup with control words, not the visible plain text.
        Dim Message As String = RichTextBoxUtil.Rtf
        MsgBox("Voici le texte RTF (il sera copié dans le presse papier" & vbNewLine & Message)
        ' MsgBox is modal, so the copy happens only after the message box is closed.
        My.Computer.Clipboard.SetText(Message)
        Exit Sub
GestionErreurPg:
        Dim Erreur As ErrObject = Err()
        Dim TraceFonction As System.Reflection.MethodBase = System.Reflection.MethodInfo.GetCurrentMethod
        ' For example, this produces "Form_Utilitaire.RichTextBoxUtil_DoubleClick" as the label.
        PubComMessErrStandard24(TraceFonction.ReflectedType.Name & "." & TraceFonction.Name, Erreur, True)

    End Sub

    Private Sub BtnEteint_Click(sender As Object, e As EventArgs) Handles BtnEteint.Click
        If PubComInterceptionErrON = True Then On Error GoTo GestionErreurPg
        ' Only an empty address is refused; a whitespace-only address passes this check.
        If String.IsNullOrEmpty(AdresseIpBoitier.Text) = True Then
            MessageBox.Show(ActiveForm, "Merci d'entrer l'adresse IP du boitier", "Obligatoire", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' CInt throws on empty or non-numeric port text such as "abc".
        EnvoiMessageUDP(AdresseIpBoitier.Text, CInt(PortUDP.Text), "6")
        Exit Sub
GestionErreurPg:
        Dim Erreur As ErrObject = Err()
        Dim TraceFonction As System.Reflection.MethodBase = System.Reflection.MethodInfo.GetCurrentMethod
        PubComMessErrStandard24(TraceFonction.ReflectedType.Name & "." & TraceFonction.Name, Erreur, True)
    End Sub

    Private Sub BtnAllume_Click(sender As Object, e As EventArgs) Handles BtnAllume.Click
        If PubComInterceptionErrON = True Then On Error GoTo GestionErreurPg
        If String.IsNullOrEmpty(AdresseIpBoitier.Text) = True Then
            MessageBox.Show(ActiveForm, "Merci d'entrer l'adresse IP du boitier", "Obligatoire", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' This follows the same path as BtnEteint_Click, differing only in the payload "1".
        EnvoiMessageUDP(AdresseIpBoitier.Text, CInt(PortUDP.Text), "1")
        Exit Sub
GestionErreurPg:
        Dim Erreur As ErrObject = Err()
        Dim TraceFonction As System.Reflection.MethodBase = System.Reflection.MethodInfo.GetCurrentMethod
        PubComMessErrStandard24(TraceFonction.ReflectedType.Name & "." & TraceFonction.Name, Erreur, True)

    End Sub
End Class
