' Holds the application's shared settings in one public structure instance, PubParamApp, along
' with the record types for TRS code entries and for a machine status file. Each stored setting
' sits next to a Friend read-only property that returns its registry value name.
' SauvegarderParametres passes that name and the setting's value to SauvegarderUnParametre, which
' writes under the key in NomClefSuivTRS25 only when the value has changed.
Option Strict On
Option Explicit On

Module Module_AideEtDecla

    ''' <summary>
    '''Parametres specifique applicatif du projet GPTRS :
    ''' </summary>
    ''' <remarks></remarks>        

    Public PubParamApp As PubStParamApp
    Public Structure PubStParamApp

        Public VersionAppMenu As String
        ''' <summary>
        ''' Registry key path passed as-is to Registry.GetValue and SetValue for every saved
        ''' setting.
        ''' </summary>
        Public NomClefSuivTRS25 As String
        Friend ReadOnly Property DossArcLogClef As String
            Get
                Return "DossArcLog"
            End Get
        End Property
        Public DossArcLog As String
        'autre Log
        Friend ReadOnly Property ChemEtNomTabTRSClef As String
            Get
                Return "ChemEtNomTabTRS"
            End Get
        End Property
        Public ChemEtNomTabTRS As String

        '******Parametre Spécifique
        Friend ReadOnly Property FicCodeMacSuiviClef As String
            Get
                Return "FicCodeMacSuivi"
            End Get
        End Property
        Public FicCodeMacSuivi As String
        Public CodeMachineSuivi As String
        'fin spécifique
        Friend ReadOnly Property ChemEnNomFicLsCodeTRSClef As String
            Get
                Return "ChemEnNomFicLsCodeTRS"
            End Get
        End Property
        Public ChemEnNomFicLsCodeTRS As String
        Friend ReadOnly Property ChemEnNomFicParAppliClef As String
            Get
                Return "ChemEnNomFicParAppli"
            End Get
        End Property
        Public ChemEnNomFicParAppli As String
        Friend ReadOnly Property CodeTRSArretClef As String
            Get
                Return "CodeTRSArret"
            End Get
        End Property
        ''' <summary>
        ''' These four codes are saved only when ChemEnNomFicParAppli is "NonDefini". Code-list
        ''' lines whose first field equals one of them are skipped on load.
        ''' </summary>
        Public CodeTRSArret As String
        Friend ReadOnly Property CodeTRSArretNRClef As String
            Get
                Return "CodeTRSArretNR"
            End Get
        End Property
        Public CodeTRSArretNR As String
        Friend ReadOnly Property CodeTRSTravailClef As String
            Get
                Return "CodeTRSTravail"
            End Get
        End Property
        Public CodeTRSTravail As String
        Friend ReadOnly Property CodeTRSReglageClef As String
            Get
                Return "CodeTRSReglage"
            End Get
        End Property
        Public CodeTRSReglage As String


        Friend ReadOnly Property DosEchgeGPSuiviTRSClef As String
            Get
                Return "DosEchgeGPSuiviTRS"
            End Get
        End Property
        'Dossier d'échange de fichiers entre poste EP de fabrication TRS ou gestion de la flotte et Poste de G.P
        Public DosEchgeGPSuiviTRS As String

        ''' <summary>
        ''' Holds the last used index of LsCodeTRS, not a count. Loading starts at -1, and the first
        ''' kept line only raises it to 0 without storing anything. For example, a header line
        ''' followed by two codes ends at 2, with entries in slots 1 and 2 and slot 0 left at its
        ''' default.
        ''' </summary>
        Public NbCodeTRS As Integer
        Public LsCodeTRS() As PubStLsCodeTRS
        Public MasquerMenuON As Boolean '20/09/21 pas sur qu'il le soit
        Public PoliceBoutonCodeTRS As String
        Public TaillePoliceBoutonCodeTRS As Integer


        Public BtnChgtCodeTRSEnrichiON As Boolean
        Public BtnChgtCodeTRSTxtAvtCode As String
        Public BtnChgtCodeTRSTxtApresCode As String
        Public BtnChgtCodeTRSTxtAvtDesign As String
        Public BtnChgtCodeTRSTxtApresDesign As String

    End Structure
    ''' <summary>
    ''' Built from "code|designation|colour[|flag]" lines. The colour is a Win32 integer converted
    ''' through ColorTranslator.FromWin32.
    ''' </summary>
    Public Structure PubStLsCodeTRS
        Public CodeTRS As String
        Public Designation As String
        Public CouleurCodeTRS As Color
    End Structure

    ''' <summary>
    ''' Filled from the tagged status file. CouleurCodeTRS stays a raw integer, and
    ''' CodeTRSArretPrisEnCpte is True when the third CodeTRS field is non-zero.
    ''' </summary>
    Public Structure PubStTypeFicMac
        Dim Version As String '20220915 pour le moment la version est un string a revoir ???
        Dim CodeTrs As String
        Dim CouleurCodeTRS As Integer
        Dim CodeTRSArretPrisEnCpte As Boolean
        Dim TexteAff As String
    End Structure
End Module
