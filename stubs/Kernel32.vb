' STAND-IN : remplace la fonction GetPrivateProfileString de la DLL Windows Kernel32, absente sous Mono.
' Seul ce membre est remplacé ; la lecture du fichier INI est confiée au paquet ini-parser-netstandard.
Imports IniParser
Imports IniParser.Model

Module Kernel32

    ''' <summary>
    ''' Lit la valeur de la clef NomClef de la section NomSection d'un fichier INI lu en ANSI (page de code
    ''' 1252), sans tenir compte de la casse des noms. Renvoie dans lpReturnedString la valeur sans ses espaces ni
    ''' ses guillemets d'encadrement, ou lpDefault si le fichier, la section ou la clef est absent, coupée à
    ''' nSize - 1 caractères, et renvoie sa longueur.
    ''' </summary>
    Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim Valeur As String = lpDefault
        If IO.File.Exists(lpFileName) Then
            Dim LecteurIni As New FileIniDataParser()
            LecteurIni.Parser.Configuration.CaseInsensitive = True
            LecteurIni.Parser.Configuration.AllowDuplicateKeys = True
            LecteurIni.Parser.Configuration.AllowDuplicateSections = True
            LecteurIni.Parser.Configuration.SkipInvalidLines = True
            Dim DonneesIni As IniData = LecteurIni.ReadFile(lpFileName, System.Text.Encoding.GetEncoding(1252))
            If DonneesIni.Sections.ContainsSection(lpApplicationName) AndAlso DonneesIni(lpApplicationName).ContainsKey(lpKeyName) Then
                Valeur = DonneesIni(lpApplicationName)(lpKeyName)
            End If
        End If
        If Valeur Is Nothing Then Valeur = ""
        ' Comme Windows, des guillemets simples ou doubles autour de la valeur sont retirés.
        If Valeur.Length >= 2 AndAlso (Valeur.StartsWith("""") AndAlso Valeur.EndsWith("""") OrElse Valeur.StartsWith("'") AndAlso Valeur.EndsWith("'")) Then Valeur = Valeur.Substring(1, Valeur.Length - 2)
        If Valeur.Length > nSize - 1 Then Valeur = Left(Valeur, nSize - 1)
        lpReturnedString = Valeur
        Return Valeur.Length
    End Function

End Module
