Option Explicit On

Public Class Form_SuiviTRSChoixCodeTRS
   Private Sub BoutonAnnulerSaisie_Click(sender As Object, e As EventArgs) Handles BoutonAnnulerSaisie.Click
      Me.Close()
   End Sub

   ''' <summary>
   ''' Shared Click handler for every generated code box. Tag is "index|code", so element 1 is the
   ''' code that gets written. A code containing "|" would be cut at that character.
   ''' </summary>
   Private Sub BoutonTRSSurClic(ByVal Sender As Object, ByVal Evenement As System.EventArgs)
      ' Errors are trapped only when PubComInterceptionErrON is set; otherwise they propagate to
      ' the caller.
      If PubComInterceptionErrON = True Then
         On Error GoTo BoutonTRSSurClic_Err
      End If

      Dim TagLB As String
      TagLB = CStr(Sender.Tag)

      Dim DonnCodeMachineTRS2016 As String
      Dim DonnTRSTemp() As String

      DonnTRSTemp = Split(TagLB, "|")
      ' The machine code comes from the label, not the hidden text box. Example payload:
      ' "CodeMachine=M1" CRLF "CodeTRS=A2" CRLF.
      DonnCodeMachineTRS2016 = "CodeMachine=" & LabelCodeMachine.Text & vbCrLf
      DonnCodeMachineTRS2016 = DonnCodeMachineTRS2016 & "CodeTRS=" & DonnTRSTemp(1) & vbCrLf
      Call TRS2016RoutineEcritFichierEchange("ChCTRS", DonnCodeMachineTRS2016, "")

      ' The window closes right after the exchange file write, so one click records exactly one
      ' choice.
      Me.Close()

      Exit Sub

