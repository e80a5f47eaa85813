''' <summary>
''' Paramètres et libellés du programme.
''' </summary>
''' <remarks>Le fichier ini des paramètres et le fichier dpp des libellés sont à côté de l'exécutable.</remarks>
Module Initialisations
    Public Langue As String = ""            ' Langue d'utilisation choisie dans FenVersion.
    Public BullesAide As Boolean = False    ' Affichage des bulles d'aide.
    Public Langues As New List(Of String)   ' Langues trouvées dans le fichier dpp.
    Private Libelles As New Dictionary(Of String, String)
    Private ReadOnly FichDpp As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PaqDesinst.dpp")
    Private ReadOnly FichIni As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PaqDesinst.ini")


    ''' <summary>
    ''' Lecture des paramètres du programme dans le fichier ini.
    ''' </summary>
    ''' <remarks>Sans fichier ini : première langue du fichier dpp, pas de bulles d'aide.</remarks>
    Public Sub InitialisationsDebutApplication()

        '--- Langues proposées par FenVersion : les sections du fichier dpp.
        Langues = (From Ligne In IO.File.ReadAllLines(FichDpp, Text.Encoding.UTF8)
                   Where Ligne.StartsWith("[") Select Ligne.Trim("["c, "]"c)).ToList()

        '--- Paramètres sauvegardés.
        Dim Param As Dictionary(Of String, String) = LireSection(FichIni, "Parametres")
        Langue = If(Param.ContainsKey("Langue"), Param("Langue"), Langues(0))
        BullesAide = Param.ContainsKey("BullesAide") AndAlso CBool(Param("BullesAide"))

    End Sub ' InitialisationsDebutApplication


    ''' <summary>
    ''' Lecture des libellés de la langue choisie dans le fichier dpp.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitialisationsLibellesApplication()

        Libelles = LireSection(FichDpp, Langue)

    End Sub ' InitialisationsLibellesApplication


    ''' <summary>
    ''' Libellé d'une clé dans la langue choisie.
    ''' </summary>
    ''' <param name="Cle">Clé du libellé.</param>
    ''' <returns>Le texte du libellé.</returns>
    ''' <remarks></remarks>
    Public Function TxtMsg(ByVal Cle As String) As String

        Return Libelles(Cle)

    End Function ' TxtMsg


    ''' <summary>
    ''' Sauvegarde des paramètres du programme dans le fichier ini.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SauvegardeParametresIni()

        IO.File.WriteAllLines(FichIni, {"[Parametres]", "Langue=" & Langue, "BullesAide=" & BullesAide}, Text.Encoding.UTF8)

    End Sub ' SauvegardeParametresIni


    ''' <summary>
    ''' Lecture des lignes Clé=Texte d'une section d'un fichier ini ou dpp.
    ''' </summary>
    ''' <param name="Fich">Fichier à lire.</param>
    ''' <param name="Section">Nom de la section, sans crochets.</param>
    ''' <returns>Les textes de la section par clé ; rien si le fichier n'existe pas.</returns>
    ''' <remarks>Les textes sont gardés tels quels, espaces compris.</remarks>
    Private Function LireSection(ByVal Fich As String, ByVal Section As String) As Dictionary(Of String, String)

        Dim Cles As New Dictionary(Of String, String)
        If Not IO.File.Exists(Fich) Then Return Cles
        Dim Dedans As Boolean = False
        For Each Ligne As String In IO.File.ReadAllLines(Fich, Text.Encoding.UTF8)
            If Ligne.StartsWith("[") Then
                Dedans = (Ligne = "[" & Section & "]")
            ElseIf Dedans And Ligne.Contains("=") Then
                Cles(Ligne.Substring(0, Ligne.IndexOf("="))) = Ligne.Substring(Ligne.IndexOf("=") + 1)
            End If
        Next
        Return Cles

    End Function ' LireSection

End Module
