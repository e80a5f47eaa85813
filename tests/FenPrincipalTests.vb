Imports System.IO

''' <summary>
''' Les tâches de PaqDesinst, dans un dossier de paquets temporaire qui est le dossier courant.
''' </summary>
Public Class FenPrincipalTests
    Implements IDisposable

    ''' <summary>
    ''' The starting current folder is kept so that Dispose can return to it. CurDir is shared by
    ''' the whole process, and the tests run one after another.
    ''' </summary>
    Private ReadOnly DossierDepart As String = CurDir()
    ''' <summary>
    ''' GetRandomFileName gives each test instance its own empty folder, so packages from one test
    ''' never show up in another test's list.
    ''' </summary>
    Private ReadOnly Dossier As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' This is the same path as the ini file in Initialisations, next to the executable.
    ''' </summary>
    Private ReadOnly FichIni As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PaqDesinst.ini")

    ''' <summary>
    ''' Order matters here. The ini file is deleted before InitialisationsDebutApplication, so
    ''' Langue falls back to the first dpp section and BullesAide to False. The labels are then
    ''' loaded, because TxtMsg throws on any key until Libelles is filled.
    ''' </summary>
    Public Sub New()
        File.Delete(FichIni)
        Directory.CreateDirectory(Dossier)
        ' After ChDir, every relative path used by AjPaquet, Charger and the asserts resolves
        ' inside the temporary folder.
        ChDir(Dossier)
        InitialisationsDebutApplication()
        InitialisationsLibellesApplication()
    End Sub

    ''' <summary>
    ''' The current folder is restored before the recursive delete. The ini file is removed again
    ''' because a test may have written it through SauvegardeParametresIni.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ChDir(DossierDepart)
        Directory.Delete(Dossier, True)
        File.Delete(FichIni)
    End Sub

    ' Titre, version et lignes dans l'ordre (dpq, raccourcis R/S, dossiers M, fichiers puis leur dossier), toutes cochées.
    <Fact>
    Public Sub ChgAppli_ListeCeQueLePaquetAInstalle()
        ' Each dpq line is a type letter, spaces, then a path. The X line must produce no row. R
        ' and S paths split into a name and a folder, so Menu\Toto.lnk becomes Toto.lnk in Menu.
        AjPaquet("Toto", "R         Menu\Toto.lnk", "M         Menu\Toto", "X         Autre\x.lnk", "S         Bureau\Toto.lnk")
        ' A nested folder checks that its file and the folder Toto\Sous come before the parent
        ' folder Toto.
        Directory.CreateDirectory(Path.Combine("Toto", "Sous"))
        File.WriteAllText(Path.Combine("Toto", "Sous", "a.txt"), "")

        Dim Fen As FenPrincipal = Charger("Toto")

        Assert.Equal("Désinstallation des paquets", Fen.TitreAppli.Text)
        ' The main window shows the version with three parts, while FenVersion shows it in full.
        Assert.Equal("Version " & GetType(FenPrincipal).Assembly.GetName().Version.ToString(3), Fen.VersionAppli.Text)
        Assert.Equal({"Fichier|Toto.dpq|", "Raccourci|Toto.lnk|Menu", "Raccourci|Toto.lnk|Bureau", "Dossier||Menu\Toto",
                      "Fichier|Toto.exe|Toto", "Fichier|a.txt|Toto\Sous", "Dossier||Toto\Sous", "Dossier||Toto"}, Lignes(Fen))
        Assert.All(Fen.LstElements.Items.Cast(Of ListViewItem), Sub(Ligne) Assert.True(Ligne.Checked))
    End Sub

    ' Sans argument, le combo liste les dpq du dossier, le premier est chargé, un autre choix le charge.
    <Fact>
    Public Sub Load_SansArgument_ProposeLesPaquetsDuDossier()
        AjPaquet("Aaa", "M         Menu\Aaa")
        AjPaquet("Bbb", "M         Menu\Bbb")
        ' Ligne de commande du test host vidée : démarrage sans argument.
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .SetValue(PaqDesinst.My.MyProject.Application, New ObjectModel.ReadOnlyCollection(Of String)({}))
        ' At this point the command line has just been emptied through reflection, so Load takes
        ' the path without an argument and fills LstApplis with the dpq files of the folder.
        Dim Fen As New FenPrincipal

        ' Show opens FenVersion once, and the empty Action accepts it unchanged. Repondre then
        ' checks that exactly one window was answered.
        Repondre(Sub() Fen.Show(), New Action(Of FenVersion)(Sub(F) Return))
        Assert.True(Fen.LstApplis.Visible)
        ' The combo is sorted before comparing, because its order follows the folder listing.
        Assert.Equal({"Aaa", "Bbb"}, Fen.LstApplis.Items.Cast(Of String).OrderBy(Function(N) N))
        Assert.Equal(Fen.LstApplis.Items(0) & ".dpq", Fen.LstElements.Items(0).SubItems(2).Text)

        ' Subtracting the index from 1 picks the other package whichever one was loaded first: 0
        ' becomes 1, and 1 becomes 0.
        Fen.LstApplis.SelectedIndex = 1 - Fen.LstApplis.SelectedIndex
        Assert.Equal(Fen.LstApplis.Text & ".dpq", Fen.LstElements.Items(0).SubItems(2).Text)
        ' Row 1, just after the dpq row, is the M folder of the package now selected.
        Assert.Equal("Dossier||Menu\" & Fen.LstApplis.Text, Lignes(Fen)(1))
        Fen.Close()
    End Sub

    ' Non ne supprime rien ; Oui supprime les lignes cochées (bleu), un dossier non vide reste (rouge), tout est décoché.
    <Fact>
    Public Sub BtnDesinstallation_SupprimeLesLignesCochees()
        ' Menu\Toto is created empty so it can be deleted. The unchecked Garder.txt keeps the Toto
        ' folder non-empty, so that folder ends up red.
        AjPaquet("Toto", "R         Liens\Toto.lnk", "M         Menu\Toto")
        Directory.CreateDirectory("Liens")
        File.WriteAllText(Path.Combine("Liens", "Toto.lnk"), "")
        Directory.CreateDirectory(Path.Combine("Menu", "Toto"))
        File.WriteAllText(Path.Combine("Toto", "Garder.txt"), "")
        Dim Fen As FenPrincipal = Charger("Toto")
        Dim Garder As ListViewItem = Fen.LstElements.Items.Cast(Of ListViewItem).First(Function(L) L.SubItems(2).Text = "Garder.txt")
        Garder.Checked = False

        ' Answering No shows only the question and deletes nothing.
        Assert.Equal({TxtMsg("Question")}, Repondre(Sub() Cliquer(Fen, "BtnDesinstallation"), "No"))
        Assert.True(File.Exists("Toto.dpq"))

        Assert.Equal({TxtMsg("Question"), TxtMsg("Rouge")}, Repondre(Sub() Cliquer(Fen, "BtnDesinstallation"), "Yes", "OK"))
        Assert.False(File.Exists("Toto.dpq") Or File.Exists(Path.Combine("Liens", "Toto.lnk")) Or File.Exists(Path.Combine("Toto", "Toto.exe")))
        Assert.False(Directory.Exists(Path.Combine("Menu", "Toto")))
        Assert.True(File.Exists(Path.Combine("Toto", "Garder.txt")))
        ' Both sides are sorted so the comparison ignores row order. Garder keeps whatever colour
        ' it already had, and folder rows have an empty name.
        Assert.Equal({"Toto.dpq||Blue", "Toto.lnk|Liens|Blue", "|Menu\Toto|Blue", "Garder.txt|Toto|" & Garder.ForeColor.Name, "Toto.exe|Toto|Blue", "|Toto|Red"}.OrderBy(Function(L) L),
                     Fen.LstElements.Items.Cast(Of ListViewItem).Select(Function(L) String.Join("|", L.SubItems(2).Text, L.SubItems(3).Text.Replace("/", "\"), L.ForeColor.Name)).OrderBy(Function(L) L))
        Assert.All(Fen.LstElements.Items.Cast(Of ListViewItem), Sub(Ligne) Assert.False(Ligne.Checked))

        Garder.Checked = True
        ' Only Garder.txt is checked now, since the red folder cannot be re-checked. One deletion
        ' makes the message end with 1 followed by the Supp label.
        Assert.Equal({TxtMsg("Question"), TxtMsg("Terminé") & vbCrLf & vbCrLf & "1" & TxtMsg("Supp")}, Repondre(Sub() Cliquer(Fen, "BtnDesinstallation"), "Yes", "OK"))
        Assert.False(File.Exists(Path.Combine("Toto", "Garder.txt")))
    End Sub

    ' Tout cocher, tout décocher ; une ligne bleue ou rouge ne se coche plus.
    <Fact>
    Public Sub BtnSelect_BtnDeselect_LaissentDecocheeUneLigneTraitee()
        AjPaquet("Toto", "M         Menu\Toto")
        Dim Fen As FenPrincipal = Charger("Toto")
        ' The four rows are dpq, Menu\Toto, Toto.exe and Toto. Only rows 1 and 2 are coloured,
        ' which gives True, False, False, True after BtnSelect.
        Fen.LstElements.Items(1).ForeColor = Color.Blue
        Fen.LstElements.Items(2).ForeColor = Color.Red

        Cliquer(Fen, "BtnDeselect")
        Assert.Equal({False, False, False, False}, Fen.LstElements.Items.Cast(Of ListViewItem).Select(Function(L) L.Checked))
        Cliquer(Fen, "BtnSelect")
        Assert.Equal({True, False, False, True}, Fen.LstElements.Items.Cast(Of ListViewItem).Select(Function(L) L.Checked))
    End Sub

    ' FenVersion montre le programme ; la langue et les bulles choisies s'appliquent à la fenêtre principale rechargée.
    <Fact>
    Public Sub BtnVersion_ChangeLaLangueEtLesBulles()
        ' A package with no lines gives exactly three rows: the dpq, the executable and its
        ' folder.
        AjPaquet("Toto")
        Dim Fen As FenPrincipal = Charger("Toto")
        Dim Credits As String = ""

        ' The changes are made before Repondre clicks OK. FormClosed stores Langue and BullesAide,
        ' and the main window is expected to reload in English with tooltips.
        Repondre(Sub() Cliquer(Fen, "BtnVersion"),
                 New Action(Of FenVersion)(Sub(F)
                                              Credits = F.VersionProg.Text & "|" & F.CopyrightProg.Text & "|" & String.Join(",", F.LstLangues.Items.Cast(Of String))
                                              F.LstLangues.Text = "English"
                                              F.ChkBulles.Checked = True
                                          End Sub))
        Assert.Equal("Version " & GetType(FenPrincipal).Assembly.GetName().Version.ToString() & "|Copyright © 2026 PaqDesinst|Français,English", Credits)
        Assert.Equal({"All", "None", "Uninstall", "Folder"}, {Fen.BtnSelect.Text, Fen.BtnDeselect.Text, Fen.BtnDesinstallation.Text, Fen.LstElements.Columns(3).Text})
        Assert.Equal({"File|Toto.dpq|", "File|Toto.exe|Toto", "Folder||Toto"}, Lignes(Fen))
        ' Active follows the BullesAide value chosen in FenVersion.
        Assert.True(Fen.ToolTip.Active)
        Assert.Equal("Deletes the ticked items", Fen.ToolTip.GetToolTip(Fen.BtnDesinstallation))
    End Sub

    ' Chaque clé que demandent FenPrincipal et FenVersion existe dans chaque langue du fichier dpp.
    <Fact>
    Public Sub FichierDpp_TientToutesLesClesDansChaqueLangue()
        ' Languages appear in the order of the sections in the dpp file.
        Assert.Equal({"Français", "English"}, Langues)
        For Each Langue In Langues
            ' The module name is needed because the loop variable hides the Langue field.
            Initialisations.Langue = Langue
            InitialisationsLibellesApplication()
            For Each Cle In {"Applis", "Desinst", "Dossier", "FichDesinst", "Fichier", "IB_Desinst", "IB_Rien", "IB_Tout", "Imposs", "Nom", "NonTrouvé",
                             "PasAppli", "Question", "Raccourci", "Rien", "Rouge", "Supp", "Terminé", "Tout", "Type", "Version", "APropos", "Bulles", "Langue"}
                ' A missing key throws from the dictionary inside TxtMsg, so the test fails before
                ' NotEmpty is even checked.
                Assert.NotEmpty(TxtMsg(Cle))
            Next
        Next
    End Sub

    ' Les paramètres sauvegardés reviennent au démarrage suivant ; sans fichier ini, première langue et pas de bulles.
    <Fact>
    Public Sub SauvegardeParametresIni_RevientAuDemarrage()
        Langue = "English"
        BullesAide = True
        SauvegardeParametresIni()
        ' The fields are cleared so that the asserts prove the values came back from the ini file.
        Langue = ""
        BullesAide = False
        InitialisationsDebutApplication()
        Assert.Equal("English", Langue)
        Assert.True(BullesAide)

        ' With no ini file, Langue takes Langues(0), which is Français, and BullesAide stays False
        ' because the key is absent.
        File.Delete(FichIni)
        InitialisationsDebutApplication()
        Assert.Equal("Français", Langue)
        Assert.False(BullesAide)
    End Sub

End Class