BoutonTRSSurClic_Err:
      Dim MsgErr As ErrObject = Err()
      Dim MethodeEnCours As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod()

      Call PubComMessErrStandard24(MethodeEnCours.ReflectedType.Name & "." & MethodeEnCours.Name, MsgErr, True)
   End Sub

   Private Sub Form_SuiviTRSChoixCodeTRS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      If PubComInterceptionErrON = True Then
         On Error GoTo Form_SuiviTRSChoixCodeTRS_Load_Err
      End If

      Dim CmptBout As Integer

      'Maximiser la fenêtre
      Me.WindowState = FormWindowState.Maximized
      'Pour avoir la fenêtre derrière les autres en mode projet, devant en mode run
      If PubComInterceptionErrON = True Then Me.TopMost = True
      Dim HBout As Integer
      Dim HoFirstBout As Integer
      Dim TopFirstBout As Integer
      Dim WLBTRS As Integer
      Dim NbLig As Integer

      TextBoxCodeMachineArretNR.Text = PubParamApp.CodeMachineSuivi

      'Le bouton Fermer inutile dans ce mode
      BoutonFermer.Visible = False
      'Calcul de la hauteur des boutons
      'De haut de zone
      TopFirstBout = LabelDebutZoneBouton.Top
      ' NbLig is the number of rows, four boxes per row. For example, 8 codes give 2 rows and 9
      ' codes give 3. With NbCodeTRS = 0, NbLig is 0 and the division below takes one row.
      If Int(PubParamApp.NbCodeTRS / 4) = PubParamApp.NbCodeTRS / 4 Then
         NbLig = CInt(PubParamApp.NbCodeTRS / 4)
      Else
         NbLig = PubParamApp.NbCodeTRS \ 4 + 1
      End If
      ' The space between the top of the button zone and the cancel button is shared among the
      ' rows, with a gap of 10. At the design size with 3 rows: (266 - 84) / 3 = 61, minus 10
      ' gives 51.
      HBout = CInt((BoutonAnnulerSaisie.Top - TopFirstBout) / Math.Max(NbLig, 1))
      'Avec un intervalle de 10
      HBout = HBout - 10

      'Calcul de la largeur des boutons
      WLBTRS = CInt(LabelDebutZoneBouton.Width / 4)
      'Avec intervalle de 10
      WLBTRS = WLBTRS - 10

      'Calcul de la positon du premier bouton
      HoFirstBout = LabelDebutZoneBouton.Left

      LabelCodeMachine.Text = PubParamApp.CodeMachineSuivi

      ''Les paramètres du libellé des code TRS
      'La police par défaut si non renseignée
      Dim PoliceTRS As String
      If String.IsNullOrEmpty(PubParamApp.PoliceBoutonCodeTRS) = True Then
         PoliceTRS = "Arial"
      Else
         PoliceTRS = PubParamApp.PoliceBoutonCodeTRS
      End If

      'La valeur de la taille par défaut si non renseignée
      Dim TaillePolice As Integer
      ' A size of 0 means the setting is unset.
      If PubParamApp.TaillePoliceBoutonCodeTRS = 0 Then
         TaillePolice = 24
      Else
         TaillePolice = PubParamApp.TaillePoliceBoutonCodeTRS
      End If

      Dim TopTRS As Integer

      Dim LeftCodeMachTRS As Integer

      Dim NBoxSelect As Integer

      Dim TexteRtfCodeTRS As String
      'Si toute une ligne est remplie (4 box) alors passer à la ligne suivante
      If PubParamApp.BtnChgtCodeTRSEnrichiON = True Then

         TopTRS = TopFirstBout
         ' LsCodeTRS is read from index 1 to NbCodeTRS inclusive.
         For CmptBout = 1 To PubParamApp.NbCodeTRS
            NBoxSelect += 1
            ' NBoxSelect is the column, from 1 to 4. Reaching 5 wraps to column 1 on the next row.
            ' Left is HoFirstBout + (column - 1) × (WLBTRS + 10).
            If NBoxSelect = 5 Then
               NBoxSelect = 1
               TopTRS = TopTRS + HBout + 10
            End If
            TexteRtfCodeTRS = ConvertirTexteEnRTF(PubParamApp.BtnChgtCodeTRSTxtAvtCode & PubParamApp.LsCodeTRS(CmptBout).CodeTRS & PubParamApp.BtnChgtCodeTRSTxtApresCode & PubParamApp.BtnChgtCodeTRSTxtAvtDesign & PubParamApp.LsCodeTRS(CmptBout).Designation & PubParamApp.BtnChgtCodeTRSTxtApresDesign)

            LeftCodeMachTRS = HoFirstBout + ((NBoxSelect - 1) * WLBTRS) + ((NBoxSelect - 1) * 10)

            ' Setting Rtf after Text replaces the plain text, so the box shows the RTF content.
            ' Tag must keep the "index|code" format that the click handler parses.
            Dim BoiteCodeTRS As New RichTextBox With {
             .Left = LeftCodeMachTRS,
             .Top = TopTRS,
             .Width = WLBTRS,
             .Height = HBout,
             .Text = PubParamApp.LsCodeTRS(CmptBout).CodeTRS & vbCrLf & PubParamApp.LsCodeTRS(CmptBout).Designation,
             .Rtf = TexteRtfCodeTRS,
             .BackColor = PubParamApp.LsCodeTRS(CmptBout).CouleurCodeTRS,
             .Anchor = AnchorStyles.Right Or AnchorStyles.Left,
             .Tag = Format(CmptBout, "0") & "|" & PubParamApp.LsCodeTRS(CmptBout).CodeTRS
            }
            BoiteCodeTRS.Enabled = True
            AddHandler BoiteCodeTRS.Click, AddressOf BoutonTRSSurClic
            Me.Controls.Add(BoiteCodeTRS)

         Next
      Else
         TopTRS = TopFirstBout
         For CmptBout = 1 To PubParamApp.NbCodeTRS
            NBoxSelect += 1
            If NBoxSelect = 5 Then
               NBoxSelect = 1
               TopTRS = TopTRS + HBout + 10
            End If

            LeftCodeMachTRS = HoFirstBout + ((NBoxSelect - 1) * WLBTRS) + ((NBoxSelect - 1) * 10)

            Dim BoiteCodeTRS As New Button With {
             .Left = LeftCodeMachTRS,
             .Top = TopTRS,
             .Width = WLBTRS,
             .Height = HBout,
             .Text = PubParamApp.LsCodeTRS(CmptBout).CodeTRS & vbCrLf & PubParamApp.LsCodeTRS(CmptBout).Designation,
             .Font = New Font(PoliceTRS, TaillePolice),
             .TextAlign = ContentAlignment.MiddleCenter,
             .BackColor = PubParamApp.LsCodeTRS(CmptBout).CouleurCodeTRS,
             .Anchor = AnchorStyles.Right Or AnchorStyles.Left,
             .Tag = Format(CmptBout, "0") & "|" & PubParamApp.LsCodeTRS(CmptBout).CodeTRS
            }
            AddHandler BoiteCodeTRS.Click, AddressOf BoutonTRSSurClic
            Me.Controls.Add(BoiteCodeTRS)

         Next
      End If
      If PubComInterceptionErrON = True Then
         PlacerApplicationDevant()
      End If

      'Lancer la minuterie globale (mode affichage général) pour une fermeture automatique de la form par exemple
      MinuterieAff.Interval = 30000 '30 secondes
      MinuterieAff.Enabled = True

      Exit Sub

Form_SuiviTRSChoixCodeTRS_Load_Err:
      Dim MsgErr As ErrObject = Err()
      Dim MethodeEnCours As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod()

      Call PubComMessErrStandard24(MethodeEnCours.ReflectedType.Name & "." & MethodeEnCours.Name, MsgErr, True)
   End Sub

End Class
