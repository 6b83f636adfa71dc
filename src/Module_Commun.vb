Module Module_Commun
    Public PubComInterceptionErrON As Boolean
    Public PubVAppRet As String
    Public PubSuiviAPIniON As Boolean ' ON si la clef a été initialisée, il n'y a pas à la relire dans la base de registre
    Public PubNivSuiviAP As Byte ' Indique le niveau de suivi d'application demandé 


    Declare Function WritePrivateProfileStringByKeyName Lib "Kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lplFileName As String) As Long
#Region "Variables publiques "
    Public PubProviderAccess As String
    Public PubComNomClefParamGEDUtil As String = Microsoft.Win32.Registry.CurrentUser.Name & "\Software\Veldania Informatique\ParamGED"
    Public PubProviderAccessClef As String = "ProviderAccess"

    Public PubComTypeApplicationEnCour As Byte ' 1=GED, 2=Module Aide TechniqueVELDANIA, 3=Node JS, 4=Schedule Forms

    Public CheminEtNomFichierLog As String

    ' Gestion du protocole SMTP
    Public PubComUtiliserSSLSMTP As Boolean
    Public Const PubComClefUtiliserSSLSMTP As String = "UtiliserSSLSMTP"
    Public PubComMotDePasseSMTPCrypteON As Boolean
    Public Const PubComClefMotDePasseSMTPCrypteON As String = "MotDePasseSMTPCrypteON"
    Public PubComVersSMTP As Byte ' 0 Normal, 1 à l'ancienne , 23 Version 2023
    Public PubComVersSMTPClef As String = "VersionSMTP" ' 2023 Utiliser VersSMTPAvec2023
    Public PubComStartTTLSSMTP As Boolean ' Avec le port 587 d'OVH c'est STARTTLS
    Public PubComStartTTLSSMTPClef As String = "StartTTLSSMTP"

    ' Serveur pop
    Public PubComMotDePassePOPCrypteON As Boolean
    Public Const PubComClefMotDePassePOPCrypteON As String = "MotDePassePOPCrypteON"

    ' Numéro de port du serveur pop
    Public Const PubComPortPopClef As String = "PortPop"

    Public TempsAttenteEnvoiSMTPEnSecondeParam As Short

#End Region

#Region "Mode Emails VELDANIA"
    Public FinDeLigneAvecPoint As String ' = ".\r\n"
    Public FinDeLigneSansPoint As String '= "\r\n"
#End Region


