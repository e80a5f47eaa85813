Public Class FenPrincipal
    Const ExtDpq As String = ".dpq"
    Private Init As Boolean = True ' Flag d'initialisation du programme.

    ''' <summary>
    ''' Initialisations.
    ''' </summary>
    ''' <param name="eventSender">Inutilisé.</param>
    ''' <param name="eventArgs">Inutilisé.</param>
    ''' <remarks>Cette fonction est appelée au démarrage du programme. L'action est : 
    ''' Si 0 paramètre sur la ligne de commande, le nom est pris dans la zone de texte. 
    ''' Si 1 paramètre, c'est le nom complet de l'application à désinstaller dpq, 
    ''' Si plusieurs paramètres, seul le premier est traité.
    ''' Initialisations de la fenêtre FenVersion, choix de la langue, lecture des libellés, appel de FenVersion, 
    ''' Mise à jour des libellés de la langue.
    ''' Si le nom n'est pas passé en argument, boite combo visible alimentée avec les fichiers dpq trouvés,
    ''' Si rien n'est trouvé, arrêt, sinon sélection du premier élément. Appel de ChgAppli.</remarks>
    Private Sub FenPrincipal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        '--- Initialisations début d'application
        Dim ind As Integer
        Call InitialisationsDebutApplication()

        '--- Initialisations supplémentaires du programme.
        Call InitialisationsLibellesApplication()

        '--- Choix de la langue d'utilisation.
        FenVersion.ShowDialog()

        '--- Mises à jour des libellés.
        Call MajLibelles()

        '--- Lecture des fichiers de l'application.
        Dim NomApp As String
        ' Only the first argument is used. It is the name without extension, and ".dpq" is
        ' appended later.
        If My.Application.CommandLineArgs.Count > 0 Then
            '--- Un ou plusieur paramètres, seul le premier est conservé.
            NomApp = My.Application.CommandLineArgs(0)
            NomAppli.Text = NomApp

        Else

            '--- Pas de paramètre. Affichage de la boite combo, avec les applis trouvées. Prise en comple de la première.
            NomAppli.Visible = False
            LstApplis.Visible = True
            LstApplis.Items.Clear()
            With My.Computer.FileSystem

                '--- S'il n'y a pas d'applis trouvées, arrêt du programme.
                If .GetFiles(CurDir(), FileIO.SearchOption.SearchTopLevelOnly, "*.dpq").Count = 0 Then
                    ' No dpq in the current directory: nothing to uninstall, the program stops.
                    MsgBox(TxtMsg("PasAppli"), MsgBoxStyle.Exclamation)
                    End
                End If

                '--- Affichage des applis dans le combo.
                For ind = 0 To .GetFiles(CurDir(), FileIO.SearchOption.SearchTopLevelOnly, "*.dpq").Count - 1
                    ' Entries are names without extension, the same form as the command line
                    ' argument.
                    LstApplis.Items.Add(IO.Path.GetFileNameWithoutExtension(.GetFiles(CurDir(), FileIO.SearchOption.SearchTopLevelOnly, "*.dpq")(ind)))
                Next

                '--- Sélection de l'appli par défaut : Tout premier elément.
                LstApplis.Text = LstApplis.Items(0).ToString()
                NomApp = LstApplis.Text

            End With
        End If

        '--- Libellé titre du programme.
        Me.Text = TxtMsg("Desinst")     ' Titre programme

        '--- Si le dpq n'existe pas, arrêt d'urgence.
        If My.Computer.FileSystem.FileExists(NomApp & ExtDpq) = False Then
            ' End stops the program immediately, without saving parameters.
            MsgBox(String.Concat(TxtMsg("FichDesinst") & " ", NomApp, ExtDpq, TxtMsg("NonTrouvé") & vbCrLf & vbCrLf), MsgBoxStyle.Critical, TxtMsg("Imposs") & " " & NomApp)
            End
        End If

        '--- Fin d'initialisation, active le processus de changement d'application.
        Init = False

        '--- Chargement des fichiers.
        Call ChgAppli(NomApp)

    End Sub ' FenPrincipal_Load


    ''' <summary>
    ''' Mise à jour des textes affichés (libellés) dans le programme.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MajLibelles()

        '--- Lecture des libellés dans le fichier dpp.
        Call InitialisationsLibellesApplication()

        '--- Titre des bulles d'aide.
        ToolTip.Active = BullesAide
        BtnDesinstallation.Text = TxtMsg("Desinst")
        ToolTip.SetToolTip(BtnDesinstallation, TxtMsg("IB_Desinst"))
        BtnSelect.Text = TxtMsg("Tout")
        ToolTip.SetToolTip(BtnSelect, TxtMsg("IB_Tout"))
        BtnDeselect.Text = TxtMsg("Rien")
        ToolTip.SetToolTip(BtnDeselect, TxtMsg("IB_Rien"))
        ToolTip.SetToolTip(LstApplis, TxtMsg("Applis"))

        '--- Libellés de colonne de la liste.
        LstElements.Columns(1).Text = TxtMsg("Type")
        ' Column 0 holds only the check boxes and keeps no title.
        LstElements.Columns(2).Text = TxtMsg("Nom")
        LstElements.Columns(3).Text = TxtMsg("Dossier")

    End Sub ' MajLibelles


    ''' <summary>
    ''' Chargement détail des fichiers.
    ''' Chargement des infos :
    ''' - Nom exe,
    ''' - Description,
    ''' - Répertoire par défaut,
    ''' - Liste des fichiers.
    ''' </summary>
    ''' <param name="NomApp">Nom de l'applicaiton à désinstaller (sous dossier traitement).</param>
    ''' <remarks>Si erreur, il ne sera pas possible de désinstaller.</remarks>
    Private Sub ChgAppli(ByVal NomApp As String)

        Try
            '--- Version et description de l'exécutable principal.
            Dim Info As FileVersionInfo = FileVersionInfo.GetVersionInfo(NomApp & "\" & NomApp & ".exe")
            ' Reads NomApp\NomApp.exe relative to the current directory. A missing exe throws, and
            ' the Catch stops the program.
            TitreAppli.Text = Info.FileDescription
            VersionAppli.Text = TxtMsg("Version") & " " & Mid(Info.FileVersion, 1, Len(Info.FileVersion) - 2)

            '--- Chargement de la liste des fichiers recensés.
            Info = Nothing
            Dim Ligne As String
            ' Rows are rebuilt from scratch on each load. The dpq file is the first row, with an
            ' empty folder, so it is deleted before anything else.
            LstElements.Items.Clear()

            '--- Ajout du fichier dpq.
            AjElem(TxtMsg("Fichier"), NomApp & ExtDpq, "")

            '--- Chargement de la liste des fichiers.
            Dim Rep As String = ""
            Dim RapDpq As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(NomApp & ExtDpq)

            '--- Ajout des fichiers raccourcis.
            While RapDpq.EndOfStream = False
                Ligne = RapDpq.ReadLine()
                ' Only lines starting with R or S are shortcuts. The path begins at column 11, so
                ' the first 10 characters are dropped.
                If Mid$(Ligne, 1, 1) = "R" Or Mid$(Ligne, 1, 1) = "S" Then
                    Ligne = Mid(Ligne, 11)
                    Rep = IO.Path.GetDirectoryName(Ligne)
                    AjElem(TxtMsg("Raccourci"), IO.Path.GetFileName(Ligne), Rep)
                End If
            End While
            RapDpq.Close()

            '--- Ajout des dossier(s).
            RapDpq = My.Computer.FileSystem.OpenTextFileReader(NomApp & ExtDpq)
            ' This second pass over the dpq lists the folders after all shortcuts, so they come
            ' after the shortcuts in the deletion loop.
            While RapDpq.EndOfStream = False
                Ligne = RapDpq.ReadLine()
                If Mid$(Ligne, 1, 1) = "M" Then
                    AjElem(TxtMsg("Dossier"), "", Mid(Ligne, 11))
                End If
            End While
            RapDpq.Close()

            '--- Arrêt si erreur.
        Catch
            ' Any failure while reading the exe or the dpq ends the program, so ParcoursDossier
            ' only runs once the dpq has been read.
            MsgBox(TxtMsg("Imposs") & " " & NomApp, MsgBoxStyle.Critical)
            End
        End Try

        '--- Ajout des fichiers du dossier de l'application.
        Call ParcoursDossier(IO.Path.GetFullPath(NomApp))

    End Sub ' ChgAppli


    ''' <summary>
    ''' Chargements de tous les fichiers d'un dossier dans le tableau.
    ''' </summary>
    ''' <param name="Rep">Dossier à parcourir.</param>
    ''' <remarks>Ajoute dans les items de la listbox.</remarks>
    Private Sub ParcoursDossier(ByVal Rep As String)

        '--- Fichiers présents dans le dossier source.
        With My.Computer.FileSystem
            Dim ind As Integer

            '--- Fichiers présents.
            For ind = 0 To .GetFiles(Rep).Count - 1
                ' Both Mid calls assume Rep lies under CurDir(). With CurDir "C:\Apps" and Rep
                ' "C:\Apps\Toto", file "C:\Apps\Toto\a.exe" gives name "a.exe" and folder "Toto".
                AjElem(TxtMsg("Fichier"), Mid(.GetFiles(Rep).Item(ind), Len(Rep) + 2), Mid(Rep, Len(CurDir()) + 2))
            Next

            '--- Récupération des sous dossiers. 
            For ind = 0 To .GetDirectories(Rep).Count - 1
                Call ParcoursDossier(.GetDirectories(Rep).Item(ind))
            Next

            '--- ajout du dossier.
            AjElem(TxtMsg("Dossier"), "", Mid(Rep, Len(CurDir()) + 2))
        End With

    End Sub ' ParcoursDossier


    ''' <summary>
    ''' Ajout des informations sur un élément dans la tableau.
    ''' </summary>
    ''' <param name="Type">Type de fichier ou dossier (fichier, dossier ou raccourci.</param>
    ''' <param name="Fich">Nom du fichier, si le type est fichier.</param>
    ''' <param name="Rep">Dossier d'appartenance.</param>
    ''' <remarks>Ajout dans les items de la listbox.</remarks>
    Private Sub AjElem(ByVal Type As String, ByVal Fich As String, ByVal Rep As String)

        '--- Ajout de la ligne.
        Dim Ligne As ListViewItem = LstElements.Items.Add("")
        ' Subitem 0 stays empty for the check box column. Indexes 1 to 3 must match Type, Nom and
        ' Dossier, which MajLibelles and the deletion loop use.
        Ligne.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, Type))
        Ligne.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, Fich))
        Ligne.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, Rep))
        ' New rows have the default colour, so the ItemChecked handler lets them stay checked.
        Ligne.Checked = True

    End Sub ' AjElem


    ''' <summary>
    ''' Quitter l'application.
    ''' </summary>
    ''' <param name="sender">Inutilisé.</param>
    ''' <param name="e">Inutilisé.</param>
    ''' <remarks></remarks>
    Private Sub BtnQuitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuitter.Click

        '--- Sauvegarde des paramètres propres au programme.
        Call SauvegardeParametresIni()

        '--- On quitte ensuite le programme.
        End

    End Sub ' BtnQuitter_Click


    ''' <summary>
    ''' Affichage des crédits de l'application dans une fenêtre modale.
    ''' </summary>
    ''' <param name="sender">Inutilisé.</param>
    ''' <param name="e">Inutilisé.</param>
    ''' <remarks></remarks>
    Private Sub BtnVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnVersion.Click

        FenVersion.ShowDialog()

        '--- Mises à jour des libellés.
        Call MajLibelles()
        ' The combo is visible only when no argument was given, so it decides where the name comes
        ' from.
        If LstApplis.Visible Then
            ' Reload is needed so the row types match the newly chosen language, which the
            ' deletion loop compares against.
            Call ChgAppli(LstApplis.Text)
        Else
            Call ChgAppli(NomAppli.Text)
        End If

    End Sub ' BtnVersion_Click

    ''' <summary>
    ''' Désinstallation des fichiers en les effaçant de la liste en cas de succès.
    ''' </summary>
    ''' <param name="sender">Inutilisé.</param>
    ''' <param name="e">Inutilisé.</param>
    ''' <remarks>Inutile de détailler la liste des fichiers supprimés.</remarks>
    Private Sub BtnDesinstallation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDesinstallation.Click

        '--- Confirmation de la suppression
        Dim GlobalOk As Boolean = True
        ' DefaultButton2 makes No the default answer, so pressing Enter does not start the
        ' deletion.
        If MsgBox(TxtMsg("Question"), MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, TxtMsg("Desinst")) = MsgBoxResult.No Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        '--- Suppression des fichiers.
        Dim Ligne As ListViewItem
        Dim Nb As Integer = 0
        Dim Ind As Integer
        For Ind = 0 To LstElements.Items.Count - 1
            Ligne = LstElements.Items(Ind)
            With My.Computer.FileSystem
                If Ligne.Checked = True Then
                    ' The type is compared with the translated label. This only works because rows
                    ' are rebuilt after every language change.
                    If Ligne.SubItems(1).Text = TxtMsg("Dossier") Then
                        Try
                            ' Folders are removed only when already empty, so this relies on the
                            ' list order putting every folder after its content. A folder that
                            ' still holds something throws and is marked red.
                            .DeleteDirectory(Ligne.SubItems(3).Text, FileIO.DeleteDirectoryOption.ThrowIfDirectoryNonEmpty)
                            Ligne.ForeColor = Color.Blue
                            ' Nb counts successful deletions only and is shown in the final
                            ' message.
                            Nb = Nb + 1
                        Catch
                            Ligne.ForeColor = Color.Red
                            GlobalOk = False
                        End Try
                    Else
                        Try
                            ' An empty folder column means a path relative to the current
                            ' directory, as for the dpq row.
                            If Ligne.SubItems(3).Text = "" Then
                                .DeleteFile(Ligne.SubItems(2).Text)
                            Else
                                .DeleteFile(Ligne.SubItems(3).Text & "\" & Ligne.SubItems(2).Text)
                            End If
                            Ligne.ForeColor = Color.Blue
                            Nb = Nb + 1
                        Catch
                            Ligne.ForeColor = Color.Red
                            GlobalOk = False
                        End Try
                    End If
                End If
            End With
            ' Every row is unchecked after the pass. Processed rows, now blue or red, can no
            ' longer be checked.
            Ligne.Checked = False
            Ligne = Nothing
        Next

        Me.Cursor = Cursors.Default

        '--- Fin de suppression. Les éléments non supprimés apparaissent en rouge.
        If GlobalOk Then
            ' Shown only when no selected item failed. Otherwise the red rows are the report.
            MsgBox(String.Concat(TxtMsg("Terminé") + vbCrLf + vbCrLf, Nb, TxtMsg("Supp")), MsgBoxStyle.Information)
        Else
            MsgBox(TxtMsg("Rouge"), MsgBoxStyle.Critical)
        End If

    End Sub ' BtnDesinstallation_Click


    ''' <summary>
    ''' Sélection de tous les fichiers.
    ''' </summary>
    ''' <param name="sender">Inutilisé.</param>
    ''' <param name="e">Inutilisé.</param>
    ''' <remarks>Seuls les fichiers non supprimés.</remarks>
    Private Sub BtnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelect.Click

        Dim ind As Integer
        ' Blue and red rows are also set here, but the ItemChecked handler unchecks them at once.
        For ind = 0 To LstElements.Items.Count - 1
            LstElements.Items(ind).Checked = True
        Next

    End Sub ' BtnSelect_Click


    ''' <summary>
    ''' Dé-sélection de tous les fichiers.
    ''' </summary>
    ''' <param name="sender">Inutilisé.</param>
    ''' <param name="e">Inutilisé.</param>
    ''' <remarks></remarks>
    Private Sub BtnDeselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDeselect.Click

        Dim ind As Integer
        For ind = 0 To LstElements.Items.Count - 1
            LstElements.Items(ind).Checked = False
        Next

    End Sub ' BtnDeselect_Click


    ''' <summary>
    ''' Changement des valeurs sélectionnées.
    ''' </summary>
    ''' <param name="sender">Liste des éléments à traiter.</param>
    ''' <param name="e">Elément sélectionné.</param>
    ''' <remarks>Seuls les fichiers non supprimés.</remarks>
    Private Sub LstElements_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles LstElements.ItemChecked

        '--- Par défaut, tout est sélectionné.
        '--- Si l'élément a été supprimé, il apparaît en rouge ou bleu, et est non sélectionnable.
        If e.Item.ForeColor = Color.Blue Or e.Item.ForeColor = Color.Red Then
            ' A blue or red row is already processed; unchecking it here keeps it out of a second
            ' deletion pass.
            e.Item.Checked = False
        End If

    End Sub ' LstElements_ItemChecked

    ''' <summary>
    ''' Changement du selctedIndex dans le combo.
    ''' Provoque le changement du fichier chargé.
    ''' </summary>
    ''' <param name="sender">Inutilisé.</param>
    ''' <param name="e">Inutilisé.</param>
    ''' <remarks></remarks>
    Private Sub LstApplis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstApplis.SelectedIndexChanged
        ' Blocks loading while Load fills the combo and selects its first item. Load checks that
        ' the dpq exists and then calls ChgAppli itself once.
        If Init Then Exit Sub
        Call ChgAppli(LstApplis.Text)
    End Sub ' LstApplis_SelectedIndexChanged

End Class
