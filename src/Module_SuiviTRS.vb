Option Strict On
Option Explicit On
Option Infer Off
Imports System.Math
Imports System.Threading
Imports System.IO
Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Security.Permissions

Module Module_SuiviTRS

    ''' <summary> renvoie le nom du projet. " GetCurrentProcess() me renvoyait un extension .VSHost" </summary>
    Function ApplicationRenvoiNom() As String
        ' When error trapping is on, a failure jumps to the label below with no Return, so the
        ' caller then gets Nothing.
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        '----------------------------------------------------------------------------------------------------------------------------------------
        Static NomAppli As String = ""
        '----------------------------------------------------------------------------------------------------------------------------------------
        If String.IsNullOrEmpty(NomAppli) = True Then
            ' The Static keeps the name across calls, so the process is queried only on the first
            ' call, or again while the name is still empty.
            NomAppli = Process.GetCurrentProcess().ProcessName
        End If

        Return NomAppli
GestionErreurPg:
    End Function

    Sub InitialiseLesComposantsNecessaire()
        ' Vérifications des paramètres enregistrés pour mettre à jour la liste codeTRS et les couleur de boutons
        '----------------------------------------------------------------------------------------------------------------------------------------
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        Dim MonLect As StreamReader
        Dim BvParamCharg As String
        Dim Tablettre() As String
        Dim ChangeTRS As Boolean
        '----------------------------------------------------------------------------------------------------------------------------------------

        MonLect = New StreamReader(PubParamApp.ChemEnNomFicLsCodeTRS, System.Text.Encoding.GetEncoding(1252))
        ' -1 means nothing is loaded yet. The first line that is not one of the four fixed codes
        ' only raises this to 0 and is not stored, so entries start at index 1 and index 0 is
        ' never filled here.
        PubParamApp.NbCodeTRS = -1

        ' Blank lines are skipped. The loop ends when ReadLine returns Nothing at end of file.
        Do
            BvParamCharg = MonLect.ReadLine
            If String.IsNullOrEmpty(BvParamCharg) = False Then
                Tablettre = Split(BvParamCharg, "|")
                Select Case Tablettre(0)
                    ' The four fixed codes set in the parameters are left out of the list even if
                    ' the file carries them.
                    Case PubParamApp.CodeTRSTravail, PubParamApp.CodeTRSArret, PubParamApp.CodeTRSArretNR, PubParamApp.CodeTRSReglage
                        ' 20220226
                    Case Else
                        If PubParamApp.NbCodeTRS = -1 Then
                            PubParamApp.NbCodeTRS += 1
                        Else
                            ' An optional fourth field filters lines: when present, only the value
                            ' 1 keeps the line; when absent, the line is kept. A non-numeric value
                            ' throws and ends the load through the handler.
                            If UBound(Tablettre) >= 3 Then ' On vérifie si la zone du 4eme code est présente
                                If CInt(Tablettre(3)) = 1 Then
                                    ChangeTRS = True
                                Else
                                    ChangeTRS = False
                                End If
                            Else
                                ChangeTRS = True
                            End If


                            If ChangeTRS = True Then
                                PubParamApp.NbCodeTRS += 1
                                ' ReDim Preserve grows the array by one slot per kept line and
                                ' keeps the earlier entries.
                                ReDim Preserve PubParamApp.LsCodeTRS(PubParamApp.NbCodeTRS)
                                ' A kept line needs at least code, designation and colour fields;
                                ' fewer makes the index throw and go to the handler.
                                PubParamApp.LsCodeTRS(PubParamApp.NbCodeTRS).CodeTRS = Tablettre(0)
                                PubParamApp.LsCodeTRS(PubParamApp.NbCodeTRS).Designation = Tablettre(1)
                                ' The third field is a Win32 colour value with red in the low
                                ' byte: 255 gives pure red and 16711680 gives pure blue. FromWin32
                                ' returns it opaque, with alpha 255.
                                PubParamApp.LsCodeTRS(PubParamApp.NbCodeTRS).CouleurCodeTRS = Color.FromArgb(ColorTranslator.FromWin32(CInt(Tablettre(2))).ToArgb())

                            End If

                        End If

                End Select
            End If
        Loop Until BvParamCharg Is Nothing

        MonLect.Close()
        MonLect = Nothing
        Exit Sub

GestionErreurPg:
        If MonLect IsNot Nothing Then MonLect.Close()
        Dim varErr As ErrObject = Err()
        Dim MethodeEnCours As MethodBase = MethodBase.GetCurrentMethod()
        PubComMessErrStandard24(MethodeEnCours.ReflectedType.Name & "." & MethodeEnCours.Name, varErr, True)
    End Sub

    ''' <summary> Enregistrement des logs programmes Log log log </summary>
    ''' <param name="TypeMessage">Ex : On enregistre ainsi : ident applic + instance , Message </param>
    ''' <param name="Message"> Envoie d'un Msg : Suivi TRS 24 </param>
    Sub EnregistreLesLogPrg(ByVal TypeMessage As String, ByVal Message As String)
        '----------------------------------------------------------------------------------------------------------------------------------------
        Dim MonFicStreamWriAppli As StreamWriter
        Dim MonFic As String
        Dim MonFicStreamWriErr As StreamWriter
        Dim MonFicErr As String
        Dim BvLigne As String
        Dim StrchemRepertoireDuFichier As String
        '----------------------------------------------------------------------------------------------------------------------------------------

        Try

            ' With no log folder set, nothing is written. Any failure below is swallowed, so
            ' logging never raises to the caller and the error handlers can call it without
            ' looping.
            If String.IsNullOrEmpty(PubParamApp.DossArcLog) = False Then
                ' DossArcLog must already end with a separator, as none is added. Logs go under a
                ' two-digit year folder and then a two-digit month folder, so a new file starts
                ' each month.
                StrchemRepertoireDuFichier = PubParamApp.DossArcLog & Format(Now(), "yy") & "\" & Format(Now(), "MM") & "\"

                If Directory.Exists(StrchemRepertoireDuFichier) = False Then
                    Directory.CreateDirectory(StrchemRepertoireDuFichier)
                End If

                MonFic = StrchemRepertoireDuFichier & "SuiviAppTRS25.Log"

                ' True appends to the existing file and creates it if missing.
                MonFicStreamWriAppli = New StreamWriter(MonFic, True)

                ' Each line reads "dd/MM/yyyy HH:mm:ss|type|message".
                BvLigne = Format(Now(), "dd/MM/yyyy HH:mm:ss") & "|" & TypeMessage & "|" & Message

                MonFicStreamWriAppli.WriteLine(BvLigne)
                MonFicStreamWriAppli.Close()

                ' The type match ignores case, so "Erreur" and "ERREUR" both also copy the line
                ' into the error file.
                If UCase$(TypeMessage) = "ERREUR" Then
                    'on ajoute les erreurs dans le fichier de manière journalière

                    MonFicErr = StrchemRepertoireDuFichier & "SuiviErrAppTRS25.Log"

                    MonFicStreamWriErr = New StreamWriter(MonFicErr, True)

                    BvLigne = Format(Now(), "dd/MM/yyyy HH:mm:ss") & "|" & TypeMessage & "|" & Message

                    MonFicStreamWriErr.WriteLine(BvLigne)
                    MonFicStreamWriErr.Close()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary> Envoi Msg UDP au automate Pendant surveillance des modif du fichier de suivi TRS </summary>
    ''' <param name="AdresseIP"></param>
    ''' <param name="NoPort"></param>
    ''' <param name="Message"></param>
    Sub EnvoiMessageUDP(ByVal AdresseIP As String, ByVal NoPort As Integer,
                         ByVal Message As String)
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        '----------------------------------------------------------------------------------------------------------------------------------------
        Dim ClientInit As System.Net.Sockets.UdpClient
        Dim DataSend As Byte()
        Dim ipAdress As System.Net.IPAddress
        '----------------------------------------------------------------------------------------------------------------------------------------
        'mettre sous forme traduite en Byte avec ip et port
        ClientInit = New System.Net.Sockets.UdpClient
        ' Parse accepts only a literal IPv4 or IPv6 address; a host name throws and goes to the
        ' handler.
        ipAdress = System.Net.IPAddress.Parse(AdresseIP)
        ' On UDP, Connect only sets the default target. No packet is exchanged, and Send gives no
        ' sign that the controller received the message.
        ClientInit.Connect(ipAdress, NoPort)
        ' Sends a message to the host to which you have connected.
        DataSend = System.Text.Encoding.ASCII.GetBytes(Message)
        ClientInit.Send(DataSend, DataSend.Length)
        'libérère la ressource
        ClientInit.Close()
        ClientInit = Nothing
        Exit Sub
GestionErreurPg:
        If ClientInit IsNot Nothing Then ClientInit.Close()
        Dim varErr As ErrObject = Err()
        Dim MethodeEnCours As MethodBase = MethodBase.GetCurrentMethod()
        PubComMessErrStandard24(MethodeEnCours.ReflectedType.Name & "." & MethodeEnCours.Name, varErr, True)
    End Sub
    ''' <summary>Renvoie true + lecture détail fichier de suivi TRS si changement dans le fichier </summary>
    ''' <returns></returns>
    Function ObservateurFichierSuiviTRSChangementRoutine(ByVal NomFichierTxt As String) As Boolean
        ' Lecture fichier de suivi et des infos qui y sont contenues
        ' fonction en Retry 10 fois pour gérer quand deux pc ouvrent simultanément le fichier
        ' lecture type humain ligne par ligne
        '----------------------------------------------------------------------------------------------------------------------------------------
        'Lecture de fichier de la version 2 fichier plus spacieux
        '----------------------------------------------------------------------------------------------------------------------------------------
        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        Dim MonFichierLecSuiviStream As FileStream
        Dim MonFichierLecSuivi As StreamReader
        Dim LignLec As String
        Dim BvSplit() As String
        Dim TxtAffEncour As String
        Dim NEssai As Integer
        Dim varErr As ErrObject
        Dim BoTxtAff As Boolean
        Dim BoChgttRS As Boolean
        Dim StFicMac As PubStTypeFicMac
        '----------------------------------------------------------------------------------------------------------------------------------------

ReReadErr:
        TxtAffEncour = ""
        ' Reset on every attempt, since a retry jumps back to the label above.
        ObservateurFichierSuiviTRSChangementRoutine = False
        ' The reader opens with FileShare.ReadWrite so the status file can be read while another
        ' process still has it open for writing.
        MonFichierLecSuiviStream = New FileStream(NomFichierTxt, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        MonFichierLecSuivi = New StreamReader(MonFichierLecSuiviStream)

        ' Tag names stack here by depth. Index 0 is the outer tag, and only the name at index 1 is
        ' interpreted. More than 11 nested levels overflows the array and counts as a failed
        ' attempt.
        Dim StMotCle(10) As String ' Tablette  Mot clef dans le fichier
        Dim BvIndexMotCle As Integer
        BvIndexMotCle = -1
        StFicMac = Nothing
        BoTxtAff = False
        Do
            LignLec = MonFichierLecSuivi.ReadLine
            ' Left$ of Nothing gives "", so the final read at end of file falls into Case Else
            ' before the loop exits.
            Select Case Left$(LignLec, 1)
                Case "<" ' cherche mot clef
                    If Left$(LignLec, 2) = "</" Then

                        'si on est dans la récup d'un mot clef en cours
                        '     on a le code pour interpretrer texteaff !!!!
                        If BoTxtAff = False Then
                            ' A closing tag is matched on the name held at index 1, not on its own
                            ' name, and then clears and pops one level, so that closing the outer
                            ' tag does not run the last key again.
                            Select Case UCase$(StMotCle(1))
                                ' Gathered text keeps the CrLf added after each content line, so
                                ' Version ends with one.
                                Case "VERSION"
                                    StFicMac.Version = TxtAffEncour
                                ' The value has three pipe fields, for example "A|255|1": code,
                                ' Win32 colour, and a flag where any non-zero number sets
                                ' CodeTRSArretPrisEnCpte. Val reads leading digits only and gives
                                ' 0 for text. Fewer than three fields throws and triggers a retry.
                                Case "CODETRS"
                                    'LsCodeTrs
                                    '1|1|11385039
                                    BvSplit = Split(TxtAffEncour, "|")
                                    StFicMac.CodeTrs = BvSplit(0)
                                    StFicMac.CouleurCodeTRS = CInt(Val(BvSplit(1)))
                                    StFicMac.CodeTRSArretPrisEnCpte = Val(BvSplit(2)) <> 0
                                Case "TEXTEAFF"

                                    StFicMac.TexteAff = TxtAffEncour
                            End Select

                            StMotCle(BvIndexMotCle) = ""
                            BvIndexMotCle = BvIndexMotCle - 1

                        ElseIf LignLec = "</TexteAff>" Then

                            StFicMac.TexteAff = TxtAffEncour
                            BoTxtAff = False
                            StMotCle(BvIndexMotCle) = ""
                            BvIndexMotCle = BvIndexMotCle - 1
                        End If
                    Else

                        ' Keeps only what lies between the first "<" and the next ">", so
                        ' "<Version>" yields "Version".
                        BvSplit = Split(LignLec, "<")
                        LignLec = BvSplit(1)
                        BvSplit = Split(LignLec, ">")
                        LignLec = BvSplit(0)
                        ' Inside TexteAff an opening-tag line adds just its inner name to the
                        ' text, with no line break.
                        If BoTxtAff = False Then

                            BvIndexMotCle = BvIndexMotCle + 1
                            StMotCle(BvIndexMotCle) = UCase$(LignLec)

                            ' Entering TexteAff switches to block mode, so tag lines inside its
                            ' text are not taken as new keys.
                            If StMotCle(1) = "TEXTEAFF" Then
                                BoTxtAff = True
                                TxtAffEncour = ""
                            End If

                        Else

                            'on concatène si on est dans TexteAff
                            TxtAffEncour = TxtAffEncour & LignLec

                        End If
                    End If
                    ' Outside TexteAff every tag line clears the buffer, so a value holds only the
                    ' lines since its own opening tag.
                    If BoTxtAff = False Then TxtAffEncour = ""
                Case Else
                    'on concatènè


                    TxtAffEncour = TxtAffEncour & LignLec & vbCrLf

            End Select

        Loop Until LignLec Is Nothing
        MonFichierLecSuivi.Close()

        'test des 2 codes TRS récupérés
        BoChgttRS = False

        ' True is returned only when the file carries the CodeTRSArretNR code with its flag at 0.
        ' Any other code closes the code choice form.
        If StFicMac.CodeTrs = PubParamApp.CodeTRSArretNR Then
            '20/02/2021
            'test si arret NR est pris en compte ???????
            'si oui on laisser les process effectuer si on bascule le CodeTRS en temps que TRSNR éventuellement s'activer en cours de route

            If StFicMac.CodeTRSArretPrisEnCpte = False Then
                BoChgttRS = True

            End If
        Else
            'si autre code TRS que le NR on ferme la suite inutile.
            Form_SuiviTRSChoixCodeTRS.Close()
        End If

        If BoChgttRS = True Then
            ObservateurFichierSuiviTRSChangementRoutine = True
        End If


        Dim BvChaine As String
        If Right$(PubParamApp.ChemEtNomTabTRS, 1) = "\" Then
            BvChaine = (PubParamApp.ChemEtNomTabTRS & "Machines\" & Form_SuiviTRSMac.LabelCodeMachine.Text & ".Htm")

        Else
            BvChaine = PubParamApp.ChemEtNomTabTRS & "\Machines\" & Form_SuiviTRSMac.LabelCodeMachine.Text & ".Htm"

        End If

        Dim BiURI As Uri
        ' Uri needs an absolute path or UNC share. A relative path throws, which the handler
        ' treats as a failed read and retries.
        BiURI = New Uri(BvChaine)
        Form_SuiviTRSMac.PageWebRappelOF.Url = BiURI
        Form_SuiviTRSMac.PageWebRappelOF.Visible = True
        Form_SuiviTRSMac.PageWebRappelOF.Refresh()
        Exit Function


GestionErreurPg:
        varErr = Err()
        Dim MethodeEnCours As System.Reflection.MethodBase
        MethodeEnCours = MethodBase.GetCurrentMethod()
        ObservateurFichierSuiviTRSChangementRoutine = False
        ' NEssai starts at 0, so the file is tried 10 times in all, 99 ms apart (about 0.9 s of
        ' waiting), before the error is logged and reported. Any failure, including the page
        ' display, reruns the whole read.
        NEssai = NEssai + 1
        If NEssai < 10 Then
            If MonFichierLecSuivi IsNot Nothing Then MonFichierLecSuivi.Close()
            System.Threading.Thread.Sleep(99)
            Resume ReReadErr
        End If
        Dim BvMessEr As String
        BvMessEr = Err.Description
        EnregistreLesLogPrg("ERREUR", "Erreur suivante dans le module Module_MenuPrincipal.ObservateurFichierSuiviTRSChangement : " & BvMessEr)
        PubComMessErrStandard24(MethodeEnCours.ReflectedType.Name & "." & MethodeEnCours.Name, varErr, True)


    End Function

    Sub PlacerApplicationDevant()
        '----------------------------------------------------------------------------------------------------------------------------------------

        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg


        ' AppActivate by process Id brings this process's main window forward. With no window, it
        ' throws to the handler.
        AppActivate(Process.GetCurrentProcess().Id)
        Exit Sub


GestionErreurPg:
        Dim varErr As ErrObject = Err()
        Dim MethodeEnCours As MethodBase = MethodBase.GetCurrentMethod()
        PubComMessErrStandard24(MethodeEnCours.ReflectedType.Name & "." & MethodeEnCours.Name, varErr, True)
    End Sub
    Sub QuitterApplication()
        ' FORM1 - Quitter : bouton chgmt de TRS
        '----------------------------------------------------------------------------------------------------------------------------------------

        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg
        ' Logged before End, because End stops the process at once: no form closing events,
        ' Finally blocks or later code run.
        EnregistreLesLogPrg("Suivi", "Fermeture application demandées par l'utilisateur")

        End
        Exit Sub

GestionErreurPg:
        Dim varErr As ErrObject = Err()
        Dim MethodeEnCours As MethodBase = MethodBase.GetCurrentMethod()
        PubComMessErrStandard24(MethodeEnCours.ReflectedType.Name & "." & MethodeEnCours.Name, varErr, True)
    End Sub
    ''' <summary> Sauvegarder paramètres de fonctionnement de l'application.
    ''' </summary>

    Sub SauvegarderParametres()
        'vérifier que le paramètre est à changer pour
        ' la fonction SauvegarderUnParametre
        '----------------------------------------------------------------------------------------------------------------------------------------

        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg

        EnregistreLesLogPrg("Suivi", "Enregistrement des paramètres")

        ' Each call writes only when the value differs from the one already stored.
        SauvegarderUnParametre(PubParamApp.ChemEtNomTabTRSClef, PubParamApp.ChemEtNomTabTRS)
        SauvegarderUnParametre(PubParamApp.FicCodeMacSuiviClef, PubParamApp.FicCodeMacSuivi)

        SauvegarderUnParametre(PubParamApp.ChemEnNomFicLsCodeTRSClef, PubParamApp.ChemEnNomFicLsCodeTRS)
        'codeechange ajoute le 02/02/2023
        SauvegarderUnParametre(PubParamApp.DosEchgeGPSuiviTRSClef, PubParamApp.DosEchgeGPSuiviTRS)
        SauvegarderUnParametre(PubParamApp.DossArcLogClef, PubParamApp.DossArcLog)


        ' The parameter file path is saved only when set, so an empty value never clears one
        ' already stored. "NonDefini" is saved too, and the four codes are saved with it.
        If String.IsNullOrEmpty(PubParamApp.ChemEnNomFicParAppli) = False Then
            'Ajout de la sauvegarde de ChemEnNomFicParAppli puisqu on demande par fichier parametre
            SauvegarderUnParametre(PubParamApp.ChemEnNomFicParAppliClef, PubParamApp.ChemEnNomFicParAppli)
        End If
        If PubParamApp.ChemEnNomFicParAppli = "NonDefini" Then

            SauvegarderUnParametre(PubParamApp.CodeTRSArretClef, PubParamApp.CodeTRSArret)
            SauvegarderUnParametre(PubParamApp.CodeTRSArretNRClef, PubParamApp.CodeTRSArretNR)
            SauvegarderUnParametre(PubParamApp.CodeTRSTravailClef, PubParamApp.CodeTRSTravail)
            SauvegarderUnParametre(PubParamApp.CodeTRSReglageClef, PubParamApp.CodeTRSReglage)
        End If
        Exit Sub

GestionErreurPg:
        Dim varErr As ErrObject = Err()
        Dim MethodeEnCours As MethodBase = MethodBase.GetCurrentMethod()
        PubComMessErrStandard24(MethodeEnCours.ReflectedType.Name & "." & MethodeEnCours.Name, varErr, True)
    End Sub

    ''' <param name="BvNomParam">Nom du paramètre a Sauvegarder</param>
    ''' <param name="BvValeurParam">Valeur du paramètre a Sauvegarder</param>
    Sub SauvegarderUnParametre(ByVal BvNomParam As String, ByVal BvValeurParam As String)
        '----------------------------------------------------------------------------------------------------------------------------------------
        Dim BvValParamEnr As String
        '----------------------------------------------------------------------------------------------------------------------------------------

        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg


        'd'abord on vérifie si le paramètre a changé ou non.
        BvValParamEnr = CStr(Microsoft.Win32.Registry.GetValue(PubParamApp.NomClefSuivTRS25, BvNomParam, ""))
        ' GetValue gives the "" default when the value is missing and Nothing when the key is
        ' missing, which CStr turns into "". Saving an empty string over a missing entry therefore
        ' writes nothing.
        If BvValeurParam = BvValParamEnr Then Exit Sub


        ' SetValue creates the key when missing. NomClefSuivTRS25 must start with a registry root
        ' such as HKEY_CURRENT_USER, or it throws to the handler.
        Microsoft.Win32.Registry.SetValue(PubParamApp.NomClefSuivTRS25, BvNomParam, BvValeurParam)
        Exit Sub

GestionErreurPg:
        Dim varErr As ErrObject = Err()
        Dim MethodeEnCours As MethodBase = MethodBase.GetCurrentMethod()
        PubComMessErrStandard24(MethodeEnCours.ReflectedType.Name & "." & MethodeEnCours.Name, varErr, True)
    End Sub

    Function TRS2016RoutineEcritFichierEchange(ByVal TypeFichier As String, ByVal TexteAEcrire As String, Optional ByRef CheminEtNomFichierEchange As String = "") As Boolean
        '----------------------------------------------------------------------------------------------------------------------------------------
        'Créé le 20.10.2022
        ' Cette fonction permet de créer des fichiers de .Txt d'échange de code machine, opérateurs ou TRS
        '----------------------------------------------------------------------------------------------------------------------------------------
        Dim MonFicStreamWri As StreamWriter
        Dim NomFicEchng As String
        '----------------------------------------------------------------------------------------------------------------------------------------

        If PubComInterceptionErrON Then On Error GoTo GestionErreurPg

        'on s'attache à recherche du nom du fichier à créer
        If Right$(PubParamApp.DosEchgeGPSuiviTRS, 1) = "\" Then
            'on test si la presence d un \ a la fin du DosEchgeGPSuiviTRS
            NomFicEchng = PubParamApp.DosEchgeGPSuiviTRS & TypeFichier & Format(Now(), "yyMMddHHmmss") & ".TXT"
        Else
            ' An empty exchange folder also lands here, giving a path at the root of the current
            ' drive.
            NomFicEchng = PubParamApp.DosEchgeGPSuiviTRS & "\" & TypeFichier & Format(Now(), "yyMMddHHmmss") & ".TXT"
        End If

        ' The name is TypeFichier followed by a 12-digit yyMMddHHmmss stamp and ".TXT". Two calls
        ' of the same type within one second share the name, and the second overwrites the first
        ' since this writer does not append.
        MonFicStreamWri = New StreamWriter(NomFicEchng)

        MonFicStreamWri.WriteLine(TexteAEcrire)
        MonFicStreamWri.Close()
        ' On failure the handler runs and the function returns False, its default.
        Return True
GestionErreurPg:
        If MonFicStreamWri IsNot Nothing Then MonFicStreamWri.Close()
        Dim varErr As ErrObject = Err()
        Dim MethodeEnCours As MethodBase = MethodBase.GetCurrentMethod()
        PubComMessErrStandard24(MethodeEnCours.ReflectedType.Name & "." & MethodeEnCours.Name, varErr, True)
    End Function

End Module