#Region "Formats de donnée"
    ''' <summary>
    ''' Format de donnée qui contient le format des pièces jointes VELDANIA
    ''' </summary>
    ''' 
    ''' <remarks></remarks>
    Public Structure FormatPieceJointeVELDANIA
        Dim CheminEtNomFichier As String    ' Contient le chemin et le nom d'un fichier à copier 
        Dim NomFichierAIndiquer As String   ' Contient le nom du fichier à indiquer dans l'Email
    End Structure

    ''' <summary>
    ''' Contient une table ou une requête ouverte et son enregistrement courant
    ''' </summary>
    Public Structure GestionTableAccess
        Dim NomTable As String
        Dim Table As DataTable
        Dim Enr As DataRow
        Dim Adaptateur As OleDb.OleDbDataAdapter
        Dim DataSetRetour As DataSet
    End Structure

    ''' <summary>
    ''' Type de serveur de messagerie
    ''' </summary>
    Public Enum PubComEnTpServMail As Integer
        SMTP = 1
        POP = 2
    End Enum

    ''' <summary>
    ''' Paramètres d'un serveur de messagerie
    ''' </summary>
    Public Structure PubComStParamMail
        Dim NomServeur As String
        Dim VersionSMTP As Byte
        Dim NumeroPort As Short
        Dim CompteEmail As String
        Dim MotDePasseEmail As String
        Dim UtiliserSSL As Boolean
        Dim StartTTLS As Boolean
        Dim ParamOK As Boolean
    End Structure

    ''' <summary>
    ''' Résultat de la vérification de l'accès à un dossier
    ''' </summary>
    Public Structure PubComStVerifAccDos
        Dim AccessOK As Boolean
        Dim NbFic As Integer
        Dim NoErreurRet As Integer
    End Structure

    ''' <summary>
    ''' Connexion à une base de données Access
    ''' </summary>
    Public Structure StPubComConBDD
        Dim ChemEtNomBDD As String
        Dim CheminBDD As String
        Dim NomBDD As String
        Dim ConBDD As OleDb.OleDbConnection
        Dim ConOuvON As Boolean
    End Structure

    Public Structure StResultEnvoiMail
        ''' <summary>
        ''' Indique si l'envoi est réussi
        ''' </summary>
        ''' 
        ''' <remarks></remarks>
        Dim EnvoiOK As Boolean

        ''' <summary>
        ''' Indique qu'un problème a été trouvé pour au moins une pièce jointe
        ''' </summary>
        ''' 
        ''' <remarks></remarks>
        Dim PbPieceJointeON As Boolean

        ''' <summary>
        ''' Indique que un problème est apparu dans la suppression de fichier dans le dossier
        ''' </summary>
        ''' 
        ''' <remarks></remarks>
        Dim PbPieceJointeASupON As Boolean

        ''' <summary>
        ''' Indique si l'adresse a été refusé par le serveur destinataire
        ''' </summary>
        Dim AdresseRefuseON As Boolean

        ''' <summary>
        ''' Contient l'erreur renvoyé par Windows
        ''' </summary>
        ''' 
        ''' <remarks></remarks>
        Dim MessErr As String
    End Structure

#End Region

    Public Sub AnalyserTexte(ByRef Tableau() As String, ByRef Ticket As String, ByVal Delimiteur As String, ByRef NbTexte As Integer)
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.AnalyserTexte")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If
        Dim i As Integer

        NbTexte = 0
        For i = LBound(Tableau) To UBound(Tableau)
            Tableau(i) = ExtraitTexteAvecDelimiteur(Ticket, Delimiteur)
            If Not String.IsNullOrEmpty(Tableau(i)) Then
                NbTexte = NbTexte + 1
            End If
        Next
        Exit Sub

ERREUR:
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Commun.AnalyserTexte")
        NbTexte = 0
    End Sub

    Public Function AnneeBisextileON(ByVal DateDeReference As Date) As Boolean
        If (Year(DateDeReference) Mod 4 = 0) And ((Year(DateDeReference) Mod 100 <> 0) Or (Year(DateDeReference) Mod 400 = 0)) Then
            Return True
        Else
            Return False
        End If
    End Function


    Public Sub BoiteMessageVELDANIA(ByVal TexteAAfficher As String, ByVal IconeBoite As MsgBoxStyle, ByVal TitreBoite As String)
        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        If PubComTypeApplicationEnCour = 1 Then
            EnregistrerEvenement(TexteAAfficher)
        Else
            MsgBox(TexteAAfficher, IconeBoite, TitreBoite)
        End If
ERREUR:
    End Sub

#Region "Calcul de date"


    Public Structure CodeDeclencheurType
        Dim CodeDeclencheur As String 'Contient le code identifiant
        Dim TypeDeclencheur As Byte '0=Rien, 1=Date fixe, 2=Tous les jours, 3=Des jours de la semaine, 4=Tous les mois
        Dim DateDebutDeclencheur As Date ' La date donnée pourra être postérieure à la date du jour
        Dim HeureDeclencheur As Date
        Dim LundiON As Boolean
        Dim MardiON As Boolean
        Dim MercrediON As Boolean
        Dim JeudiON As Boolean
        Dim VendrediON As Boolean
        Dim SamediON As Boolean
        Dim DimancheON As Boolean
        Dim Jour01ON As Boolean
        Dim Jour02ON As Boolean
        Dim Jour03ON As Boolean
        Dim Jour04ON As Boolean
        Dim Jour05ON As Boolean
        Dim Jour06ON As Boolean
        Dim Jour07ON As Boolean
        Dim Jour08ON As Boolean
        Dim Jour09ON As Boolean
        Dim Jour10ON As Boolean
        Dim Jour11ON As Boolean
        Dim Jour12ON As Boolean
        Dim Jour13ON As Boolean
        Dim Jour14ON As Boolean
        Dim Jour15ON As Boolean
        Dim Jour16ON As Boolean
        Dim Jour17ON As Boolean
        Dim Jour18ON As Boolean
        Dim Jour19ON As Boolean
        Dim Jour20ON As Boolean
        Dim Jour21ON As Boolean
        Dim Jour22ON As Boolean
        Dim Jour23ON As Boolean
        Dim Jour24ON As Boolean
        Dim Jour25ON As Boolean
        Dim Jour26ON As Boolean
        Dim Jour27ON As Boolean
        Dim Jour28ON As Boolean
        Dim Jour29ON As Boolean
        Dim Jour30ON As Boolean
        Dim Jour31ON As Boolean
        Dim JourDernierON As Boolean
        Dim JanvierON As Boolean
        Dim FevrierON As Boolean
        Dim MarsON As Boolean
        Dim AvrilON As Boolean
        Dim MaiON As Boolean
        Dim JuinON As Boolean
        Dim JuilletON As Boolean
        Dim AoutON As Boolean
        Dim SeptembreON As Boolean
        Dim OctobreON As Boolean
        Dim NovembreON As Boolean
        Dim DecembreON As Boolean
    End Structure

    ''' <summary>
    ''' Fonction qui indique la date et l'heure suivante par rapport à un code déclenchement
    ''' </summary>
    ''' <param name="CodeDeclencheur">Contient le code de déclenchement</param>
    ''' <param name="DateHeureDernier">Contient la date et l'heure du dernier</param>
    ''' <param name="DateDeReference">Contient la date de référence, en général c'est la date du jour pour définir la date suivante. 
    ''' Par exemple pour définir la prochaine sauvegarde, une sauvegarde est réalisée toutes les semaines, le dimanche soir à 19h00.</param>
    ''' <param name="TypeAction">Contient le type d'action. Par exemple : 2 pour indiquer la date du prochain déclenchement, 3 pour savoir 
    ''' si la date et l'heure de référence est dans le passé ou est dans le futur par rapport à la date du déclenchement</param>
    ''' <param name="HeurePrevu">Contient l'heure du prochain déclenchement. Pour utiliser l'heure du code déclencheur, 
    ''' indiquer l'heure "00:00". C'est pour laisser la possibilité de mettre une heure en paramètre différente par 
    ''' rapport à l'heure du code déclencheur.</param>
    ''' <param name="TempsAAjouterEnHeure">Pour ajouter un décalage par rapport à la date du prochain déclenchement.</param>
    ''' <returns>Indique soit la date et l'heure du prochain déclenchement, 
    ''' soit si la date et l'heure de référence et supérieure à la date et l'heure du prochain déclenchement</returns>
    Public Function CalculeDateHeureSuivantCodeDeclencheur(ByRef ConnexionBDD As OleDb.OleDbConnection,
                                                             ByRef TypeAction As Integer,
                                                             ByVal CodeDeclencheur As String,
                                                             ByVal DateHeureDernier As Date,
                                                             ByVal DateDeReference As Date,
                                                             ByVal HeurePrevu As Date,
                                                             ByVal TempsAAjouterEnHeure As Integer,
                                                             ByVal RafraichirON As Boolean) As Object
        Static s_NbEnrTableCodeDeclencheur As Integer
        Static s_TableCodeDeclencheur() As CodeDeclencheurType
        Dim i As Integer

        If RafraichirON Then
            s_NbEnrTableCodeDeclencheur = 0
        End If

        If s_NbEnrTableCodeDeclencheur = 0 Then
            '============================ GESTION DE LA TABLE ET DE LA REQUETE POUR "Table_CodeDeclencheur" - Début ============================
            Dim TexteSelectBDD As String = "SELECT Table_CodeDeclencheur.* FROM Table_CodeDeclencheur ORDER BY Table_CodeDeclencheur.CodeDeclencheur;"
            Dim TabGesEnrCodeDeclencheur As GestionTableAccess

            TabGesEnrCodeDeclencheur = Nothing
            TabGesEnrCodeDeclencheur.NomTable = "Table_CodeDeclencheur"
            If OuvertureTableOuRequeteAccess2016(ConnexionBDD, TabGesEnrCodeDeclencheur, TexteSelectBDD) = False Then
                MsgBox("Problème dans l'ouverture de la table " & TabGesEnrCodeDeclencheur.NomTable, MsgBoxStyle.Critical, "ERREUR")
                Return "ERREUR"
            End If
            s_NbEnrTableCodeDeclencheur = TabGesEnrCodeDeclencheur.Table.Rows.Count
            If s_NbEnrTableCodeDeclencheur = 0 Then
                MsgBox("Pas d'enregistrement dans la Table_CodeDeclencheur", MsgBoxStyle.Critical, "ERREUR")
                Return "ERREUR"
            End If

            ReDim s_TableCodeDeclencheur(s_NbEnrTableCodeDeclencheur)

            ' Gère les enregistrement de l'ancienne base de données
            For i = 0 To s_NbEnrTableCodeDeclencheur - 1
                TabGesEnrCodeDeclencheur.Enr = TabGesEnrCodeDeclencheur.Table.Rows(i)

                s_TableCodeDeclencheur(i + 1).CodeDeclencheur = TabGesEnrCodeDeclencheur.Enr.Item("CodeDeclencheur")
                s_TableCodeDeclencheur(i + 1).TypeDeclencheur = TabGesEnrCodeDeclencheur.Enr.Item("TypeDeclencheur")
                s_TableCodeDeclencheur(i + 1).DateDebutDeclencheur = TabGesEnrCodeDeclencheur.Enr.Item("DateDebutDeclencheur")
                s_TableCodeDeclencheur(i + 1).HeureDeclencheur = TabGesEnrCodeDeclencheur.Enr.Item("HeureDeclencheur")

                s_TableCodeDeclencheur(i + 1).LundiON = TabGesEnrCodeDeclencheur.Enr.Item("LundiON")
                s_TableCodeDeclencheur(i + 1).MardiON = TabGesEnrCodeDeclencheur.Enr.Item("MardiON")
                s_TableCodeDeclencheur(i + 1).MercrediON = TabGesEnrCodeDeclencheur.Enr.Item("MercrediON")
                s_TableCodeDeclencheur(i + 1).JeudiON = TabGesEnrCodeDeclencheur.Enr.Item("JeudiON")
                s_TableCodeDeclencheur(i + 1).VendrediON = TabGesEnrCodeDeclencheur.Enr.Item("VendrediON")
                s_TableCodeDeclencheur(i + 1).SamediON = TabGesEnrCodeDeclencheur.Enr.Item("SamediON")
                s_TableCodeDeclencheur(i + 1).DimancheON = TabGesEnrCodeDeclencheur.Enr.Item("DimancheON")

                s_TableCodeDeclencheur(i + 1).Jour01ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour01ON")
                s_TableCodeDeclencheur(i + 1).Jour02ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour02ON")
                s_TableCodeDeclencheur(i + 1).Jour03ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour03ON")
                s_TableCodeDeclencheur(i + 1).Jour04ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour04ON")
                s_TableCodeDeclencheur(i + 1).Jour05ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour05ON")
                s_TableCodeDeclencheur(i + 1).Jour06ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour06ON")
                s_TableCodeDeclencheur(i + 1).Jour07ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour07ON")
                s_TableCodeDeclencheur(i + 1).Jour08ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour08ON")
                s_TableCodeDeclencheur(i + 1).Jour09ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour09ON")
                s_TableCodeDeclencheur(i + 1).Jour10ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour10ON")
                s_TableCodeDeclencheur(i + 1).Jour11ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour11ON")
                s_TableCodeDeclencheur(i + 1).Jour12ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour12ON")
                s_TableCodeDeclencheur(i + 1).Jour13ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour13ON")
                s_TableCodeDeclencheur(i + 1).Jour14ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour14ON")
                s_TableCodeDeclencheur(i + 1).Jour15ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour15ON")
                s_TableCodeDeclencheur(i + 1).Jour16ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour16ON")
                s_TableCodeDeclencheur(i + 1).Jour17ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour17ON")
                s_TableCodeDeclencheur(i + 1).Jour18ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour18ON")
                s_TableCodeDeclencheur(i + 1).Jour19ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour19ON")
                s_TableCodeDeclencheur(i + 1).Jour20ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour20ON")
                s_TableCodeDeclencheur(i + 1).Jour21ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour21ON")
                s_TableCodeDeclencheur(i + 1).Jour22ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour22ON")
                s_TableCodeDeclencheur(i + 1).Jour23ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour23ON")
                s_TableCodeDeclencheur(i + 1).Jour24ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour24ON")
                s_TableCodeDeclencheur(i + 1).Jour25ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour25ON")
                s_TableCodeDeclencheur(i + 1).Jour26ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour26ON")
                s_TableCodeDeclencheur(i + 1).Jour27ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour27ON")
                s_TableCodeDeclencheur(i + 1).Jour28ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour28ON")
                s_TableCodeDeclencheur(i + 1).Jour29ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour29ON")
                s_TableCodeDeclencheur(i + 1).Jour30ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour30ON")
                s_TableCodeDeclencheur(i + 1).Jour31ON = TabGesEnrCodeDeclencheur.Enr.Item("Jour31ON")
                s_TableCodeDeclencheur(i + 1).JourDernierON = TabGesEnrCodeDeclencheur.Enr.Item("JourDernierON")

                s_TableCodeDeclencheur(i + 1).JanvierON = TabGesEnrCodeDeclencheur.Enr.Item("JanvierON")
                s_TableCodeDeclencheur(i + 1).FevrierON = TabGesEnrCodeDeclencheur.Enr.Item("FevrierON")
                s_TableCodeDeclencheur(i + 1).MarsON = TabGesEnrCodeDeclencheur.Enr.Item("MarsON")
                s_TableCodeDeclencheur(i + 1).AvrilON = TabGesEnrCodeDeclencheur.Enr.Item("AvrilON")
                s_TableCodeDeclencheur(i + 1).MaiON = TabGesEnrCodeDeclencheur.Enr.Item("MaiON")
                s_TableCodeDeclencheur(i + 1).JuinON = TabGesEnrCodeDeclencheur.Enr.Item("JuinON")
                s_TableCodeDeclencheur(i + 1).JuilletON = TabGesEnrCodeDeclencheur.Enr.Item("JuilletON")
                s_TableCodeDeclencheur(i + 1).AoutON = TabGesEnrCodeDeclencheur.Enr.Item("AoutON")
                s_TableCodeDeclencheur(i + 1).SeptembreON = TabGesEnrCodeDeclencheur.Enr.Item("SeptembreON")
                s_TableCodeDeclencheur(i + 1).OctobreON = TabGesEnrCodeDeclencheur.Enr.Item("OctobreON")
                s_TableCodeDeclencheur(i + 1).NovembreON = TabGesEnrCodeDeclencheur.Enr.Item("NovembreON")
                s_TableCodeDeclencheur(i + 1).DecembreON = TabGesEnrCodeDeclencheur.Enr.Item("DecembreON")
            Next
            TabGesEnrCodeDeclencheur.Table.Dispose()
            '============================ GESTION DE LA TABLE ET DE LA REQUETE POUR "Table_CodeDeclencheur" - Fin ============================
        End If

        '============================ Calcule de la date et de l'heure par rapport au code déclencheur - Début ============================
        Dim IndexCodeDeclencheur As Integer ' Indique le numéro du code déclencheur dans le tableau
        Dim DateRet As Date ' Contiendra la date de retour qui dépend du TypeAction
        Dim DateTempMax As Date

        If Not String.IsNullOrEmpty(CodeDeclencheur) Then
            ' Rechercher dans le tableau l'index du code déclencheur 
            IndexCodeDeclencheur = 0
            For i = 1 To s_NbEnrTableCodeDeclencheur
                If UCase(Trim(CodeDeclencheur)) = UCase(Trim(s_TableCodeDeclencheur(i).CodeDeclencheur)) Then
                    IndexCodeDeclencheur = i
                    Exit For
                End If
            Next

            If HeurePrevu = CDate("00:00") Then
                HeurePrevu = s_TableCodeDeclencheur(IndexCodeDeclencheur).HeureDeclencheur

            End If

            If IndexCodeDeclencheur <> 0 Then

                Select Case s_TableCodeDeclencheur(IndexCodeDeclencheur).TypeDeclencheur

                    Case 1 ' Date déterminé

                        DateRet = CStr(s_TableCodeDeclencheur(IndexCodeDeclencheur).DateDebutDeclencheur) & " " & CStr(HeurePrevu)

                    Case 2 ' Tous les jours

                        DateRet = CStr(DateDeReference.Date) & " " & CStr(HeurePrevu)
                        ' Si avant le nouvelle date Then rajouter une journée ;
                        If DateRet < DateHeureDernier Then
                            DateRet = DateAdd(DateInterval.Day, 1, DateRet)
                        End If

                    Case 3 ' Par jour de la semaine, exemple, lundi, mardi, dimanche...

                        ' Définir par défaut la date minimum ;
                        DateTempMax = DateAdd(DateInterval.Year, 100, Now)

                        ' Faire le test pour tous les jours de la semaine (1 à 7)
                        'Etape du Dimanche
                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).DimancheON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 1 - Weekday(DateDeReference, vbSunday), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd(DateInterval.Day, 7, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        'Etape du Lundi
                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).LundiON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 2 - Weekday(DateDeReference, vbSunday), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd(DateInterval.Day, 7, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        'Etape du Mardi
                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).MardiON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 3 - Weekday(DateDeReference, vbSunday), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd(DateInterval.Day, 7, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        'Etape du Mercredi
                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).MercrediON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 4 - Weekday(DateDeReference, vbSunday), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd(DateInterval.Day, 7, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        'Etape du Jeudi
                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).JeudiON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 5 - Weekday(DateDeReference, vbSunday), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd(DateInterval.Day, 7, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        'Etape du Vendredi
                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).VendrediON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 6 - Weekday(DateDeReference, vbSunday), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd(DateInterval.Day, 7, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        'Etape du Samedi
                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).SamediON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 7 - Weekday(DateDeReference, vbSunday), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd(DateInterval.Day, 7, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        ' Retourner la date déterminée dans le minimum ;
                        DateRet = DateTempMax

                    Case 4 ' Par jour du mois, exemple, 01, 02, 03,...31, Dernier

                        ' Définir par défaut la date minimum ;
                        DateTempMax = DateAdd(DateInterval.Year, 100, Now)

                        ' Faire le test pour tous les jours du mois (1 à 31)
                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour01ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 1 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour02ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 2 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour03ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 3 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour04ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 4 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour05ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 5 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour06ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 6 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour07ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 7 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour08ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 8 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour09ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 9 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour10ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 10 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour11ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 11 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour12ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 12 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour13ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 13 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour14ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 14 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour15ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 15 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour16ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 16 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour17ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 17 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour18ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 18 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour19ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 19 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour20ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 20 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour21ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 21 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour22ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 22 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour23ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 23 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour24ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 24 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour25ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 25 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour26ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 26 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour27ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 27 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour28ON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 28 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour29ON Then
                            If Month(DateDeReference) <> 2 Then
                                DateRet = CStr(DateAdd(DateInterval.Day, 29 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                                If DateRet < DateHeureDernier Then
                                    DateRet = DateAdd("m", 1, DateRet)
                                End If
                                CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                            Else
                                ' Vérifier si l'année est bissextile
                                If AnneeBisextileON(DateDeReference) Then
                                    DateRet = CStr(DateAdd(DateInterval.Day, 29 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                                    If DateRet < DateHeureDernier Then
                                        DateRet = DateAdd("m", 1, DateRet)
                                    End If
                                    CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                                End If
                            End If
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour30ON Then
                            If Month(DateDeReference) <> 2 Then
                                DateRet = CStr(DateAdd(DateInterval.Day, 30 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)

                                If DateRet < DateHeureDernier Then
                                    DateRet = DateAdd("m", 1, DateRet)
                                End If
                                CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                            End If
                        End If


                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).Jour31ON Then
                            Select Case Month(DateDeReference)
                                Case 1, 3, 5, 7, 8, 10, 12
                                    DateRet = CStr(DateAdd(DateInterval.Day, 31 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                                    If DateRet < DateHeureDernier Then
                                        DateRet = DateAdd("m", 1, DateRet)
                                    End If
                                    CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                            End Select
                        End If

                        If s_TableCodeDeclencheur(IndexCodeDeclencheur).JourDernierON Then
                            DateRet = CStr(DateAdd(DateInterval.Day, 1 - Microsoft.VisualBasic.Day(DateDeReference), DateDeReference.Date)) & " " & CStr(HeurePrevu)
                            DateRet = DateAdd(DateInterval.Month, 1, DateRet)
                            DateRet = DateAdd(DateInterval.Day, -1, DateRet)
                            If DateRet < DateHeureDernier Then
                                DateRet = DateAdd("m", 1, DateRet)
                            End If
                            CalculeDateHeureSuivantCodeDeclencheurRoutine(DateRet, DateTempMax)
                        End If


                        ' Retourner la date déterminée dans le minimum ;
                        DateRet = DateTempMax
                End Select
            End If
        End If


        '============================ Calcule de la date et de l'heure par rapport au code déclencheur - Fin ============================
        CalculeDateHeureSuivantCodeDeclencheur = ""

        If TempsAAjouterEnHeure > 0 Then
            DateRet = DateAdd(DateInterval.Hour, TempsAAjouterEnHeure, DateRet)
        End If

        ' Indiquer la valeur renvoyé en fonction du type de l'action demandé
        Select Case TypeAction

            Case 2

                ' La date retourné de la date du prochain événement
                CalculeDateHeureSuivantCodeDeclencheur = DateRet

            Case 3


                ' Pour indiquer la date de la fonction 
                ' Par exemple indique si on est plus tard ou avant la prochaine échéance
                ' Le résultat renvoyé est un booléen, VRAI , la date de référence est supérieure à la date du prochain déclanchement
                ' FAUX, la date de référence est inférieure à la date du prochain déclanchement
                ' ;
                If DateDeReference > DateRet Then
                    CalculeDateHeureSuivantCodeDeclencheur = True
                Else
                    CalculeDateHeureSuivantCodeDeclencheur = False
                End If
        End Select
    End Function

    Public Sub CalculeDateHeureSuivantCodeDeclencheurRoutine(ByVal DateCalcul As Date, ByRef DateMin As Date)
        If DateCalcul < DateMin Then
            DateMin = DateCalcul
        End If
    End Sub

#End Region

    Public Function CDateFr(ByVal BvValTxtFr As String) As Date
        Dim TabChaine() As String
        Dim TexteDate As String
        Dim TexteDateEtHeur As String
        Dim CpTpDate As Date
        Dim CpTpHeur As Date

        SuiviAppliVELDANIARoutine22("EnrSuiviNiv20", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.CDateFr")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        TexteDateEtHeur = ""
        BvValTxtFr = Replace(BvValTxtFr, "-", "/")
        BvValTxtFr = Replace(BvValTxtFr, ".", "/")
        If InStr(1, BvValTxtFr, "/") = 0 Then
            Exit Function
        End If
        ' Rechercher l'espace s'il y en a un et séparer la date de l'heure.
        If InStr(1, BvValTxtFr, " ") = 0 Then
            TexteDate = BvValTxtFr
        Else
            TexteDate = Left(BvValTxtFr, InStr(1, BvValTxtFr, " ") - 1)
            TexteDateEtHeur = Right(BvValTxtFr, Len(BvValTxtFr) - InStr(1, BvValTxtFr, " "))
        End If

        TabChaine = Split(TexteDate, "/")
        CpTpDate = DateSerial(TabChaine(2), TabChaine(1), TabChaine(0))

        ' Traiter l'heure
        If String.IsNullOrEmpty(TexteDateEtHeur) = False Then

            TabChaine = Split(TexteDateEtHeur, ":")
            Select Case UBound(TabChaine)
                Case Is >= 2

                    CpTpHeur = TimeSerial(CInt(TabChaine(0)), CInt(TabChaine(1)), CInt(TabChaine(2)))

                Case 1

                    CpTpHeur = TimeSerial(CInt(TabChaine(0)), CInt(TabChaine(1)), 0)
                Case 0

                    CpTpHeur = TimeSerial(CInt(TabChaine(0)), 0, 0)

            End Select

            If CpTpDate = DateSerial(1899, 12, 30) Then
                CpTpDate = CStr(DateSerial(1899, 12, 31)) & " " & CStr(CpTpHeur)
                CpTpDate = DateAdd(DateInterval.Day, -1, CpTpDate)
            Else
                CpTpDate = CStr(CpTpDate) & " " & CStr(CpTpHeur)
            End If
        End If

        CDateFr = CpTpDate
        Exit Function

ERREUR:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Module_Commun.CDateFr")
        Return Date.MinValue
    End Function

    Public Function CompterLesAdresse(ByVal TexteAdresse As String, ByVal Delimiteur As String) As Integer
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.CompterLesAdresse - TexteAdresse : " & TexteAdresse & " - Delimiteur : " & Delimiteur)

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        Dim Compteur As Integer
        Dim ValIncrementation As Integer

        Select Case TexteAdresse
            Case ""
                CompterLesAdresse = 0
                Exit Function

            Case Else
                Dim IndexDelimiteur As Integer

                ' Compter le nombre d'adresse
                IndexDelimiteur = InStr(1, TexteAdresse, Delimiteur)
                Do While IndexDelimiteur <> 0
                    Compteur = Compteur + 1
                    IndexDelimiteur = InStr(IndexDelimiteur + 1, TexteAdresse, Delimiteur)
                Loop

                If Right(TexteAdresse, 1) = Delimiteur Then
                    ValIncrementation = 0
                Else
                    ValIncrementation = 1
                End If

                CompterLesAdresse = Compteur + ValIncrementation
        End Select


        Exit Function

ERREUR:
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Commun.CompterLesAdresse")
        Return 0
    End Function

    ''' <summary>
    ''' Fonction qui convertie un boolean en -1 ou 0
    ''' </summary>
    ''' <param name="BooleanAConvertir">Contient le boolean à convertir</param>
    ''' <returns>Renvoie "-1" pour Vrai et "0" pour Faux, "ERREUR" en cas d'erreur</returns>
    ''' <remarks></remarks>
    Public Function ConvertiUnBooleanEnTexte(ByVal BooleanAConvertir As Boolean) As String
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.ConvertiUnBooleanEnTexte")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        If BooleanAConvertir Then
            Return "-1"
        Else
            Return "0"
        End If

ERREUR:
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "ERREUR")
        Return "ERREUR"
    End Function


    ''' <summary>
    ''' Fonction qui transforme les caractères accentués d'un texte en entités HTML
    ''' </summary>
    ''' <param name="BvTxtOri">Texte à transformer</param>
    ''' <returns>Indique le texte au format HTML</returns>
    Public Function ConvertirTexteEnHTML(ByVal BvTxtOri As String) As String

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If
        Dim BrTxtConv As String

        ' Convertir les caractères des accents
        BrTxtConv = Replace(BvTxtOri, "à", "&agrave;")
        BrTxtConv = Replace(BrTxtConv, "â", "&acirc;")
        BrTxtConv = Replace(BrTxtConv, "ä", "&auml;")
        BrTxtConv = Replace(BrTxtConv, "é", "&eacute;")
        BrTxtConv = Replace(BrTxtConv, "è", "&egrave;")
        BrTxtConv = Replace(BrTxtConv, "ê", "&ecirc;")
        BrTxtConv = Replace(BrTxtConv, "ë", "&euml;")
        BrTxtConv = Replace(BrTxtConv, "î", "&icirc;")
        BrTxtConv = Replace(BrTxtConv, "ï", "&iuml;")
        BrTxtConv = Replace(BrTxtConv, "ô", "&ocirc;")
        BrTxtConv = Replace(BrTxtConv, "ö", "&ouml;")
        BrTxtConv = Replace(BrTxtConv, "ù", "&ugrave;")
        BrTxtConv = Replace(BrTxtConv, "û", "&ucirc;")
        BrTxtConv = Replace(BrTxtConv, "ü", "&uuml;")
        BrTxtConv = Replace(BrTxtConv, "ÿ", "&yuml;")
        BrTxtConv = Replace(BrTxtConv, "ç", "&ccedil;")
        BrTxtConv = Replace(BrTxtConv, "À", "&Agrave;")
        BrTxtConv = Replace(BrTxtConv, "Â", "&Acirc;")
        BrTxtConv = Replace(BrTxtConv, "Ä", "&Auml;")
        BrTxtConv = Replace(BrTxtConv, "É", "&Eacute;")
        BrTxtConv = Replace(BrTxtConv, "È", "&Egrave;")
        BrTxtConv = Replace(BrTxtConv, "Ê", "&Ecirc;")
        BrTxtConv = Replace(BrTxtConv, "Ë", "&Euml;")
        BrTxtConv = Replace(BrTxtConv, "Î", "&Icirc;")
        BrTxtConv = Replace(BrTxtConv, "Ï", "&Iuml;")
        BrTxtConv = Replace(BrTxtConv, "Ô", "&Ocirc;")
        BrTxtConv = Replace(BrTxtConv, "Ö", "&Ouml;")
        BrTxtConv = Replace(BrTxtConv, "Ù", "&Ugrave;")
        BrTxtConv = Replace(BrTxtConv, "Û", "&Ucirc;")
        BrTxtConv = Replace(BrTxtConv, "Ü", "&Uuml;")
        BrTxtConv = Replace(BrTxtConv, "Ÿ", "&Yuml;")
        ConvertirTexteEnHTML = Replace(BrTxtConv, "Ç", "&Ccedil;")
        Exit Function
ERREUR:
        PubComMessErrStandard24(Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & "." & Reflection.MethodBase.GetCurrentMethod().Name, Err)

    End Function
    ''' <summary>
    ''' Fonction qui transforme les textes pour l'utilisation de l'amélioration de texte RichTextBox
    ''' </summary>
    ''' <param name="BvTxtOri">Texte à tranformer pour l'enregistrement automatique d'une RichTextBox</param>
    ''' <returns>Indique le texte Au format RTF</returns>
    Public Function ConvertirTexteEnRTF(ByVal BvTxtOri As String) As String

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If
        Dim BrTxtConv As String

        ' Convertir les caractères des accents
        BrTxtConv = Replace(BvTxtOri, "à", "\'e0")
        BrTxtConv = Replace(BrTxtConv, "â", "\'e2")
        BrTxtConv = Replace(BrTxtConv, "ä", "\'e4")
        BrTxtConv = Replace(BrTxtConv, "é", "\'e9")
        BrTxtConv = Replace(BrTxtConv, "è", "\'e8")
        BrTxtConv = Replace(BrTxtConv, "ê", "\'ea")
        BrTxtConv = Replace(BrTxtConv, "ë", "\'eb")
        BrTxtConv = Replace(BrTxtConv, "î", "\'ee")
        BrTxtConv = Replace(BrTxtConv, "ï", "\'ef")
        BrTxtConv = Replace(BrTxtConv, "ô", "\'f4")
        BrTxtConv = Replace(BrTxtConv, "ö", "\'f6")
        BrTxtConv = Replace(BrTxtConv, "ù", "\'f9")
        BrTxtConv = Replace(BrTxtConv, "û", "\'fb")
        BrTxtConv = Replace(BrTxtConv, "ü", "\'fc")
        BrTxtConv = Replace(BrTxtConv, "ÿ", "\'ff")
        BrTxtConv = Replace(BrTxtConv, "ç", "\'e7")
        BrTxtConv = Replace(BrTxtConv, "À", "\'c0")
        BrTxtConv = Replace(BrTxtConv, "Â", "\'c2")
        BrTxtConv = Replace(BrTxtConv, "Ä", "\'c4")
        BrTxtConv = Replace(BrTxtConv, "É", "\'c9")
        BrTxtConv = Replace(BrTxtConv, "È", "\'c8")
        BrTxtConv = Replace(BrTxtConv, "Ê", "\'ca")
        BrTxtConv = Replace(BrTxtConv, "Ë", "\'cb")
        BrTxtConv = Replace(BrTxtConv, "Î", "\'ce")
        BrTxtConv = Replace(BrTxtConv, "Ï", "\'cf")
        BrTxtConv = Replace(BrTxtConv, "Ô", "\'d4")
        BrTxtConv = Replace(BrTxtConv, "Ö", "\'d6")
        BrTxtConv = Replace(BrTxtConv, "Ù", "\'d9")
        BrTxtConv = Replace(BrTxtConv, "Û", "\'db")
        BrTxtConv = Replace(BrTxtConv, "Ü", "\'dc")
        BrTxtConv = Replace(BrTxtConv, "Ÿ", "\'9f")
        ConvertirTexteEnRTF = Replace(BrTxtConv, "Ç", "\'c7")
        Exit Function
ERREUR:
        PubComMessErrStandard24(Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & "." & Reflection.MethodBase.GetCurrentMethod().Name, Err)

    End Function


    ''' <summary>
    ''' Fonction qui crypt ou Decrypte un texte
    ''' </summary>
    ''' <param name="TxtACrypDecr"> Contient le texte à crypter ou à Décrypter</param>
    ''' <param name="ClfCryp">Contient le texte où se trouve la clef de cryptage ou de décryptage</param>
    ''' <param name="DecrON">Il est à mettre à Vrai si c'est un décryptage</param>
    ''' <returns>Indique le texte crypté ou décrypté</returns>
    ''' <remarks></remarks>
    Public Function CryptDecTexte(ByVal TxtACrypDecr As String, ByVal ClfCryp As String, Optional ByVal DecrON As Boolean = False) As String
        Dim j As Integer
        Dim i As Integer
        Dim Longueur As Integer
        Dim LongueurMdp As Integer
        Dim ModificationTxt As String
        Dim ValAscTxt As Integer
        Dim ValAscMdp As Integer

        LongueurMdp = Len(ClfCryp)
        j = 0
        ModificationTxt = ""

        If DecrON = False Then
            Longueur = Len(TxtACrypDecr)

            For i = 1 To Longueur
                If LongueurMdp = 0 Then
                    ModificationTxt = ModificationTxt & Format(Asc(Mid(TxtACrypDecr, i, 1)), "0000")
                Else
                    j = j + 1
                    If j > LongueurMdp Then j = 1
                    ValAscTxt = Asc(Mid(TxtACrypDecr, i, 1))
                    ValAscMdp = Asc(Mid(ClfCryp, j, 1))
                    ModificationTxt = ModificationTxt & Format(ValAscTxt + ValAscMdp, "0000")
                End If
            Next
        Else ' Si c'est un décriptage Then ;
            Longueur = Len(TxtACrypDecr)

            For i = 1 To Longueur Step 4
                If LongueurMdp = 0 Then
                    ModificationTxt = ModificationTxt & Chr(Val(Mid$(TxtACrypDecr, i, 4)))
                Else
                    j = j + 1
                    If j > LongueurMdp Then j = 1
                    ValAscTxt = Val(Mid(TxtACrypDecr, i, 4))
                    ValAscMdp = Asc(Mid(ClfCryp, j, 1))
                    ModificationTxt = ModificationTxt & Chr(ValAscTxt - ValAscMdp)
                End If
            Next
        End If

        CryptDecTexte = ModificationTxt

    End Function

    ''' <summary>
    ''' Fonction qui renvoie sous forme numéro la semaine annuelle associée à une date passée en argument.
    ''' </summary>
    ''' <param name="JourDonne">Contient la date du jour qui va définir le numéro de la semaine de l'année. La date doit être du type date et heure</param>
    ''' <returns>Le numéro de semaine annuelle.</returns>
    ''' <remarks>Fonction inspirée des bases de connaissances Microsoft.</remarks>
    Public Function DefiniNoSemaine(ByVal JourDonne As Date) As Byte
        Dim CpAjustJour, Cp01Semain, CpAjustJour01Semain As Date
        'AJUSTE LA VALEUR CpAjustJour POUR QU'ELLE SOIT IDENTIQUE A JOURDONNE TOUT EN FAISANT EN SORTE QUE LE JOUR COURANT SOIT UN JEUDI,
        'CECI ENTRAINE QUE CpAjustJour ET JOURDONNE SONT ALORS OBLIGATOIREMENT INCLUS DANS LA MEME SEMAINE
        CpAjustJour = DateAdd("d", (4 - Weekday(JourDonne, vbMonday)), JourDonne)
        'DETERMINE CE QUE SERAIT LE 1ER JANVIER DE CETTE ANNEE, 1ER JOUR D'UNE SEMAINE NORMALE (LUNDI A DIMANCHE)CONTENANT CpAjustJour
        Cp01Semain = DateSerial(Year(CpAjustJour), 1, 4)
        'AJUSTE Cp01Semain POUR QU'IL EST OBLIGATOIREMENT LE LUNDI DE LA MEME SEMAINE NORMALE, PEUT PAS ÊTRE UN LUNDI CONTENANT UN JOUR DE L'ANNEE PRECEDENTE
        CpAjustJour01Semain = DateAdd("d", (1 - Weekday(Cp01Semain, vbMonday)), Cp01Semain)
        'RETOUR A LA NOTION QUE DEBUT SEMAINE EST UN LUNDI, MAIS QUE JOUR 1 PEUT ETRE <1 OU >7,
        'D'OU LA NECESSITE D'EVENTUELLEMENT REDUIRE D'UNE UNITE PUISQU'ON UTILISE Int ET NON Fix,
        'MAIS D'ABORD TESTER SI LA DIFFERENCE EN JOURS EXCEDE LES 364, CAR C'EST QU'ON EST JA DANS L'ANNEE SUIVANTE
        DefiniNoSemaine = Int(Math.Abs(DateDiff("d", CpAjustJour01Semain, CpAjustJour, vbMonday, vbFirstJan1) / 7)) + 1

    End Function

    Public Function DefiniUneDateDansAnnee(ByVal DateData As Date, ByVal Choix As String) As Date
        Dim CpTpTxtChoix As String
        Dim CpTp As Decimal

        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.DefiniUneDateDansAnnee")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        ' Convertion de la valeur en libellé
        CpTp = Year(DateData)
        CpTpTxtChoix = Choix & "/" & Format(CpTp, "0000")

        DefiniUneDateDansAnnee = Convert.ToDateTime(CpTpTxtChoix)
        Exit Function

ERREUR:
        DefiniUneDateDansAnnee = Int(Now())
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Commun.DefiniUneDateDansAnnee")

    End Function

    Public Sub DefiniVariableAvecSautDeLigne()

        ' Par défaut ce sera un retour à la lignes sans menu
        On Error GoTo Erreur
        FinDeLigneAvecPoint = "." & vbCrLf
        FinDeLigneSansPoint = vbCrLf

        Exit Sub

Erreur:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Module_UtilitaireVELDANIA.DefiniVariableAvecSautDeLigne")

    End Sub
    ' <summary>
    ' Cette fonction retire les caractères qui ne désirent pas étre traités.
    ' </summary>
    ' <param name="ChaineAConvertir">
    ' Contient la chaine de caractère à convertir
    ' </param>
    '  <returns>
    '  Indique la chaine sans les caractères à enlever.
    ' </returns>
    '  <remarks></remarks>
    Public Function Dimen(ByVal ChaineAConvertir As String _
                          , Optional ByVal IgnoreEspace As Boolean = False _
                          , Optional ByVal IgnoreCrLFON As Boolean = False) As String

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        ' Chaine de caractére qui sera renvoyée modifiée

        Dim EnrDestinationDiMen As String
        Dim TpCar As String
        Dim TpAggi As Integer
        Dim i As Integer
        Dim EnlCarON As Boolean

        ChaineAConvertir = LTrim(RTrim(ChaineAConvertir))
        EnrDestinationDiMen = ""
        For i = 1 To Len(ChaineAConvertir)
            ' Récupérer un caractère
            TpCar = Mid(ChaineAConvertir, i, 1)
            TpAggi = Asc(TpCar)

            If IgnoreCrLFON Then
                If TpAggi = 10 Or TpAggi = 13 Then
                    EnlCarON = True
                Else
                    EnlCarON = False
                End If
            Else
                EnlCarON = False
            End If

            If EnlCarON = False Then
                If IgnoreEspace Then
                    Select Case TpAggi
                        Case 0, 5
                        Case Else
                            EnrDestinationDiMen = EnrDestinationDiMen & TpCar
                    End Select
                Else
                    ' La valeur se trouve dans le tableau 
                    If TpCar <> Chr(0) And TpCar <> Chr(255) And TpCar <> " " Then
                        EnrDestinationDiMen = EnrDestinationDiMen & TpCar
                    End If
                End If
            End If

        Next

        Return EnrDestinationDiMen

ERREUR:
        Dimen = ""
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Commune.Dimen")

    End Function

    Public Function EnleveCaractereDansChaine(ByVal ChaineATraiter As String, ByVal CaractereAEnlever As String) As String
        Dim SortieChaine As String
        Dim TpCar As String
        Dim i, j As Integer
        Dim ToucheConserveeON As Boolean

        On Error GoTo ERREUR

        If Len(ChaineATraiter) = 0 Then
            Return ""
        End If
        ' Si le caractére à enlever est vide, donc aucun caractère à enlever
        If Len(CaractereAEnlever) = 0 Then
            Return ChaineATraiter
        End If

        ' Parcourir chaque caractère de la chaine de caractère à traiter
        SortieChaine = ""
        For i = 1 To Len(ChaineATraiter)
            TpCar = Mid(ChaineATraiter, i, 1)
            ToucheConserveeON = True

            For j = 1 To Len(CaractereAEnlever)
                ' Si le caractère à traiter fait partie des caractères à enlever
                If TpCar = Mid(CaractereAEnlever, j, 1) Then
                    ToucheConserveeON = False
                    Exit For
                End If
            Next

            If ToucheConserveeON Then
                SortieChaine = SortieChaine & TpCar
            End If
        Next

        Return SortieChaine

ERREUR:
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Commun.EnleveCaractereDansChaine")

    End Function
    ''' <summary>
    ''' Enregistre dans un fichier texte le texte dans il suffit à passer en paramètre
    ''' </summary>
    ''' <param name="EvenementAEnregistrer">Indique l'événement à enregistrer</param>
    ''' <remarks>Le système gére l'enregistrement dans un fichier texte de façon orienté évènement</remarks>
    Public Sub EnregistrerEvenement(ByVal EvenementAEnregistrer As String)
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.EnregistrerEvenement")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        ' Ajouter l'événement à la fin du fichier
        Dim NoCanal As Integer

        NoCanal = FreeFile()

        FileOpen(NoCanal, CheminEtNomFichierLog, OpenMode.Append, OpenAccess.Default, OpenShare.Shared, 1)
        PrintLine(NoCanal, Format(Now, "dd/MM/yyyy HH:mm:ss") & " : " & EvenementAEnregistrer)
        FileClose(NoCanal)

ERREUR:
    End Sub

    ''' <summary>
    ''' Fonction d'enregistrement d'un paramètre dans un fichier Ini existant, sans modification de la structure du fichier
    ''' </summary>
    ''' <param name="CheminEtNomFichier">Contient le chemin et le nom du fichier ini</param>
    ''' <param name="NomSection">Contient le nom de la section</param>
    ''' <param name="NomClef">Contient le nom de la clef</param>
    ''' <param name="Valeur">Contient la valeur de la clef</param>
    ''' <param name="NePasVoirErreurON">Si cette variable est à Vrai sera ignorée toutes les messages d'erreur liés au fichier </param>
    ''' <returns>Indique Vrai si l'enregistrement s'est correctement passé, sinon renvoyer Faux</returns>
    Public Function EnregistrerParametreDansFichierIni(ByVal CheminEtNomFichier As String, ByVal NomSection As String, ByVal NomClef As String, ByVal Valeur As String, Optional ByVal NePasVoirErreurON As Boolean = False) As Boolean
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.EnregistrerParametreDansFichierIni")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        ' Vérifier la conformité des paramètres
        If String.IsNullOrEmpty(CheminEtNomFichier) Then
            EnregistrerParametreDansFichierIni = False
            If NePasVoirErreurON = False Then
                MsgBox("Il manque le nom du fichier!", MsgBoxStyle.Critical, "Module_Commun.EnregistrerParametreDansFichierIni")
            End If
            Exit Function
        End If

        If String.IsNullOrEmpty(NomSection) Then
            EnregistrerParametreDansFichierIni = False
            If NePasVoirErreurON = False Then
                MsgBox("Il manque le nom de la section!", MsgBoxStyle.Critical, "Module_Commun.EnregistrerParametreDansFichierIni")
            End If
            Exit Function
        End If

        If String.IsNullOrEmpty(NomClef) Then
            EnregistrerParametreDansFichierIni = False
            If NePasVoirErreurON = False Then
                MsgBox("Il manque le nom de la clef!", MsgBoxStyle.Critical, "Module_Commun.EnregistrerParametreDansFichierIni")
            End If
            Exit Function
        End If

        If String.IsNullOrEmpty(Valeur) Then
            EnregistrerParametreDansFichierIni = False
            If NePasVoirErreurON = False Then
                MsgBox("Il manque la valeur", MsgBoxStyle.Critical, "Module_Commun.EnregistrerParametreDansFichierIni")
            End If
            Exit Function
        End If

        ' Enregistrer le paramètre
        Dim Retour As Long
        Retour = WritePrivateProfileStringByKeyName(NomSection, NomClef, Valeur, CheminEtNomFichier)

        If Retour = 0 Then
            EnregistrerParametreDansFichierIni = False
            If NePasVoirErreurON = False Then
                MsgBox("Erreur lors de l'enregistrement des paramètres", MsgBoxStyle.Critical, "Module_Commun.EnregistrerParametreDansFichierIni")
            End If
        Else
            Return True
        End If

        Exit Function

ERREUR:
        EnregistrerParametreDansFichierIni = False
        If NePasVoirErreurON = False Then
            MsgBox(Err.Description, MsgBoxStyle.Critical, "Module_Commun.EnregistrerParametreDansFichierIni")
        End If
    End Function

    ''' <summary>
    ''' Permet la création d'un fichier ML (Mail par fichier) déposé dans le dossier du service d'Email qui se charge de l'envoi
    ''' </summary>
    ''' <param name="Expediteur">Contient l'Email de l'expéditeur</param>
    ''' <param name="Destinataire">Contient le ou les Emails séparés par un ';' du destinataire</param>
    ''' <param name="DestinataireCopie">Contient le ou les Emails du destinataire en copie. Les adresses sont séparés par un ';'</param>
    ''' <param name="DestinataireCopieInvisible">Contient le ou les Emails du destinataire en copie invisible. Les adresses sont séparés par un ';'</param>
    ''' <param name="ObjetMessage">Contient l'objet du message</param>
    ''' <param name="CorpsMessage">Contient le corps du message</param>
    ''' <param name="NbPieceJointe">Indique le nombre de pièce jointe à faire suivre par Email</param>
    ''' <param name="ListeFichierPieceJointe">Contient le tableau des pièces jointes à faire suivre par Email</param>
    ''' <param name="NbPieceJointeASup">Indique le nombre de pièce jointe à supprimer après l'envoi</param>
    ''' <param name="ListeFichierPieceJointeASup">Contient le tableau des pièces jointes à supprimer après l'envoi</param>
    ''' <param name="NePasVoirMessageErreur">Ne pas voir les messages d'erreur si c'est à Vrai</param>
    ''' <returns>Indique Vrai si la création du fichier a réussi, sinon renvoie Faux.</returns>
    ''' <remarks></remarks>
    Public Function EnvoiEmailAvecSynchroVELDANIA(ByVal Expediteur As String, ByVal Destinataire As String, ByVal DestinataireCopie As String, ByVal DestinataireCopieInvisible As String, ByVal ObjetMessage As String, ByVal CorpsMessage As String, ByVal NbPieceJointe As Integer, ByRef ListeFichierPieceJointe() As String, ByVal NbPieceJointeASup As Integer, ByRef ListeFichierPieceJointeASup() As String, ByVal NePasVoirMessageErreur As Boolean, Optional ByVal Importance As System.Net.Mail.MailPriority = Net.Mail.MailPriority.Normal, Optional ByVal NePasEnvoyerLeDouble As Boolean = False) As Boolean
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.EnvoiEmailAvecSynchroVELDANIA")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If
        ' Rechercher le chemin du service d'Email avec la synchronisation
        Const BvCleParamNomServeurVELDANIA As String = "DossierFichierMail"
        Dim BvCheminFichierEmail As String
        Dim CheminEtNomFichierEmail As String
        Dim i As Integer

        BvCheminFichierEmail = TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, BvCleParamNomServeurVELDANIA, ""))
        If String.IsNullOrEmpty(BvCheminFichierEmail) Then
            If NePasVoirMessageErreur = False Then
                BoiteMessageVELDANIA("Impossible de trouver le chemin pour le service VELDANIA!", MsgBoxStyle.Critical, "ERREUR")
            End If
            Return False
        End If

        ' Créer le fichier d'Email
        If Right(BvCheminFichierEmail, 1) = "\" Then
            CheminEtNomFichierEmail = BvCheminFichierEmail & Format(Now, "MMddHHmmss") & ".ML"
        Else
            CheminEtNomFichierEmail = BvCheminFichierEmail & "\" & Format(Now, "MMddHHmmss") & ".ML"
        End If
        ' A message queued in the same second as another gets a counter, so neither file is overwritten.
        Dim NomSansExtension As String = Left(CheminEtNomFichierEmail, Len(CheminEtNomFichierEmail) - 3)
        i = 0
        Do While System.IO.File.Exists(CheminEtNomFichierEmail)
            i = i + 1
            CheminEtNomFichierEmail = NomSansExtension & "_" & i & ".ML"
        Loop

        'Entrer le texte dans le nouveau fichier créé
        Dim Texte As String
        Texte = "[Expediteur]" & vbCrLf
        Texte = Texte & Expediteur & vbCrLf
        Texte = Texte & "[Destinataire]" & vbCrLf
        Texte = Texte & Destinataire & vbCrLf

        ' S'il y a un ou des destinataires en copie Then l'indiquer
        If String.IsNullOrEmpty(DestinataireCopie) = False Then
            Texte = Texte & "[DestinataireCopie]" & vbCrLf
            Texte = Texte & DestinataireCopie & vbCrLf
        End If

        If String.IsNullOrEmpty(DestinataireCopieInvisible) = False Then
            Texte = Texte & "[DestinataireCopieInvisible]" & vbCrLf
            Texte = Texte & DestinataireCopieInvisible & vbCrLf
        End If

        ' Faire le traitement normal d'ajout de pièce jointe

        If NbPieceJointe > 0 Then
            Texte = Texte & "[PieceJointe]" & vbCrLf
            ' Rechercher s'il y a une pièce jointe
            For i = 1 To NbPieceJointe

                'Entrer le nom du fichier de piéce jointe ;
                Texte = Texte & ListeFichierPieceJointe(i) & vbCrLf

            Next
        End If

        If NbPieceJointeASup > 0 Then
            Texte = Texte & "[PieceJointeSup]" & vbCrLf
            ' Rechercher s'il y a une pièce jointe
            For i = 1 To NbPieceJointeASup
                'Entrer le nom du fichier de piéce jointe ;
                Texte = Texte & ListeFichierPieceJointeASup(i) & vbCrLf
            Next
        End If

        If Importance <> Net.Mail.MailPriority.Normal Then
            Texte = Texte & "[Importance]" & vbCrLf

            Select Case Importance

                Case Net.Mail.MailPriority.Low

                    ' Indique le mode Faible pour l'Email à envoyer
                    Texte = Texte & "1" & vbCrLf

                Case Net.Mail.MailPriority.High

                    ' Indique le mode Fort pour l'Email à envoyer
                    Texte = Texte & "2" & vbCrLf

            End Select
        End If

        If NePasEnvoyerLeDouble Then
            Texte = Texte & "[NePasEnvoyerCopie]" & vbCrLf
            Texte = Texte & "1" & vbCrLf

        End If


        ' Rajouter l'objet et le corps du message
        If String.IsNullOrEmpty(ObjetMessage) = False Then
            Texte = Texte & "[ObjetMessage]" & vbCrLf
            Texte = Texte & ObjetMessage & vbCrLf
        End If

        If String.IsNullOrEmpty(CorpsMessage) = False Then
            Texte = Texte & "[CorpsMessage]" & vbCrLf
            Texte = Texte & CorpsMessage & vbCrLf
        End If

        ' Enregistrer le message
        Dim MonFic As New System.IO.StreamWriter(CheminEtNomFichierEmail)
        MonFic.WriteLine(Texte)
        MonFic.Close()

        Return True

ERREUR:
        If NePasVoirMessageErreur = False Then
            BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Commun.EnvoiEmailAvecServiceVELDANIA")
        End If
        Return False
    End Function
    ''' <summary>
    ''' Procedure gére l'envoi d'un Email en trouvant tous les paramètres SMTP de Windows ou de l'application
    ''' </summary>
    ''' <param name="BvParSMTP">Indique les paramètres de l'application pour réaliser l'envoi de l'Email</param>
    ''' <param name="Expediteur">Contient l'Email de l'expéditeur</param>
    ''' <param name="Destinataire">Contient le ou les Emails du destinataire. Les adresses sont séparés par un ';'</param>
    ''' <param name="DestinataireCopie">Contient le ou les Emails du destinataire en copie. Les adresses sont séparés par un ';'</param>
    ''' <param name="DestinataireCopieInvisible">Contient le ou les Emails du destinataire en copie invisible. Les adresses sont séparés par un ';'</param>
    ''' <param name="ObjetMessage">Contient l'objet du message</param>
    ''' <param name="CorpsMessage">Contient le corps du message</param>
    ''' <param name="NbPieceJointe">Indique le nombre de pièce jointe à faire suivre par Email</param>
    ''' <param name="ListeFichierPieceJointe">Contient le tableau des pièces jointes à faire suivre par Email</param>
    ''' <param name="NbPieceJointeASup">Indique le nombre de pièce jointe à faire suivre par Email puis à supprimer</param>
    ''' <param name="ListeFichierPieceJointeASup">Contient le tableau des pièces jointes à faire suivre puis à supprimer</param>
    ''' <param name="BvNePasVoirMessErr">Si ce paramètre est à Vrai, les affichages de message d'erreur ne seront pas affichés</param>
    ''' <param name="MessagesErreurs">Contient les messages d'erreur, permet à la fonction d'indiquer d'éventuels problèmes non visibles par un MsgBox</param>
    ''' <param name="EnvoiCorpsEnHTMLON">Indique par défaut le corps du message est au format Texte, mettre ce paramètre à Vrai, si le corps du message doit etre en HTML</param>
    ''' <param name="Importance">Indique l'importance de l'Email</param>
    ''' <returns>Indique un enregistement contenant le résultat de l'envoi des Emails</returns>
    ''' <remarks></remarks>
    Public Function EnvoyerEmailAuto(ByVal BvParSMTP As PubComStParamMail, ByVal Expediteur As String, ByVal Destinataire As String, ByVal DestinataireCopie As String, ByVal DestinataireCopieInvisible As String, ByVal ObjetMessage As String, ByVal CorpsMessage As String, ByVal NbPieceJointe As Short, ByVal ListeFichierPieceJointe() As FormatPieceJointeVELDANIA, ByVal NbPieceJointeASup As Short, ByVal ListeFichierPieceJointeASup() As FormatPieceJointeVELDANIA, ByVal BvNePasVoirMessErr As Boolean, ByRef MessagesErreurs As String, Optional ByVal EnvoiCorpsEnHTMLON As Boolean = False, Optional ByVal Importance As System.Net.Mail.MailPriority = Net.Mail.MailPriority.Normal) As StResultEnvoiMail
        Dim MesTpErr As String

        EnvoyerEmailAuto.EnvoiOK = False

        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.EnvoyerEmailAuto" & " - Expediteur : " & Expediteur & " - Destinataire : " & Destinataire & " - ObjetMessage : " & ObjetMessage)

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        If PubComVersSMTP = 0 Then
            Dim BvValIniVersionSMTP As String
            BvValIniVersionSMTP = TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, PubComVersSMTPClef, ""))
            If BvValIniVersionSMTP = "" Then
                PubComVersSMTP = 1
            ElseIf Val(BvValIniVersionSMTP) = 0 Then
                PubComVersSMTP = 1
            Else
                PubComVersSMTP = Val(BvValIniVersionSMTP)
            End If
        End If
        Select Case PubComVersSMTP
            Case 1
                ' Le paramètre StartTTLs est défini donc fonctionnement avec l'accès au serveur SMTP par la DLL MailKit
                If BvParSMTP.StartTTLS Then
                    Return EnvoyerEmailAutoV23(BvParSMTP, Expediteur, Destinataire, DestinataireCopie, DestinataireCopieInvisible, ObjetMessage, CorpsMessage, NbPieceJointe, ListeFichierPieceJointe, NbPieceJointeASup, ListeFichierPieceJointeASup, BvNePasVoirMessErr, MessagesErreurs, EnvoiCorpsEnHTMLON, Importance)
                Else
                    Return EnvoyerEmailAutoOri(BvParSMTP, Expediteur, Destinataire, DestinataireCopie, DestinataireCopieInvisible, ObjetMessage, CorpsMessage, NbPieceJointe, ListeFichierPieceJointe, NbPieceJointeASup, ListeFichierPieceJointeASup, BvNePasVoirMessErr, MessagesErreurs, EnvoiCorpsEnHTMLON, Importance)
                End If
            Case 23
                Return EnvoyerEmailAutoV23(BvParSMTP, Expediteur, Destinataire, DestinataireCopie, DestinataireCopieInvisible, ObjetMessage, CorpsMessage, NbPieceJointe, ListeFichierPieceJointe, NbPieceJointeASup, ListeFichierPieceJointeASup, BvNePasVoirMessErr, MessagesErreurs, EnvoiCorpsEnHTMLON, Importance)

            Case Else
                MesTpErr = "Impossible de trouver le type de version SMTP, voir la clef : " & PubComVersSMTPClef
                If TestVide2(MessagesErreurs) = "" Then
                    MessagesErreurs = MesTpErr
                Else
                    MessagesErreurs = MessagesErreurs & vbCr & vbCrLf & MesTpErr
                End If
                EnregistreLesLogPrg("ERREUR", MessagesErreurs)
                EnvoyerEmailAuto.EnvoiOK = False
                EnvoyerEmailAuto.MessErr = MesTpErr

                Return EnvoyerEmailAuto
        End Select
ERREUR:
        MesTpErr = "L'erreur suivante s'est produite " & Err.Description & " dans le Module_Commun.EnvoyerEmailAutoOri"
        If BvNePasVoirMessErr = False Then
            BoiteMessageVELDANIA(MesTpErr, MsgBoxStyle.Critical, "Module_Commun.EnvoiEmailAuto")
        End If
        If TestVide2(MessagesErreurs) = "" Then
            MessagesErreurs = MesTpErr
        Else
            MessagesErreurs = MessagesErreurs & vbCr & vbCrLf & MesTpErr
        End If
        EnregistreLesLogPrg("ERREUR", MessagesErreurs)

        EnvoyerEmailAuto.EnvoiOK = False
        EnvoyerEmailAuto.MessErr = MesTpErr

    End Function
    ''' <summary>
    ''' Procedure gére l'envoi d'un Email en trouvant tous les paramètres SMTP de Windows ou de l'application
    ''' </summary>
    ''' <param name="BvParSMTP">Indique les paramètres SMTP</param>
    ''' <param name="Expediteur">Contient l'Email de l'expéditeur</param>
    ''' <param name="Destinataire">Contient le ou les Emails du destinataire. Les adresses sont séparés par un ';'</param>
    ''' <param name="DestinataireCopie">Contient le ou les Emails du destinataire en copie. Les adresses sont séparés par un ';'</param>
    ''' <param name="DestinataireCopieInvisible">Contient le ou les Emails du destinataire en copie invisible. Les adresses sont séparés par un ';'</param>
    ''' <param name="ObjetMessage">Contient l'objet du message</param>
    ''' <param name="CorpsMessage">Contient le corps du message</param>
    ''' <param name="NbPieceJointe">Indique le nombre de pièce jointe à faire suivre par Email</param>
    ''' <param name="ListeFichierPieceJointe">Contient le tableau des pièces jointes à faire suivre par Email</param>
    ''' <param name="NbPieceJointeASup">Indique le nombre de pièce jointe à faire suivre par Email puis à supprimer</param>
    ''' <param name="ListeFichierPieceJointeASup">Contient le tableau des pièces jointes à faire suivre puis à supprimer</param>
    ''' <param name="BvNePasVoirMessErr">Si ce paramètre est à Vrai, les affichages de message d'erreur ne seront pas affichés</param>
    ''' <param name="BrMessagesErreurs">Contient les messages d'erreur, permet à la fonction d'indiquer d'éventuels problèmes non visibles par un MsgBox</param>
    ''' <param name="BvEnvoiCorpsEnHTMLON">Indique par défaut le corps du message est au format Texte, mettre ce paramètre à Vrai, si le corps du message est en HTML</param>
    ''' <param name="BvImportance">Indique l'importance de l'Email</param>
    ''' <returns>Indique un enregistement contenant le résultat de l'envoi des Emails</returns>
    ''' <remarks></remarks>
    Public Function EnvoyerEmailAutoOri(ByVal BvParSMTP As PubComStParamMail, ByVal Expediteur As String, ByVal Destinataire As String, ByVal DestinataireCopie As String, ByVal DestinataireCopieInvisible As String, ByVal ObjetMessage As String, ByVal CorpsMessage As String, ByVal NbPieceJointe As Short, ByVal ListeFichierPieceJointe() As FormatPieceJointeVELDANIA, ByVal NbPieceJointeASup As Short, ByVal ListeFichierPieceJointeASup() As FormatPieceJointeVELDANIA, ByVal BvNePasVoirMessErr As Boolean, ByRef BrMessagesErreurs As String, ByVal BvEnvoiCorpsEnHTMLON As Boolean, ByVal BvImportance As System.Net.Mail.MailPriority) As StResultEnvoiMail
        Dim i, NbAdrListeDest As Integer
        Dim TablechaineAdr() As String
        Dim NbElement As Integer
        Dim FichierPieceJointe As String
        Dim MesTpErr As String

        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.EnvoyerEmailAutoOri" & " - Expediteur : " & Expediteur & " - Destinataire : " & Destinataire & " - ObjetMessage : " & ObjetMessage)

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        Dim monServeurSMTP As New System.Net.Mail.SmtpClient
        Dim maConnexion As System.Net.NetworkCredential
        Dim monMessage As System.Net.Mail.MailMessage

        monServeurSMTP.Host = BvParSMTP.NomServeur
        monServeurSMTP.Port = BvParSMTP.NumeroPort
        monServeurSMTP.EnableSsl = BvParSMTP.UtiliserSSL

        maConnexion = New System.Net.NetworkCredential(BvParSMTP.CompteEmail, BvParSMTP.MotDePasseEmail)

        monMessage = New System.Net.Mail.MailMessage()
        monMessage.From = New System.Net.Mail.MailAddress(Expediteur)
        monMessage.Sender = New System.Net.Mail.MailAddress(Expediteur)
        If BvEnvoiCorpsEnHTMLON Then
            monMessage.IsBodyHtml = True
        End If


        monServeurSMTP.UseDefaultCredentials = False
        monServeurSMTP.Credentials = maConnexion

        '###################### GESTION DU DESTINATAIRE - DEBUT ###############################
        If Not String.IsNullOrEmpty(Destinataire) Then
            ' Déterminer la liste des adresses
            NbAdrListeDest = CompterLesAdresse(Destinataire, ";")

            If NbAdrListeDest <> 0 Then
                ReDim TablechaineAdr(NbAdrListeDest)
                AnalyserTexte(TablechaineAdr, Destinataire, ";", NbElement)

                For i = 0 To NbAdrListeDest - 1
                    monMessage.To.Add(TablechaineAdr(i))
                Next
            End If
        End If
        '###################### GESTION DU DESTINATAIRE - FIN #################################

        '###################### GESTION DU DESTINATAIRE EN COPIE - DEBUT ######################
        If String.IsNullOrEmpty(DestinataireCopie) = False Then
            ' Déterminer la liste des adresses
            NbAdrListeDest = CompterLesAdresse(DestinataireCopie, ";")

            If NbAdrListeDest <> 0 Then
                ReDim TablechaineAdr(NbAdrListeDest)
                AnalyserTexte(TablechaineAdr, DestinataireCopie, ";", NbElement)

                For i = 0 To NbAdrListeDest - 1
                    monMessage.CC.Add(TablechaineAdr(i))
                Next
            End If
        End If
        '###################### GESTION DU DESTINATAIRE EN COPIE - FIN ########################
        '###################### GESTION DU DESTINATAIRE EN COPIE INVISIBLE- DEBUT ######################
        If String.IsNullOrEmpty(DestinataireCopieInvisible) = False Then
            ' Déterminer la liste des adresses
            NbAdrListeDest = CompterLesAdresse(DestinataireCopieInvisible, ";")

            If NbAdrListeDest <> 0 Then
                ReDim TablechaineAdr(NbAdrListeDest)
                AnalyserTexte(TablechaineAdr, DestinataireCopieInvisible, ";", NbElement)

                For i = 0 To NbAdrListeDest - 1
                    monMessage.Bcc.Add(TablechaineAdr(i))
                Next
            End If
        End If
        '###################### GESTION DU DESTINATAIRE EN COPIE INVISIBLE - FIN ######################

        monMessage.Subject = ObjetMessage
        monMessage.Body = CorpsMessage


        For i = 1 To NbPieceJointe

            FichierPieceJointe = ListeFichierPieceJointe(i).CheminEtNomFichier
            If My.Computer.FileSystem.GetFileInfo(FichierPieceJointe).Exists = False Then
                MesTpErr = "La pièce jointe suivante n'a pas été trouvée, impossible d'envoyer l'Email : " & FichierPieceJointe
                If BvNePasVoirMessErr = False Then
                    BoiteMessageVELDANIA(MesTpErr, MsgBoxStyle.Critical, "Module_Commun.EnvoyerEmailAutoOri")
                End If
                If String.IsNullOrEmpty(BrMessagesErreurs) Then
                    BrMessagesErreurs = MesTpErr
                Else
                    BrMessagesErreurs = BrMessagesErreurs & vbCr & vbCrLf & MesTpErr
                End If
                EnvoyerEmailAutoOri.PbPieceJointeON = True
                EnvoyerEmailAutoOri.EnvoiOK = False
                monMessage.Dispose()
                Exit Function
            End If

            monMessage.Attachments.Add(New System.Net.Mail.Attachment(FichierPieceJointe) With {
                                       .Name = ListeFichierPieceJointe(i).NomFichierAIndiquer})
        Next

        For i = 1 To NbPieceJointeASup

            FichierPieceJointe = ListeFichierPieceJointeASup(i).CheminEtNomFichier

            If My.Computer.FileSystem.GetFileInfo(FichierPieceJointe).Exists = False Then
                MesTpErr = "La pièce jointe suivante n'a pas été trouvée, impossible d'envoyer l'Email : " & FichierPieceJointe
                If BvNePasVoirMessErr = False Then
                    BoiteMessageVELDANIA(MesTpErr, MsgBoxStyle.Critical, "Module_Commun.EnvoyerEmailAutoOri")
                End If

                If TestVide2(BrMessagesErreurs) = "" Then
                    BrMessagesErreurs = MesTpErr
                Else
                    BrMessagesErreurs = BrMessagesErreurs & vbCr & vbCrLf & MesTpErr
                End If
                EnvoyerEmailAutoOri.PbPieceJointeASupON = True
                EnvoyerEmailAutoOri.EnvoiOK = False
                monMessage.Dispose()
                Exit Function
            End If
            monMessage.Attachments.Add(New System.Net.Mail.Attachment(FichierPieceJointe) With {
                                       .Name = ListeFichierPieceJointeASup(i).NomFichierAIndiquer})
        Next

        If TempsAttenteEnvoiSMTPEnSecondeParam <> 0 Then
            monServeurSMTP.Timeout = TempsAttenteEnvoiSMTPEnSecondeParam * 1000
        End If

        monMessage.Priority = BvImportance
        monServeurSMTP.Send(monMessage)


        monMessage.Dispose()
        monServeurSMTP.Dispose()

        EnvoyerEmailAutoOri.EnvoiOK = True

        Exit Function

ERREUR:
        MesTpErr = "L'erreur suivante s'est produite " & Err.Description & " dans le Module_Commun.EnvoyerEmailAutoOri"

        If InStr(MesTpErr, "address rejected") > 0 Then
            EnvoyerEmailAutoOri.AdresseRefuseON = True
        End If

        If BvNePasVoirMessErr = False Then
            BoiteMessageVELDANIA(MesTpErr, MsgBoxStyle.Critical, "Module_Commun.EnvoyerEmailAutoOri")
        End If
        If TestVide2(BrMessagesErreurs) = "" Then
            BrMessagesErreurs = MesTpErr
        Else
            BrMessagesErreurs = BrMessagesErreurs & vbCr & vbCrLf & MesTpErr
        End If
        EnvoyerEmailAutoOri.EnvoiOK = False
        EnvoyerEmailAutoOri.MessErr = MesTpErr
        If monMessage IsNot Nothing Then monMessage.Dispose()
    End Function
    ''' <summary>
    ''' Procedure gére l'envoi d'un Email en trouvant tous les paramètres SMTP de Windows ou de l'application
    ''' </summary>
    ''' <param name="BvParSMTP">Indique les paramètres SMTP</param>
    ''' <param name="Expediteur">Contient l'Email de l'expéditeur</param>
    ''' <param name="Destinataire">Contient le ou les Emails du destinataire. Les adresses sont séparés par un ';'</param>
    ''' <param name="DestinataireCopie">Contient le ou les Emails du destinataire en copie. Les adresses sont séparés par un ';'</param>
    ''' <param name="DestinataireCopieInvisible">Contient le ou les Emails du destinataire en copie invisible. Les adresses sont séparés par un ';'</param>
    ''' <param name="ObjetMessage">Contient l'objet du message</param>
    ''' <param name="CorpsMessage">Contient le corps du message</param>
    ''' <param name="NbPieceJointe">Indique le nombre de pièce jointe à faire suivre par Email</param>
    ''' <param name="ListeFichierPieceJointe">Contient le tableau des pièces jointes à faire suivre par Email</param>
    ''' <param name="NbPieceJointeASup">Indique le nombre de pièce jointe à faire suivre par Email puis à supprimer</param>
    ''' <param name="ListeFichierPieceJointeASup">Contient le tableau des pièces jointes à faire suivre puis à supprimer</param>
    ''' <param name="BvNePasVoirMessErr">Si ce paramètre est à Vrai, les affichages de message d'erreur ne seront pas affichés</param>
    ''' <param name="MessagesErreurs">Contient les messages d'erreur, permet à la fonction d'indiquer d'éventuels problèmes non visibles par un MsgBox</param>
    ''' <param name="EnvoiCorpsEnHTMLON">Indique par défaut le corps du message est au format Texte, mettre ce paramètre à Vrai, si le corps du message est en HTML</param>
    ''' <param name="Importance">Indique l'importance de l'Email</param>
    ''' <returns>Indique un enregistement contenant le résultat de l'envoi des Emails</returns>
    ''' <remarks></remarks>
    Public Function EnvoyerEmailAutoV23(ByVal BvParSMTP As PubComStParamMail, ByVal Expediteur As String, ByVal Destinataire As String, ByVal DestinataireCopie As String, ByVal DestinataireCopieInvisible As String, ByVal ObjetMessage As String, ByVal CorpsMessage As String, ByVal NbPieceJointe As Short, ByVal ListeFichierPieceJointe() As FormatPieceJointeVELDANIA, ByVal NbPieceJointeASup As Short, ByVal ListeFichierPieceJointeASup() As FormatPieceJointeVELDANIA, ByVal BvNePasVoirMessErr As Boolean, ByRef MessagesErreurs As String, ByVal EnvoiCorpsEnHTMLON As Boolean, ByVal Importance As System.Net.Mail.MailPriority) As StResultEnvoiMail
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.EnvoyerEmailAutoV23" & " - Expediteur : " & Expediteur & " - Destinataire : " & Destinataire & " - ObjetMessage : " & ObjetMessage)
        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If
        Dim i, NbAdrListeDest As Integer
        Dim TablechaineAdr() As String
        Dim NbElement As Integer
        Dim FichierPieceJointe As String
        Dim MesTpErr As String
        Dim bodyBuilder As MimeKit.BodyBuilder
        Dim monMessage As MimeKit.MimeMessage
        Dim mailTransport As MailKit.Net.Smtp.SmtpClient

        ' Création du corps de l'Email en HTML ou en TEXT
        bodyBuilder = New MimeKit.BodyBuilder
        If EnvoiCorpsEnHTMLON = False Then
            bodyBuilder.TextBody = CorpsMessage
        Else
            bodyBuilder.HtmlBody = CorpsMessage
        End If


        monMessage = New MimeKit.MimeMessage()
        '###################### GESTION DE L'EXPEDITEUR - DEBUT ###############################
        monMessage.Sender = New System.Net.Mail.MailAddress(Expediteur)
        monMessage.From.Add(MimeKit.MailboxAddress.Parse(Expediteur))
        '###################### GESTION DE L'EXPEDITEUR - FIN #################################

        '###################### GESTION DU DESTINATAIRE - DEBUT ###############################
        If String.IsNullOrEmpty(Destinataire) = False Then
            ' Déterminer la liste des adresses
            NbAdrListeDest = CompterLesAdresse(Destinataire, ";")

            If NbAdrListeDest <> 0 Then

                ReDim TablechaineAdr(NbAdrListeDest)
                AnalyserTexte(TablechaineAdr, Destinataire, ";", NbElement)

                ' Classiquement l'Email d'un destinataire est comme ceci : "Exemple" <nom@domaine.example>, 
                ' Le  "Exemple" correspond au nom apparent de l'Email avant l'Email. Le mode "<nom@domaine.example>" cela ne 
                ' respecte pas cette syntaxe. Dans ce cas-là, c'est ajouté directement sans préciser le nom avant l'Email.

                For i = 0 To NbAdrListeDest - 1
                    monMessage.To.Add(MimeKit.MailboxAddress.Parse(TablechaineAdr(i)))
                Next

            End If
        End If
        '###################### GESTION DU DESTINATAIRE - FIN #################################

        '###################### GESTION DU DESTINATAIRE EN COPIE - DEBUT ######################
        If String.IsNullOrEmpty(DestinataireCopie) = False Then
            ' Déterminer la liste des adresses
            NbAdrListeDest = CompterLesAdresse(DestinataireCopie, ";")

            If NbAdrListeDest <> 0 Then

                ReDim TablechaineAdr(NbAdrListeDest)
                AnalyserTexte(TablechaineAdr, DestinataireCopie, ";", NbElement)

                ' Classiquement l'Email d'un destinataire en copie est comme ceci : "Exemple" <nom@domaine.example>, 
                ' Le  "Exemple" correspond au nom apparent de l'Email en copie avant l'Email. Le mode "<nom@domaine.example>" cela ne 
                ' respecte pas cette syntaxe. Dans ce cas-là, c'est ajouté directement sans préciser le nom avant l'Email.

                For i = 0 To NbAdrListeDest - 1
                    monMessage.Cc.Add(MimeKit.MailboxAddress.Parse(TablechaineAdr(i)))
                Next
            End If
        End If
        '###################### GESTION DU DESTINATAIRE EN COPIE - FIN ########################

        '###################### GESTION DU DESTINATAIRE EN COPIE INVISIBLE- DEBUT ######################
        If String.IsNullOrEmpty(DestinataireCopieInvisible) = False Then
            ' Déterminer la liste des adresses
            NbAdrListeDest = CompterLesAdresse(DestinataireCopieInvisible, ";")

            If NbAdrListeDest <> 0 Then

                ReDim TablechaineAdr(NbAdrListeDest)
                AnalyserTexte(TablechaineAdr, DestinataireCopieInvisible, ";", NbElement)

                ' Classiquement l'Email d'un destinataire en copie invisible est comme ceci : "Exemple" <nom@domaine.example>, 
                ' Le  "Exemple" correspond au nom apparent de l'Email en copie invisible avant l'Email. Le mode "<nom@domaine.example>" cela ne 
                ' respecte pas cette syntaxe. Dans ce cas-là, c'est ajouté directement sans préciser le nom avant l'Email.
                For i = 0 To NbAdrListeDest - 1
                    monMessage.Bcc.Add(MimeKit.MailboxAddress.Parse(TablechaineAdr(i)))
                Next
            End If
        End If
        '###################### GESTION DU DESTINATAIRE EN COPIE INVISIBLE - FIN ######################

        monMessage.Subject = ObjetMessage


        For i = 1 To NbPieceJointe

            FichierPieceJointe = ListeFichierPieceJointe(i).CheminEtNomFichier
            If My.Computer.FileSystem.GetFileInfo(FichierPieceJointe).Exists = False Then
                MesTpErr = "La pièce jointe suivante n'a pas été trouvée, impossible d'envoyer l'Email : " & FichierPieceJointe
                If BvNePasVoirMessErr = False Then
                    BoiteMessageVELDANIA(MesTpErr, MsgBoxStyle.Critical, "Module_Commun.EnvoyerEmailAutoV23")
                End If
                If String.IsNullOrEmpty(MessagesErreurs) Then
                    MessagesErreurs = MesTpErr
                Else
                    MessagesErreurs = MessagesErreurs & vbCr & vbCrLf & MesTpErr
                End If
                EnvoyerEmailAutoV23.PbPieceJointeON = True
                EnvoyerEmailAutoV23.EnvoiOK = False
                Exit Function
            End If

            bodyBuilder.Attachments.Add(FichierPieceJointe)

        Next

        For i = 1 To NbPieceJointeASup

            FichierPieceJointe = ListeFichierPieceJointeASup(i).CheminEtNomFichier

            If My.Computer.FileSystem.GetFileInfo(FichierPieceJointe).Exists = False Then
                MesTpErr = "La pièce jointe suivante n'a pas été trouvée, impossible d'envoyer l'Email : " & FichierPieceJointe
                If BvNePasVoirMessErr = False Then
                    BoiteMessageVELDANIA(MesTpErr, MsgBoxStyle.Critical, "Module_Commun.EnvoyerEmailAutoV23")
                End If

                If TestVide2(MessagesErreurs) = "" Then
                    MessagesErreurs = MesTpErr
                Else
                    MessagesErreurs = MessagesErreurs & vbCr & vbCrLf & MesTpErr
                End If
                EnvoyerEmailAutoV23.PbPieceJointeASupON = True
                EnvoyerEmailAutoV23.EnvoiOK = False
                Exit Function
            End If

            bodyBuilder.Attachments.Add(FichierPieceJointe)

        Next

        monMessage.Body = bodyBuilder.ToMessageBody()

        ' MailPriority counts Normal, Low, High and MessagePriority NonUrgent, Normal, Urgent, so each is named.
        Select Case Importance
            Case Net.Mail.MailPriority.Low
                monMessage.Priority = MimeKit.MessagePriority.NonUrgent
            Case Net.Mail.MailPriority.High
                monMessage.Priority = MimeKit.MessagePriority.Urgent
            Case Else
                monMessage.Priority = MimeKit.MessagePriority.Normal
        End Select

        ' Envoi l'Email
        mailTransport = New MailKit.Net.Smtp.SmtpClient

        If TempsAttenteEnvoiSMTPEnSecondeParam <> 0 Then
            mailTransport.Timeout = TempsAttenteEnvoiSMTPEnSecondeParam * 1000
        End If

        If BvParSMTP.StartTTLS Then
            mailTransport.Connect(BvParSMTP.NomServeur, BvParSMTP.NumeroPort, MailKit.Security.SecureSocketOptions.StartTls)
        ElseIf BvParSMTP.UtiliserSSL Then
            mailTransport.Connect(BvParSMTP.NomServeur, BvParSMTP.NumeroPort, MailKit.Security.SecureSocketOptions.SslOnConnect)
        Else
            mailTransport.Connect(BvParSMTP.NomServeur, BvParSMTP.NumeroPort, MailKit.Security.SecureSocketOptions.None)
        End If

        mailTransport.Authenticate(BvParSMTP.CompteEmail, BvParSMTP.MotDePasseEmail)
        mailTransport.Send(monMessage)
        mailTransport.Disconnect(True)


        monMessage.Dispose()
        mailTransport.Dispose()

        EnvoyerEmailAutoV23.EnvoiOK = True
        Exit Function

ERREUR:
        MesTpErr = "L'erreur suivante s'est produite " & Err.Description & " dans le Module_Commun.EnvoyerEmailAutoV23"

        If InStr(MesTpErr, "address rejected") > 0 Then
            EnvoyerEmailAutoV23.AdresseRefuseON = True
        End If

        If BvNePasVoirMessErr = False Then
            BoiteMessageVELDANIA(MesTpErr, MsgBoxStyle.Critical, "Module_Commun.EnvoyerEmailAutoV23")
        End If
        If TestVide2(MessagesErreurs) = "" Then
            MessagesErreurs = MesTpErr
        Else
            MessagesErreurs = MessagesErreurs & vbCr & vbCrLf & MesTpErr
        End If
        EnvoyerEmailAutoV23.EnvoiOK = False
        EnvoyerEmailAutoV23.MessErr = MesTpErr
    End Function
    ''' <summary>
    ''' Fonction pour tranférer un fichier sur un serveur FTP
    ''' </summary>
    ''' <param name="CheminEtNomFichierOrigine">Contient le chemin et le nom du fichier à envoyer</param>
    ''' <param name="FichierDestination">Contient le nom du fichier à envoyer. Sans le chemin ce sera le nom à indiquer sur le serveur</param>
    ''' <param name="AdresseServeur">Contient l'adresse du serveur et si nécessaire le caractère "/"</param>
    ''' <param name="DossierDestination">Contient le dossier de destination et si nécessaire le caractère "/"</param>
    ''' <param name="CompteFTP"></param>
    ''' <param name="MotDePasseFTP"></param>
    ''' <returns>Indique 0 si l'envoi s'est effectué correctement sinon indique 100</returns>
    ''' <remarks></remarks>
    Public Function EnvoyerUnFichierSurServeurFTP(ByVal CheminEtNomFichierOrigine As String, ByVal FichierDestination As String, ByVal AdresseServeur As String, ByVal DossierDestination As String, ByVal CompteFTP As String, ByVal MotDePasseFTP As String) As Byte
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.EnvoyerUnFichierSurServeurFTP")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If
        Dim AdrSerFic As String

        ' Créer l'adresse du serveur avec le dossier de destination
        If DossierDestination = "" Then
            AdrSerFic = AdresseServeur
        Else
            If Right(AdresseServeur, 1) <> "/" Then
                If Left(DossierDestination, 1) <> "/" Then
                    AdrSerFic = AdresseServeur & "/" & DossierDestination
                Else
                    AdrSerFic = AdresseServeur & DossierDestination
                End If
            Else
                If Left(DossierDestination, 1) <> "/" Then
                    AdrSerFic = AdresseServeur & DossierDestination
                Else
                    AdrSerFic = AdresseServeur & Right(DossierDestination, Len(DossierDestination) - 1)
                End If
            End If
        End If

        Dim monAdresseServeur As New Uri(AdrSerFic)
        Dim monFichier As New System.IO.FileInfo(CheminEtNomFichierOrigine)
        Dim maConnexion As New System.Net.NetworkCredential(CompteFTP, MotDePasseFTP)
        Dim FTPRequete As System.Net.FtpWebRequest

        FTPRequete = DirectCast(Net.WebRequest.Create(System.IO.Path.Combine(monAdresseServeur.AbsoluteUri, monFichier.Name)), Net.FtpWebRequest)
        FTPRequete.Method = System.Net.WebRequestMethods.Ftp.UploadFile
        FTPRequete.Credentials = maConnexion
        FTPRequete.KeepAlive = False
        FTPRequete.Timeout = 20000
        FTPRequete.Method = Net.WebRequestMethods.Ftp.UploadFile
        FTPRequete.UseBinary = True
        FTPRequete.ContentLength = monFichier.Length
        Const TailleTamponent As Integer = 2048
        Dim TamponneBuff(TailleTamponent - 1) As Byte
        Dim ChargeLecteur As System.IO.FileStream
        Dim flux As System.IO.Stream
        Dim ClDeLecteur As Integer

        ChargeLecteur = monFichier.OpenRead()
        flux = FTPRequete.GetRequestStream()
        ClDeLecteur = ChargeLecteur.Read(TamponneBuff, 0, TailleTamponent)

        While ClDeLecteur <> 0
            flux.Write(TamponneBuff, 0, ClDeLecteur)
            ClDeLecteur = ChargeLecteur.Read(TamponneBuff, 0, TailleTamponent)
        End While
        flux.Close()
        flux.Dispose()
        ChargeLecteur.Close()
        ChargeLecteur.Dispose()

        EnvoyerUnFichierSurServeurFTP = 0
        Exit Function
ERREUR:
        EnvoyerUnFichierSurServeurFTP = 100
        If ChargeLecteur IsNot Nothing Then ChargeLecteur.Close()

    End Function

    ''' <summary>
    ''' Fonction qui renvoie un paramètre d'un fichier INI
    ''' </summary>
    ''' <param name="NomEtCheminFichierIni">Indique le nom et le chemin du fichier INI</param>
    ''' <param name="NomModule">Contient le nom du module à lire</param>
    ''' <param name="NomParam">Contient le nom du paramètre à lire</param>
    ''' <returns>Indique la valeur du paramètre ou une chaine vide s'il n'est pas trouvé</returns>
    ''' <remarks></remarks>
    Public Function ExtraitChampFichierIni(ByVal NomEtCheminFichierIni As String, ByVal NomModule As String, ByVal NomParam As String) As String
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.ExtraitChampFichierIni")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If
        Dim ValRet As String
        Dim FlRet As Integer

        ValRet = Space$(32000)
        FlRet = GetPrivateProfileString(NomModule, NomParam, "", ValRet, 32000, NomEtCheminFichierIni)

        If FlRet = 0 Then
            Return ""
        Else
            ValRet = Left$(ValRet, FlRet)
            If ValRet <> "" Then
                Return ValRet
            Else
                Return ""
            End If
        End If

ERREUR:
        ExtraitChampFichierIni = ""
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Aide.ExtraitChampTexteParamTechnique")

    End Function
    ''' <summary>
    ''' Fonction qui transforme un Lien Hyper Texte pour obtenir le nom et le chemin d'un fichier
    ''' </summary>
    ''' <param name="LienHyperTexte">Contient le code en Lien hypertexte</param>
    ''' <param name="NePasVoirMessageErreur">Si ce paramètre est à Vrai les messages d'erreur ne sont pas visibles 
    ''' et une chaine vide est renvoyée. Mettre la valeur à Vrai si vous faites des controles préliminaires.</param>
    ''' <returns>Renvoie le nom et le chemin d'un fichier</returns>
    Public Function ExtraitNomEtCheminFichierLienHyperTexte(ByVal LienHyperTexte As String, Optional ByVal NePasVoirMessageErreur As Boolean = False) As String
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.ExtraitNomEtCheminFichierLienHyperTexte")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        Dim TpExtraRLT As String
        Dim i, CpTp As Integer
        Dim ValRet As String

        TpExtraRLT = LienHyperTexte
        CpTp = 0
        ValRet = ""

        For i = 1 To Len(TpExtraRLT)
            If Mid(TpExtraRLT, i, 1) = Chr(35) Then
                CpTp = CpTp + 1
            ElseIf CpTp = 1 Then
                ValRet = ValRet & Mid(TpExtraRLT, i, 1)
            End If

            If CpTp = 2 Then
                Exit For
            End If
        Next

        Return ValRet
ERREUR:
        ExtraitNomEtCheminFichierLienHyperTexte = ""

        If NePasVoirMessageErreur = False Then
            BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Commun.ExtraitNomEtCheminFichierLienHyperTexte")
        End If
    End Function
    ''' <summary>
    ''' Fonction qui extrait le texte courant ou complet si le délimiteur ce trouve dans le texte.
    ''' </summary>
    ''' <param name="TexteSource">Contient le texte source qui sera modifié par la fonction. 
    ''' Donc pensez à passer le texte source de type ByRef pour que le texte source soit modifiable par la fonction</param>
    ''' <param name="Delimiteur">Contient le délimiteur comme par exemple ";", "-", ",", "." ...</param>
    ''' <returns>Renvoie le texte situé avant le délimiteur, sans les espaces de début et de fin</returns>
    ''' <remarks>
    ''' Le texte extrait et le délimiteur sont retirés du texte source.
    ''' </remarks>
    Public Function ExtraitTexteAvecDelimiteur(ByRef TexteSource As String, ByVal Delimiteur As String) As String
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.ExtraitTexteAvecDelimiteur - TexteSource : " & TexteSource & " - Delimiteur : " & Delimiteur)

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If
        Dim TexteRenv As String
        Dim IndexDelimiteur As Integer

        IndexDelimiteur = InStr(1, TexteSource, Delimiteur)

        If IndexDelimiteur = 0 Then
            TexteRenv = Trim(TexteSource)
            TexteSource = ""
            Return TexteRenv
        End If

        TexteRenv = Trim(Left(TexteSource, IndexDelimiteur - 1))
        TexteSource = Mid(TexteSource, IndexDelimiteur + 1)

        Return TexteRenv

ERREUR:
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Commun.ExtraitTexteAvecDelimiteur")
        Return ""
    End Function


    Public Function GereTexteRecherche(ByVal TexteATraiter As String, Optional ByVal TypeAction As Byte = 0, Optional ByVal NomChamp As String = "", Optional ByVal CaracSelecWeb As String = "*", Optional ByVal AutoriseEspaceON As Boolean = False) As String
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.GereTexteRecherche")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If
        GereTexteRecherche = ""

        Dim i As Integer
        Dim CarPresON As Boolean
        Dim TexteCour As String
        Dim CarDernier As String = ""
        Dim TpAggi As Integer
        Dim TexteRet As String

        TexteRet = ""
        For i = 1 To Len(TexteATraiter)
            TexteCour = Mid(TexteATraiter, i, 1)
            TpAggi = Asc(TexteCour)
            If TpAggi >= 48 And TpAggi <= 57 Then
                CarPresON = True
            ElseIf TpAggi >= 65 And TpAggi <= 90 Then
                CarPresON = True
            ElseIf TpAggi = 32 Then ' Espace
                If AutoriseEspaceON = True Then
                    CarPresON = True
                Else
                    CarPresON = False
                End If
            ElseIf TpAggi >= 97 And TpAggi <= 122 Then
                CarPresON = True
            ElseIf TpAggi >= 192 And TpAggi <= 197 Then
                TexteCour = "A"
                CarPresON = True
            ElseIf TpAggi = 199 Then
                TexteCour = "C"
                CarPresON = True
            ElseIf TpAggi >= 200 And TpAggi <= 203 Then
                TexteCour = "E"
                CarPresON = True
            ElseIf TpAggi = 209 Then
                TexteCour = "N"
                CarPresON = True
            ElseIf TpAggi >= 210 And TpAggi <= 214 Then
                TexteCour = "O"
                CarPresON = True
            ElseIf TpAggi = 215 Then
                TexteCour = "x"
                CarPresON = True
            ElseIf TpAggi >= 217 And TpAggi <= 220 Then
                TexteCour = "U"
                CarPresON = True
            ElseIf TpAggi = 221 Then
                TexteCour = "Y"
                CarPresON = True
            ElseIf TpAggi >= 224 And TpAggi <= 229 Then
                TexteCour = "a"
                CarPresON = True
            ElseIf TpAggi = 231 Then
                TexteCour = "c"
                CarPresON = True
            ElseIf TpAggi >= 232 And TpAggi <= 235 Then
                TexteCour = "e"
                CarPresON = True
            ElseIf TpAggi = 240 Then
                TexteCour = "o"
                CarPresON = True
            ElseIf TpAggi = 241 Then
                TexteCour = "n"
                CarPresON = True
            ElseIf TpAggi >= 242 And TpAggi <= 246 Then
                TexteCour = "o"
                CarPresON = True
            ElseIf TpAggi >= 249 And TpAggi <= 252 Then
                TexteCour = "u"
                CarPresON = True
            ElseIf TpAggi = 253 Or TpAggi = 255 Then
                TexteCour = "y"
                CarPresON = True
            Else
                CarPresON = False
            End If

            ' Traiter le caractère
            If CarPresON = True Then
                ' Rajouter le caractère ou rajouter le caractère de sélection avant le caractère
                If TexteRet = "" Then
                    ' Début de chaine de caractère
                    Select Case TypeAction
                        Case 0, 2
                            TexteRet = CaracSelecWeb
                        Case 1
                            TexteRet = ""
                    End Select
                End If
                ' Rajouter le caractère recherché
                TexteRet = TexteRet & TexteCour
                CarDernier = TexteCour
            Else
                ' Si on n'est pas en début de chaine de caractère then rajouter le caractère de sélection
                If TexteRet <> "" Then
                    Select Case TypeAction
                        Case 0, 2
                            ' Ne pas insérer le caractère de sélection qui suit un autre caractère de sélection
                            If CarDernier <> CaracSelecWeb Then
                                TexteRet = TexteRet & CaracSelecWeb
                            End If
                            CarDernier = CaracSelecWeb
                        Case 1
                            TexteRet = TexteRet & ""
                            CarDernier = ""
                    End Select
                End If
            End If
        Next

        If CarDernier <> CaracSelecWeb Then
            Select Case TypeAction
                Case 0, 2
                    TexteRet = TexteRet & CaracSelecWeb
                Case 1
                    TexteRet = TexteRet & ""
            End Select
        End If

        Select Case TypeAction
            Case 0
                Return "[" & NomChamp & "] LIKE '" & TexteRet & "'"
            Case 1
                Return TexteRet
            Case 2
                Return TexteRet
        End Select

        Exit Function

ERREUR:
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_GED.GereTexteRecherche")

        Select Case TypeAction
            Case 2
                Return CaracSelecWeb
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Cette procedure permet de gérer l'envoi de message d'erreur
    ''' </summary>
    ''' <param name="BvNomObjOri">Contient le nom de l'objet et la méthode, par exemple "Module_Commun.MessErrStandard"</param>
    ''' <param name="BvErrOri">Contient la variable Erreur</param>
    ''' <param name="BvMsgBoxON">Affiche une boite de message si c'est à Vrai</param>
    ''' <remarks></remarks>
    Public Sub PubComMessErrStandard24(ByVal BvNomObjOri As String, ByVal BvErrOri As ErrObject, Optional ByVal BvMsgBoxON As Boolean = True)
        Dim BrTexteErreur As String
        BrTexteErreur = BvNomObjOri & ":" & Format(BvErrOri.Number, "0") & "-" & BvErrOri.Description

        If BvMsgBoxON Then

            MsgBox(Format(BvErrOri.Number, "0") & ":" & BvErrOri.Description, MsgBoxStyle.Critical, BvNomObjOri)
        End If
        EnregistreLesLogPrg("ERREUR", BrTexteErreur)

    End Sub


    ''' <summary>
    ''' Permet de rechercher les processus en cours 
    ''' </summary>
    ''' <param name="BrLsProcess">Contient les processus trouvés</param>
    ''' <param name="BvSesActuUniON">Si c'est à vrai, recherche les processus de même sessions. Ne peut pas renvoyer le service</param>
    ''' <param name="BvFiltreNom">Si la variable est spécifiée, on recherche seulement les processus dont le nom est contenu dans la variable transmise</param>
    ''' <returns>Retourne un nombre -1 s'il y a une erreur, sinon retourne le nombre de processus trouvés</returns>
    ''' <remarks></remarks>
    Public Function PubFuncComListeLesProcessEnCours(ByRef BrLsProcess() As Process, ByVal BvSesActuUniON As Boolean, Optional ByVal BvFiltreNom As String = "") As Integer
        Dim BrNbFichiersTrouves As Integer ' Indique le nombre de processus trouvés
        Dim BrSessionId As Integer
        Dim BrProcessAjoutON As Boolean

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        BrNbFichiersTrouves = 0

        ' Déterminer le SessionId 
        If BvSesActuUniON = True Then
            ' Récupérer le SesionID actuel
            BrSessionId = Process.GetCurrentProcess.SessionId
        Else
            ' Récupérer tous les processus en cours
            BrSessionId = -1
        End If

        ' Récupérer la liste des processus en cours
        Dim aProc As System.Diagnostics.Process
        For Each aProc In System.Diagnostics.Process.GetProcesses
            ' Si sur la même session Then
            If BrSessionId > 0 Then
                If aProc.SessionId = BrSessionId Then
                    BrProcessAjoutON = True
                Else
                    BrProcessAjoutON = False
                End If
            Else
                BrProcessAjoutON = True
            End If

            ' Si sur la même session Then 
            If BrProcessAjoutON Then

                If String.IsNullOrEmpty(BvFiltreNom) Then
                    BrProcessAjoutON = True
                Else
                    If InStr(UCase(BvFiltreNom), UCase(aProc.ProcessName)) > 0 Then
                        BrProcessAjoutON = True
                    Else
                        BrProcessAjoutON = False
                    End If
                End If

                If BrProcessAjoutON = True Then
                    BrNbFichiersTrouves = BrNbFichiersTrouves + 1
                    ReDim Preserve BrLsProcess(BrNbFichiersTrouves)
                    BrLsProcess(BrNbFichiersTrouves) = aProc
                End If
            End If
        Next

        Return BrNbFichiersTrouves

ERREUR:
        PubFuncComListeLesProcessEnCours = -1
        With Err
            EnregistreLesLogPrg("Erreur", "Module_Commun.PubFuncComListeLesProcessEnCours - Erreur suivante : " & .Description)
            MsgBox(.Description, MsgBoxStyle.Critical, "Module_Commun.PubFuncComListeLesProcessEnCours")
        End With

    End Function

    ''' <summary>
    ''' Fonction qui recherche l'adresse IP de la machine
    ''' </summary>
    ''' <returns>Indique un tableau avec toutes les adresses IP de la machine</returns>
    ''' <remarks></remarks>
    Public Function PubFuncComRecupAddIP() As String()
        Dim MyIpHostEntry As Net.IPHostEntry
        Dim i As Integer
        Dim BrTbRetTexte() As String

        Try
            'Récupere dans MyIpHostEntry les informations de la machine
            MyIpHostEntry = Net.Dns.GetHostEntry(Net.Dns.GetHostName)
            'Le tableau rempli de myIpHostEntry contient plusieurs addresses IP les IPv4 puis les IPv6
            ReDim BrTbRetTexte(MyIpHostEntry.AddressList.Length - 1)
            'Boucle permettant de lister chaque addresse
            For i = 0 To MyIpHostEntry.AddressList.Length - 1
                BrTbRetTexte(i) = MyIpHostEntry.AddressList(i).ToString()
            Next i

            Return BrTbRetTexte
        Catch ex As Exception
            'En cas de problème (Pas de carte réseau/Autre) il retourne 0.0.0.0
            Return {Nothing, "0.0.0.0"}
        End Try
    End Function


    Public Function PubFuncIndiqueSiChezAFCON() As Boolean
        Dim TbLipRet() As String

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        Dim IpTp As String
        Dim BrRetValBool As Boolean

        BrRetValBool = False

        TbLipRet = PubFuncComRecupAddIP()
        For Each IP As String In TbLipRet
            IpTp = Left(IP, 11)
            If IpTp = "192.168.223" Or IpTp = "192.168.232" Then
                BrRetValBool = True
                Exit For
            End If
        Next

        Return BrRetValBool

ERREUR:
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Commun.PubIndiqueSiChezAFCON")

        Return False
    End Function


    ''' <summary>
    ''' Cette fonction Access ou SQL Server ouvre une table ou une requête SQL et renvoi les informations dans la propriété passée en référence 
    ''' </summary>
    ''' <param name="NomTableOuRequete">Contient le nom de la table ou le nom de la requête</param>
    ''' <param name="ConnexionBDD">Contient la connexion OleBD permettant d'accéder à la base de données</param>
    ''' <param name="TableAOuvrir">Contient la table DataTable renvoyée par la fonction</param>
    ''' <param name="AdaptateurRetourne">Contient l'adaptateur crée par la fonction</param>
    ''' <param name="TableDataSetRetourne">Contient le DataSet crée par la fonction</param>
    ''' <param name="TexteSQLFacultatif">Contient un texte SQL facultatf si vous ne désirez pas passer par le nom de la table ou de la requête 
    ''' pour créer le texte SQL.</param>
    ''' <returns>Indique si le traitement s'est correctement réalisé</returns>
    ''' <remarks></remarks>
    Public Function OuvertureTableOuRequeteAccess(ByVal NomTableOuRequete As String, ByRef ConnexionBDD As OleDb.OleDbConnection, ByRef TableAOuvrir As DataTable, ByRef AdaptateurRetourne As OleDb.OleDbDataAdapter, ByRef TableDataSetRetourne As DataSet, Optional ByVal TexteSQLFacultatif As String = "") As Boolean

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        Dim TexteSQL As String

        If TexteSQLFacultatif <> "" Then
            TexteSQL = TexteSQLFacultatif

        Else
            TexteSQL = "SELECT " & NomTableOuRequete & ".* FROM " & NomTableOuRequete
        End If

        Dim TpAdaptateur As OleDb.OleDbDataAdapter
        TpAdaptateur = New OleDb.OleDbDataAdapter(TexteSQL, ConnexionBDD)

        Dim TableDataSet As New DataSet
        ' Remplir le DataSet avec la requete
        TpAdaptateur.Fill(TableDataSet, NomTableOuRequete)
        AdaptateurRetourne = TpAdaptateur
        TableAOuvrir = TableDataSet.Tables(NomTableOuRequete)
        TableDataSetRetourne = TableDataSet
        Return True

ERREUR:
        OuvertureTableOuRequeteAccess = False

    End Function

    ''' <summary>
    ''' Cette fonction Access ou SQL Server ouvre une table ou une requête SQL et renvoi les informations dans la propriété passée en référence 
    ''' </summary>
    ''' <param name="ConnexionBDD">Contient la connexion OleBD permettant d'accéder à la base de données</param>
    ''' <param name="TableOuSQLAOuvrir">Contient le nom de la requête SQL ou le nom de la table à ouvrir, 
    ''' contient entre autre l'enregistrement courant et le nombre total d'enregistrement</param>
    ''' <param name="BvTexteSQLFacultatif">Contient un texte SQL facultatf si vous ne désirez pas passer par le nom de la table ou de la requête pour créer le texte SQL.</param>
    ''' <returns>Indique si le traitement s'est correctement réalisé</returns>
    ''' <remarks></remarks>
    Public Function OuvertureTableOuRequeteAccess2016(ByRef ConnexionBDD As OleDb.OleDbConnection, ByRef TableOuSQLAOuvrir As GestionTableAccess, Optional ByVal BvTexteSQLFacultatif As String = "") As Boolean

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        Dim TexteSQL As String

        If BvTexteSQLFacultatif <> "" Then
            TexteSQL = BvTexteSQLFacultatif
        Else
            TexteSQL = "SELECT " & TableOuSQLAOuvrir.NomTable & ".* FROM " & TableOuSQLAOuvrir.NomTable & ";"
        End If

        Dim TpAdaptateur As OleDb.OleDbDataAdapter
        Dim TableDataSetTp As DataSet

        TpAdaptateur = New OleDb.OleDbDataAdapter(TexteSQL, ConnexionBDD)

        TableDataSetTp = New DataSet

        ' Remplir le DataSet avec la requete
        TpAdaptateur.Fill(TableDataSetTp, TableOuSQLAOuvrir.NomTable)
        TableOuSQLAOuvrir.Adaptateur = TpAdaptateur
        TableOuSQLAOuvrir.Table = TableDataSetTp.Tables(TableOuSQLAOuvrir.NomTable)
        TableOuSQLAOuvrir.DataSetRetour = TableDataSetTp

        Return True

ERREUR:
        OuvertureTableOuRequeteAccess2016 = False

    End Function


    ''' <summary>
    ''' Cette fonction ouvre une base de données Access avec l'utilisateur et le mot de passe indiqué si tout se passe bien
    ''' </summary>
    ''' <param name="BvCheminEtNomBaseDeDonnee">Contient l'emplacement de la base de données sous la forme "D:\Toto.MDB"</param>
    ''' <param name="BvNomUtilisateur"> Contient le nom de l'utilisateur pour ouvrir la base de données</param>
    ''' <param name="BvMotDePasse"></param>
    ''' <param name="BvCheminEtNomFichierSystem">Contient le nom du fichier de système Access de sécurité</param>
    ''' <param name="BrConnexionRetourne">Contient la connnexion qui est renvoyée par cette fonction</param>
    ''' <param name="BvNePasVoirMessageErreur">Ne pas montrer les messages si la propriété est Vraie</param>
    ''' <param name="BRMessErrRet">Indique le message de l'erreur si BvNePasVoirMessageErreur est mis à Vrai, uniquement pour "System.Data.OleDb.OleDbException"</param>
    ''' <returns>Indique Vrai si la base de données est accessible, sinon renvoie Faux</returns>
    ''' <remarks></remarks>
    Public Function OuvreBaseDeDonneeAccess(ByVal BvCheminEtNomBaseDeDonnee As String, ByVal BvNomUtilisateur As String, ByVal BvMotDePasse As String, ByVal BvCheminEtNomFichierSystem As String, ByRef BrConnexionRetourne As OleDb.OleDbConnection, Optional BvNePasVoirMessageErreur As Boolean = False, Optional ByRef BRMessErrRet As String = "") As Boolean
        Dim MaConnexionLoc As New OleDb.OleDbConnection
        Dim ChaineConnectionBD As String

        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.OuvreBaseDeDonneeAccess" & " - Ouverture : " & BvCheminEtNomBaseDeDonnee)

        If BvCheminEtNomBaseDeDonnee = "" Then
            OuvreBaseDeDonneeAccess = False
            Exit Function
        End If

        If String.IsNullOrEmpty(PubProviderAccess) Then
            If Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Microsoft.ACE.OLEDB.12.0", False) Is Nothing Then
                If Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Microsoft.ACE.OLEDB.16.0", False) Is Nothing Then
                    PubProviderAccess = "Microsoft.Jet.OLEDB.4.0"
                Else
                    PubProviderAccess = "Microsoft.ACE.OLEDB.16.0"
                End If
            Else
                ' Afin de connaître les accès installés sur la machine, il faut connaître la version du fournisseur 
                ' Cette version se trouve dans la base de registre      
                ' HKCU\Software\Classes\Microsoft.ACE.OLEDB.12.0
                PubProviderAccess = "Microsoft.ACE.OLEDB.12.0"
            End If

        End If

        ChaineConnectionBD = "Provider=" & PubProviderAccess & ";Data Source=" & BvCheminEtNomBaseDeDonnee & ";Persist Security Info=True;User ID=" & BvNomUtilisateur & ";Password=" & BvMotDePasse & ";Jet OLEDB:System database=" & BvCheminEtNomFichierSystem & ";Jet OLEDB:Database Locking Mode=1"

        MaConnexionLoc.ConnectionString = ChaineConnectionBD
        Try
            ' Ouverture de la base de données
            MaConnexionLoc.Open()
            BrConnexionRetourne = MaConnexionLoc
            Return True
        Catch MonErreur As OleDb.OleDbException

            Dim BrTexteErr As String
            Dim i As Integer
            BrTexteErr = ""
            For i = 0 To MonErreur.Errors.Count - 1
                BrTexteErr = BrTexteErr & "Index #" & _
                 i.ToString() & ControlChars.Cr & _
                 "Message : " & MonErreur.Errors(i).Message & ControlChars.Cr & _
                 "Erreur native : " & MonErreur.Errors(i).NativeError & ControlChars.Cr & _
                 "Source : " & MonErreur.Errors(i).Source & ControlChars.Cr & _
                 "Etat SQL : " & MonErreur.Errors(i).SQLState & ControlChars.Cr
            Next i
            If BvNePasVoirMessageErreur = False Then
                If MsgBox("OuvreBaseDeDonne - l'erreur suivante s'est produite : " & BrTexteErr & vbCrLf & "Souhaitez-vous la copier dans le presse papier?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "ERREUR") = MsgBoxResult.Yes Then
                    ' Copier dans le presse-papier le texte de l'erreur
                    My.Computer.Clipboard.SetText(BrTexteErr)
                End If
            Else
                BRMessErrRet = BrTexteErr
            End If

            OuvreBaseDeDonneeAccess = False
        End Try

    End Function

    ''' <summary>
    ''' Fonction qui ouvre la base de données Access au standard avec l'utilisation du fichier système situé dans le même dossier
    ''' </summary>
    ''' <param name="BvCheminEtNomBaseDeDonnee"></param>
    ''' <returns>Indique l'objet StPubComConBdd qui contient la connexion ouverte de la base de données</returns>
    ''' <remarks></remarks>
    Public Function OuvreBaseDeDonneeAccessStd23(ByVal BvCheminEtNomBaseDeDonnee As String) As StPubComConBDD
        Dim BrCheminBdd As String
        Dim BrResOuver As Boolean
        Dim BrNomBdd As String

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        ' Trouver le dossier dans le chemin
        BrNomBdd = ""
        BrCheminBdd = RenvoiDossierPourUnCheminFichierComplet(BvCheminEtNomBaseDeDonnee, BrNomBdd)
        Dim BrCheminEtNomFicSys As String
        Dim BrConexLocOri As OleDb.OleDbConnection
        BrCheminEtNomFicSys = RenvoiCheminEtNomFichier(BrCheminBdd, "System.Mdw")
        BrConexLocOri = Nothing

        Dim BrRetBddStd As StPubComConBDD
        BrRetBddStd = Nothing

        ' Ouvrir la base de données Access
        BrResOuver = OuvreBaseDeDonneeAccess(BvCheminEtNomBaseDeDonnee, "<UTILISATEUR_ADMIN>", "<MOT_DE_PASSE_ADMIN>", BrCheminEtNomFicSys, BrConexLocOri, False)

        If BrResOuver Then
            BrRetBddStd.CheminBDD = BrCheminBdd
            BrRetBddStd.NomBDD = BrNomBdd
            BrRetBddStd.ConBDD = BrConexLocOri
            BrRetBddStd.ConOuvON = True
        End If

        Return BrRetBddStd

ERREUR:
        With Err
            EnregistreLesLogPrg("ERREUR", "Module_Commun.OuvreBaseDeDonneeAccessStd23 Erreur n° " & Format(.Number, "0") & " : " & .Description)
            BoiteMessageVELDANIA(.Description, MsgBoxStyle.Critical, "Module_Commun.OuvreBaseDeDonneeAccessStd23 Erreur n° " & Format(.Number, "0") & " : " & .Description)
            Exit Function
        End With


    End Function

    ''' <summary>
    ''' Fonction qui permet de faire une pause en seconde
    ''' </summary>
    ''' <param name="NbSeconde">Contient le nombre de seconde à patienter</param>
    ''' <remarks></remarks>
    Public Sub PauseEnSeconde(ByVal NbSeconde As Decimal)
        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        Threading.Thread.Sleep(NbSeconde * 1000)

        Exit Sub

ERREUR:
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Commun.PauseEnSeconde")

    End Sub
    ''' <summary>
    ''' Permet de définir automatique le chemin d'un fichier sous forme de chaine de caractère
    ''' </summary>
    ''' <param name="CheminBase">Contient le chemin du fichier à calculer</param>
    ''' <param name="NomFichier">Contient le nom du fichier pour définir le chemin sous forme de chaine de caractère</param>
    ''' <returns>Retourne si tout c'est bien passé le chemin et le nom du fichier réuni en une chaine de caractère, sinon une chaine de caractère vide</returns>
    Public Function RenvoiCheminEtNomFichier(ByVal CheminBase As String, ByVal NomFichier As String) As String

        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.RenvoiCheminEtNomFichier - CheminBase:" & CheminBase & "-NomFichier:" & NomFichier)

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        Dim CheminEtNomFichier As String     ' Variable local qui sera renvoyé par cette fonction

        ' Standardiser le chemin pour avoir l'adresse du fichier calculé
        If Right(CheminBase, 1) = "\" Then
            CheminEtNomFichier = CheminBase & NomFichier
        Else
            CheminEtNomFichier = CheminBase & "\" & NomFichier
        End If

        Return CheminEtNomFichier

ERREUR:
        ' Renvoyer une valeur vide en cas d'erreur
        RenvoiCheminEtNomFichier = ""

    End Function

    ''' <summary>
    ''' Fonction qui retourne l'heure sans le décimal pour un jour
    ''' </summary>
    ''' <param name="DateHeure">Contient le DateHeure à convertir</param>
    ''' <returns>Indique l'heure pour 1899/12/30</returns>
    Public Function RenvoiHeurePourUnJour(ByVal DateHeure As Date) As Date


        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.RenvoiHeurePourUnJour")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        RenvoiHeurePourUnJour = TimeSerial(DateHeure.Hour, DateHeure.Minute, DateHeure.Second)
        Exit Function

ERREUR:
        Return TimeValue("00:00:00")

    End Function
    ''' <summary>
    ''' Retourne le nombre de secondes entre deux dates pour des valeurs de secondes entières.
    ''' </summary>
    ''' <param name="DateDebut">Date de début d'évènement</param>
    ''' <param name="DateFin">Date de fin d'évènement</param>
    ''' <returns>Le nombre de secondes écoulées si les dates sont valides</returns>
    Public Function RenvoiNbSeconde(ByVal DateDebut As Date, ByVal DateFin As Date) As Long
        Try
            Return DateAndTime.DateDiff(DateInterval.Second, DateDebut, DateFin, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
        Catch
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Fonction pour renvoyer le numéro de semaine en fonction de la date donnée
    ''' </summary>
    ''' <param name="DateCible">Contient la date, par exemple "Now"</param>
    ''' <returns>Renvoi le numéro de la semaine pour cette date</returns>
    ''' <remarks></remarks>
    Public Function RenvoiNoSemaine(ByVal DateCible As Date) As Byte
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.RenvoiNoSemaine")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        Return CByte(New System.Globalization.GregorianCalendar().GetWeekOfYear(DateCible, Globalization.CalendarWeekRule.FirstDay, DayOfWeek.Monday))
ERREUR:
        Dim BrVal As Byte = 0
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Commun.RenvoiNoSemaine")
        Return BrVal

    End Function

    ''' <summary>
    ''' Fonction qui renvoie un texte vérifié en fonction des paramètres d'entrée
    ''' </summary>
    ''' <param name="CodeArticleNouveau">Contient le texte à traiter</param>
    ''' <param name="InterditChampVide">Si indiqué comme vrai, ce paramètre interdit les espaces</param>
    ''' <param name="CaractereDefendu">Contient la liste des caractères défendus. Il empêche la saisie du caractère défendu directement</param> 
    ''' <param name="CaractereAutorise">Contient la liste des caractères autorisés. Tous les autres caractères seront considérés comme étant non autorisés</param>
    ''' <param name="NePasVoirMessageON">Contient une option facultative pour indiquer s'il ne faut pas afficher les messages d'erreur pour les caractères défendus</param>
    ''' <returns>Renvoi le nouveau texte vérifié</returns>
    ''' <remarks></remarks>
    Public Function RenvoiTexteVerifie(ByVal CodeArticleNouveau As String, Optional ByVal InterditChampVide As Boolean = False, Optional ByVal CaractereDefendu As String = "", Optional ByVal CaractereAutorise As String = "", Optional ByVal NePasVoirMessageON As Boolean = False) As String

        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.RenvoiTexteVerifie")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        Dim CarTp As String
        Dim i As Integer
        Dim TpAggi As Integer
        Dim TpCodeArticleNouveau As String
        Dim FlErreur As Integer

        TpCodeArticleNouveau = CodeArticleNouveau
        CodeArticleNouveau = ""
        FlErreur = 0
        For i = 1 To Len(TpCodeArticleNouveau)
            CarTp = Mid(TpCodeArticleNouveau, i, 1)
            ' Valeur de ASCI du caractère à convertir
            TpAggi = Asc(CarTp)

            Select Case TpAggi
                Case 34 ' Guillemet anglais
                    FlErreur = FlErreur + 1
                Case 35 '# dièse
                    GoTo AutCar
                Case 36 '$ dollar
                    FlErreur = FlErreur + 1
                Case 37 '% pourcent
                    FlErreur = FlErreur + 1
                Case 38 '& perluette
                    GoTo AutCar
                Case 39 ' apostrophe
                    FlErreur = FlErreur + 1
                Case 40 ' parenthèse ouvrante
                    GoTo AutCar
                Case 41 ' parenthèse fermante
                    GoTo AutCar
                Case 42 ' astérisque
                    FlErreur = FlErreur + 1
                Case 63 ' point d'interrogation
                    FlErreur = FlErreur + 1
                Case Else
                    GoTo AutCar
            End Select

            GoTo SuiFoBouCar

AutCar:         ' rajouter la lettre
            CodeArticleNouveau = CodeArticleNouveau & CarTp

SuiFoBouCar:
        Next

        If InterditChampVide Then
            TpCodeArticleNouveau = CodeArticleNouveau
            CodeArticleNouveau = ""
            For i = 1 To Len(TpCodeArticleNouveau)
                CarTp = Mid(TpCodeArticleNouveau, i, 1)

                If CarTp = " " Then
                    FlErreur = FlErreur + 1
                Else
                    CodeArticleNouveau = CodeArticleNouveau & CarTp
                End If

            Next
        End If

        ' Supprimer les caractéres interdit
        If Len(TestVide2(CaractereDefendu)) > 0 Then
            TpCodeArticleNouveau = CodeArticleNouveau
            CodeArticleNouveau = ""
            For i = 1 To Len(TpCodeArticleNouveau)
                CarTp = Mid(TpCodeArticleNouveau, i, 1)

                If InStr(1, CaractereDefendu, CarTp) > 0 Then
                    FlErreur = FlErreur + 1
                Else
                    CodeArticleNouveau = CodeArticleNouveau & CarTp
                End If
            Next
        End If

        ' Ne conserver que les caractères autorisés
        If Len(TestVide2(CaractereAutorise)) > 0 Then
            TpCodeArticleNouveau = CodeArticleNouveau
            CodeArticleNouveau = ""
            For i = 1 To Len(TpCodeArticleNouveau)
                CarTp = Mid(TpCodeArticleNouveau, i, 1)

                If InStr(1, CaractereAutorise, CarTp) > 0 Then
                    CodeArticleNouveau = CodeArticleNouveau & CarTp
                Else
                    FlErreur = FlErreur + 1
                End If
            Next
        End If

        ' Afficher de message dans le cas où il va y avoir des corrections
        If FlErreur > 0 Then
            If NePasVoirMessageON = False Then
                If FlErreur = 1 Then
                    BoiteMessageVELDANIA("Il y a 1 caractère non autorisé dans le texte, celui-ci doit être modifié", MsgBoxStyle.Critical, "ERREUR")
                Else
                    BoiteMessageVELDANIA("Il y a" & Str(FlErreur) & " caractères non autorisés dans le texte, celui-ci doit être modifié", MsgBoxStyle.Critical, "ERREUR")
                End If
            End If
        End If

        Return CodeArticleNouveau

ERREUR:
        RenvoiTexteVerifie = ""
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Commun.RenvoiTexteVerifie")

    End Function

    ''' <summary>
    ''' Transforme un chemin et un nom de fichier vers un dossier et un nom de fichier
    ''' </summary>
    ''' <param name="BvCheminEtNomFichier">Contient le chemin et le nom de fichier</param>
    ''' <param name="BrNomFichierRenvoye">Indique le nom de fichier à renvoyer</param>
    ''' <param name="BrExtensionFichier">Indique l'extention du fichier</param>
    ''' <returns>Renvoi le dossier du fichier</returns>
    ''' <remarks></remarks>
    Public Function RenvoiDossierPourUnCheminFichierComplet(ByVal BvCheminEtNomFichier As String, Optional ByRef BrNomFichierRenvoye As String = "", Optional ByRef BrExtensionFichier As String = "") As String
        Dim TpVal01 As Short ' Variable temporaire de valeur
        Dim TpVal02 As Short ' Variable temporaire de valeur

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If
        Dim BrCheminRet As String = "" ' Valeur renvoyée

        BrExtensionFichier = ""
        ' Vérifier si le nom d'un fichier est donné
        If Len(BvCheminEtNomFichier) = 0 Then
            Return ""
        End If

        BrCheminRet = ""
        TpVal02 = 0
        For TpVal01 = Len(BvCheminEtNomFichier) To 1 Step -1
            TpVal02 = TpVal02 + 1
            If Mid(BvCheminEtNomFichier, TpVal01, 1) = "\" Then
                BrCheminRet = Left(BvCheminEtNomFichier, TpVal01 - 1)
                Exit For
            End If

            If BrExtensionFichier = "" Then
                If Mid(BvCheminEtNomFichier, TpVal01, 1) = "." Then
                    BrExtensionFichier = Right(BvCheminEtNomFichier, TpVal02 - 1)
                End If
            End If

        Next TpVal01

        RenvoiDossierPourUnCheminFichierComplet = BrCheminRet
        BrNomFichierRenvoye = Right(BvCheminEtNomFichier, TpVal02 - 1)

        Exit Function

ERREUR:
        RenvoiDossierPourUnCheminFichierComplet = ""
        BoiteMessageVELDANIA(Err.Description, MsgBoxStyle.Critical, "Module_Commun.RenvoiDossierPourUnCheminFichierComplet")

    End Function

    ''' <summary>
    ''' Procedure qui enregistre ou non le suivi de l'application en fonction du niveau de suivi paramétré
    ''' </summary>
    ''' <param name="BvActAReal">Contient le niveau de suivi souhaité : "EnrSuiviNiv10" ou "EnrSuiviNiv20"</param>
    ''' <param name="BvTxtSuiv">Contient le texte à enregistrer dans le suivi</param>
    ''' <remarks></remarks>
    Public Sub SuiviAppliVELDANIARoutine22(ByVal BvActAReal As String, ByVal BvTxtSuiv As String)
        Dim ValNivSuiAP As String

        ' Contrôle en cas d'erreur spécifique -> Programme d'interception d'erreur ;
        If PubComInterceptionErrON Then On Error GoTo ERREUR

        If PubSuiviAPIniON = False Then
            ValNivSuiAP = TestVide2(Microsoft.Win32.Registry.GetValue(Microsoft.Win32.Registry.CurrentUser.Name & "\Software\Veldania Info\DEBOGAGE", "NivSuivDetAppVisual",
                                    ""))
            If Not String.IsNullOrEmpty(ValNivSuiAP) Then
                PubNivSuiviAP = Val(ValNivSuiAP)
            End If
            PubSuiviAPIniON = True
        End If

        Select Case BvActAReal

            Case "EnrSuiviNiv10"
                ' Contrôler le niveau d'enregistrement ;
                If (PubNivSuiviAP = 10) = False Then Exit Sub

                EnregistreLesLogPrg("SuiviApp", BvTxtSuiv)
            Case "EnrSuiviNiv20"
                ' Contrôler le niveau d'enregistrement ;
                If (PubNivSuiviAP < 10) Then Exit Sub

                EnregistreLesLogPrg("SuiviApp", BvTxtSuiv)
            Case Else
                Exit Sub
        End Select

        ' Procedure d'interception d'erreur standard
        Exit Sub
ERREUR:
        Dim BrTexteErreur As String
        BrTexteErreur = ApplicationRenvoiNom() & " - " & Err.Description
        EnregistreLesLogPrg("ERREUR", BrTexteErreur)

    End Sub

    ''' <summary>
    ''' Fonction qui teste la division en renvoyant zéro si le diviseur est à zéro
    ''' </summary>
    ''' <param name="Valeur01">Dividende</param>
    ''' <param name="Valeur02">Diviseur</param>
    ''' <returns>Renvoi la valeur correcte ou zéro si le diviseur est à zéro</returns>
    ''' <remarks></remarks>
    Public Function TestDivisionC(ByVal Valeur01 As Decimal, ByVal Valeur02 As Decimal) As Decimal

        SuiviAppliVELDANIARoutine22("EnrSuiviNiv20", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.TestDivisionC")

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        If Valeur02 = 0 Then
            Valeur01 = 0
        Else
            Valeur01 = Valeur01 / Valeur02
        End If

        Return Valeur01

ERREUR:
        ' Renvoyer une valeur 0 en cas d'erreur sur le calcul
        TestDivisionC = 0
    End Function
    ''' <summary>
    ''' Fonction pour tester si la variable est vide ou non pour mettre la donnée à zéro
    ''' </summary>
    ''' <param name="BvValeur"></param>
    ''' <returns>Renvoi un Double, donc à zéro si la variable était vide sinon elle conserve sa valeur d'enregistrement</returns>
    ''' <remarks></remarks>
    Public Function TestVide1(ByVal BvValeur As Object) As Double
        Try
            If IsDBNull(BvValeur) Then
                Return 0
            Else
                Return CDbl(BvValeur)
            End If
        Catch ex As InvalidCastException
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Fonction pour tester si la variable est vide ou non pour mettre la donnée à ""
    ''' </summary>
    ''' <param name="BvValeur"></param>
    ''' <returns>Renvoi une chaine de caractères, donc à "" si la variable était vide sinon elle conserve sa valeur d'enregistrement</returns>
    ''' <remarks></remarks>
    Public Function TestVide2(ByVal BvValeur As Object) As String
        Try
            If IsDBNull(BvValeur) Then
                Return ""
            Else
                Return CType(BvValeur, String)
            End If
        Catch ex As InvalidCastException
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Fonction pour tester si la variable est vide ou non pour mettre la donnée à zéro
    ''' </summary>
    ''' <param name="BvValeur"></param>
    ''' <returns>Renvoi un Decimal, donc à zéro si la variable était vide sinon elle conserve sa valeur d'enregistrement</returns>
    ''' <remarks></remarks>
    Public Function TestVideC(ByVal BvValeur As Object) As Decimal
        Try
            If IsDBNull(BvValeur) Then
                Return 0
            Else
                Return CType(BvValeur, Decimal)
            End If
        Catch ex As InvalidCastException
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Fonction pour tester si la variable est vide ou non pour mettre la donnée à une date vide
    ''' </summary>
    ''' <param name="BvValeur" > Contient la valeur à tester</param>
    ''' <returns>Renvoi une date, donc à aucune date si la variable était vide sinon elle conserve sa valeur d'enregistrement</returns>
    ''' <remarks></remarks>
    Public Function TestVideDate(ByVal BvValeur As Object) As Date
        Try
            If IsDBNull(BvValeur) Then
                Return Date.FromOADate(0)
            Else
                Return CType(BvValeur, Date)
            End If
        Catch ex As InvalidCastException
            Return Date.FromOADate(0)
        Catch ex As Exception
            Return Date.FromOADate(0)
        End Try
    End Function
    ''' <summary>
    ''' Fonction pour tester si la variable est vide ou non pour mettre la donnée à zéro
    ''' </summary>
    ''' <param name="BvValeur" > Contient la valeur à tester</param>
    ''' <returns>Renvoi un entier long, donc à zéro si la variable était vide sinon elle conserve sa valeur d'enregistrement</returns>
    ''' <remarks></remarks>
    Public Function TestVideL(ByVal BvValeur As Object) As Long
        Try
            If IsDBNull(BvValeur) Then
                Return 0
            Else
                Return CType(BvValeur, Long)
            End If
        Catch ex As InvalidCastException
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Fonction qui permet de trouver les différents paramètres de réception et d'envoi Email pour l'VELDANIA
    ''' </summary>
    ''' <param name="BvTypeServeur">Contient le type de serveur SMTP ou POP</param>
    ''' <param name="BvNePasVoirMessageErreur">Indique Vrai si le message d'erreur ne doit pas apparaître</param>
    ''' <returns>Indique les paramètres soit SMTP soit POP</returns>
    ''' <remarks></remarks>
    Public Function TrouveParametreEnvoiReceptionMAIL(ByVal BvTypeServeur As PubComEnTpServMail, ByVal BvNePasVoirMessageErreur As Boolean) As PubComStParamMail
        SuiviAppliVELDANIARoutine22("EnrSuiviNiv10", Module_SuiviTRS.ApplicationRenvoiNom() & " - Module_Commun.TrouveParametreEnvoiReceptionMAIL")

        TrouveParametreEnvoiReceptionMAIL.ParamOK = False

        If PubComInterceptionErrON Then
            On Error GoTo ERREUR
        End If

        Dim BrTextVal As String

        Select Case BvTypeServeur
            Case PubComEnTpServMail.SMTP
                ' Nom du serveur SMTP
                TrouveParametreEnvoiReceptionMAIL.NomServeur = TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, "ServeurSMTP", ""))

                ' Contrôle le nom du serveur SMTP
                If TrouveParametreEnvoiReceptionMAIL.NomServeur = "" Then
                    If BvNePasVoirMessageErreur = False Then
                        BoiteMessageVELDANIA("Impossible de trouver le nom du serveur SMTP", MsgBoxStyle.Critical, "Module_GED.TrouveParametreEnvoiReceptionMAILGED")
                    End If
                    Exit Function
                End If

                ' Numéro de port du serveur SMTP
                TrouveParametreEnvoiReceptionMAIL.NumeroPort = TestVideL(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, "PortSMTP", ""))
                If TrouveParametreEnvoiReceptionMAIL.NumeroPort = 0 Then
                    If BvNePasVoirMessageErreur = False Then
                        BoiteMessageVELDANIA("Impossible de trouver le numéro de port SMTP", MsgBoxStyle.Critical, "Module_GED.TrouveParametreEnvoiReceptionMAILGED")
                    End If
                    Exit Function
                End If

                TrouveParametreEnvoiReceptionMAIL.CompteEmail = TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, "CompteEnvoiEmailSMTP", ""))
                If TrouveParametreEnvoiReceptionMAIL.CompteEmail = "" Then
                    If BvNePasVoirMessageErreur = False Then
                        BoiteMessageVELDANIA("Impossible de trouver le compte utilisateur pour l'envoi des Emails", MsgBoxStyle.Critical, "Module_GED.TrouveParametreEnvoiReceptionMAILGED")
                    End If
                    Exit Function
                End If

                TrouveParametreEnvoiReceptionMAIL.MotDePasseEmail = TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, "MotDePasseSMTP", ""))

                If TrouveParametreEnvoiReceptionMAIL.MotDePasseEmail = "" Then
                    If BvNePasVoirMessageErreur = False Then
                        BoiteMessageVELDANIA("Impossible de trouver le mot de passe de l'utilisateur pour l'envoi des Emails", MsgBoxStyle.Critical, "Module_GED.TrouveParametreEnvoiReceptionMAILGED")
                    End If
                    Exit Function
                End If
                ' Si le mot de passe est crypté
                If TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, PubComClefMotDePasseSMTPCrypteON, "")) = "1" Then
                    TrouveParametreEnvoiReceptionMAIL.MotDePasseEmail = CryptDecTexte(TrouveParametreEnvoiReceptionMAIL.MotDePasseEmail, "<CLE_CHIFFREMENT>", True)
                End If

                BrTextVal = TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, PubComClefUtiliserSSLSMTP, ""))
                If BrTextVal = "1" Then
                    TrouveParametreEnvoiReceptionMAIL.UtiliserSSL = True
                Else
                    TrouveParametreEnvoiReceptionMAIL.UtiliserSSL = False
                End If

                ' Indique s'il faut utiliser la version Version2023 important pour le serveur OVH
                BrTextVal = TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, PubComVersSMTPClef, ""))
                If BrTextVal = "" Then
                    PubComVersSMTP = 1
                    TrouveParametreEnvoiReceptionMAIL.VersionSMTP = 0
                Else
                    PubComVersSMTP = Val(BrTextVal)
                    TrouveParametreEnvoiReceptionMAIL.VersionSMTP = Val(BrTextVal)
                End If

                ' Valeur pour utiliser le protocole STARTTLS l'VELDANIA/OVH utilise le port 587 et ce protocole
                BrTextVal = TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, PubComStartTTLSSMTPClef, ""))
                If BrTextVal = "1" Then
                    TrouveParametreEnvoiReceptionMAIL.StartTTLS = True
                Else
                    TrouveParametreEnvoiReceptionMAIL.StartTTLS = False
                End If

                TrouveParametreEnvoiReceptionMAIL.ParamOK = True
                Return TrouveParametreEnvoiReceptionMAIL
            Case PubComEnTpServMail.POP

                TrouveParametreEnvoiReceptionMAIL.NomServeur = TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, "NomServeurPop", ""))
                ' Contrôle le nom du serveur Pop
                If TrouveParametreEnvoiReceptionMAIL.NomServeur = "" Then
                    If BvNePasVoirMessageErreur = False Then
                        BoiteMessageVELDANIA("Impossible de trouver le nom du serveur POP", MsgBoxStyle.Critical, "Module_GED.TrouveParametreEnvoiReceptionMAILGED")
                    End If
                    Exit Function
                End If

                ' Numéro de port du serveur Pop
                BrTextVal = TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, PubComPortPopClef, ""))
                If BrTextVal = "" Then
                    TrouveParametreEnvoiReceptionMAIL.NumeroPort = 110
                Else
                    If Val(BrTextVal) = 0 Then
                        TrouveParametreEnvoiReceptionMAIL.NumeroPort = 110
                    Else
                        TrouveParametreEnvoiReceptionMAIL.NumeroPort = Val(BrTextVal)
                    End If

                End If

                TrouveParametreEnvoiReceptionMAIL.CompteEmail = TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, "CompteReceptionEmailPOP", ""))
                If TrouveParametreEnvoiReceptionMAIL.CompteEmail = "" Then
                    If BvNePasVoirMessageErreur = False Then
                        BoiteMessageVELDANIA("Impossible de trouver le compte utilisateur pour la réception des Emails", MsgBoxStyle.Critical, "Module_GED.TrouveParametreEnvoiReceptionMAILGED")
                    End If
                    Exit Function
                End If

                TrouveParametreEnvoiReceptionMAIL.MotDePasseEmail = TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, "MotDePassePOP", ""))

                If TrouveParametreEnvoiReceptionMAIL.MotDePasseEmail = "" Then
                    If BvNePasVoirMessageErreur = False Then
                        BoiteMessageVELDANIA("Impossible de trouver le mot de passe de l'utilisateur pour la réception des Emails", MsgBoxStyle.Critical, "Module_GED.TrouveParametreEnvoiReceptionMAILGED")
                    End If
                    Exit Function
                End If
                ' Si le mot de passe est crypté
                If TestVide2(Microsoft.Win32.Registry.GetValue(PubComNomClefParamGEDUtil, PubComClefMotDePassePOPCrypteON, "")) = "1" Then
                    TrouveParametreEnvoiReceptionMAIL.MotDePasseEmail = CryptDecTexte(TrouveParametreEnvoiReceptionMAIL.MotDePasseEmail, "<CLE_CHIFFREMENT>", True)
                End If

                TrouveParametreEnvoiReceptionMAIL.ParamOK = True
                Return TrouveParametreEnvoiReceptionMAIL

            Case Else
                ' Valeur pour les messages de débogage
                BoiteMessageVELDANIA("Cas pas prévu", MsgBoxStyle.Exclamation, "ETONNANT")
                TrouveParametreEnvoiReceptionMAIL.ParamOK = False
        End Select

        Exit Function

ERREUR:
        Exit Function

    End Function

    ''' <summary>
    ''' Vérifier si le dossier spécifié peut être accédé
    ''' </summary>
    ''' <param name="BvDossierAVerifier">Contient le chemin du dossier à essayer d'accéder</param>
    ''' <param name="BvVoirMessErrON">Indique à Vrai si vous souhaitez afficher un message pour avertir l'utilisateur d'un problème. 
    ''' Cette fonction peut servir à avertir si la connexion sur un lecteur n'existe plus.</param>
    ''' <param name="BvEnrMessErrON">Déterminer Vrai si vous souhaitez enregistrer un message d'erreur</param>
    ''' <returns>Renvoi un enregistrement 
    ''' Qui indique AccessOK A vrai si l'accès est possible, 
    ''' Indique le nombre de fichier NbFic si l'accès est possible.</returns>
    ''' <remarks></remarks>
    Public Function VerifieAccessDossier(ByVal BvDossierAVerifier As String, ByVal BvVoirMessErrON As Boolean, ByVal BvEnrMessErrON As Boolean) As PubComStVerifAccDos
        Dim dirInfo As System.IO.DirectoryInfo

        If PubComInterceptionErrON Then
            On Error GoTo ESSAI
        Else

            If MsgBox("Mode débogage, dans la fonction Module_Commun.VerifieAccessDossier - Souhaitez-vous laisser activée l'interception d'erreur, comme le fonctionnement normal?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "MODE DEBOGAGE") = MsgBoxResult.Yes Then
                ' Mise en place de l'interception d'erreur
                ' Toutes les erreurs sont des erreurs d'accès donc on peut simplifier l'interception des erreurs
                On Error GoTo ESSAI
            End If
        End If

        dirInfo = New System.IO.DirectoryInfo(BvDossierAVerifier)
        VerifieAccessDossier.NbFic = dirInfo.EnumerateFiles.Count
        VerifieAccessDossier.NoErreurRet = 0
        VerifieAccessDossier.AccessOK = True
        Exit Function

ESSAI:

        Dim BrErrTp As ErrObject = Err()

        VerifieAccessDossier.AccessOK = False
        VerifieAccessDossier.NoErreurRet = BrErrTp.Number
        VerifieAccessDossier.NbFic = 0

        Dim BrTexteErreur As String

        BrTexteErreur = "Module_Commun.VerifieAccessDossier - Erreur suivante - N° : " & Format(BrErrTp.Number, "0") & " - Description : " & BrErrTp.Description
        If BvEnrMessErrON = True Then
            EnregistreLesLogPrg("Erreur", BrTexteErreur)
        End If
        If BvVoirMessErrON = True Then
            MsgBox(BrTexteErreur, MsgBoxStyle.Critical, "Module_Commun.VerifieAccessDossier")
        End If
        BrErrTp = Nothing

    End Function

    ''' <summary>
    ''' Permet de verifier si un fichier est en cours d'utilisation
    ''' </summary>
    ''' <param name="CheminEtNomFichier">Contient le chemin et le nom du fichier à tester</param>
    ''' <returns>Indique Vrai si le fichier est en cours d'utilisation ou absent, sinon il indique Faux</returns>
    ''' <remarks></remarks>
    Public Function VerifieSiFichierEnCourUtil(ByVal CheminEtNomFichier As String) As Boolean

        If System.IO.File.Exists(CheminEtNomFichier) = True Then
            Try
                Dim Source As Integer = FreeFile()
                FileOpen(Source, CheminEtNomFichier, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                FileClose(Source)
                Return False
            Catch
                Return True
            End Try
        Else
            Return True
        End If

    End Function

    Public Async Function VerifierVersionAppli(ByVal BvNomAppli As String) As Task
        Dim FicVersInfo As String
        FicVersInfo = "https://versions.example/Application/Vers_App.Ini"
        Dim lignes() As String
        Dim BrTbFic() As String

        Try

            Using client As New Net.Http.HttpClient()
                Dim contents As String = Await client.GetStringAsync(FicVersInfo)
                lignes = contents.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim version As String = Nothing
                For Each lig As String In lignes
                    If lig.StartsWith(BvNomAppli) Then
                        BrTbFic = Split(lig, "|", , Microsoft.VisualBasic.CompareMethod.Binary)
                        version = BrTbFic(1)
                        Exit For
                    End If
                Next
                PubVAppRet = version
            End Using
        Catch ex As Exception
            PubVAppRet = "VersionAbsente"
        End Try
    End Function



End Module
