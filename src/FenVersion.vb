Public Class FenVersion

    ''' <summary>
    ''' Affichage des crédits, des langues et du choix des bulles d'aide.
    ''' </summary>
    ''' <param name="sender">Inutilisé.</param>
    ''' <param name="e">Inutilisé.</param>
    ''' <remarks>Les langues sont celles du fichier dpp, la langue courante est sélectionnée.</remarks>
    Private Sub FenVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '--- Crédits du programme.
        With My.Application.Info
            TitreProg.Text = .Title
            VersionProg.Text = TxtMsg("Version") & " " & .Version.ToString()
            CopyrightProg.Text = .Copyright
        End With

        '--- Libellés de la fenêtre.
        Me.Text = TxtMsg("APropos")
        LibLangue.Text = TxtMsg("Langue")
        ChkBulles.Text = TxtMsg("Bulles")

        '--- Choix de la langue et des bulles d'aide.
        LstLangues.Items.Clear()
        LstLangues.Items.AddRange(Langues.ToArray())
        LstLangues.Text = Langue
        ChkBulles.Checked = BullesAide

    End Sub ' FenVersion_Load


    ''' <summary>
    ''' Conservation des choix à la fermeture.
    ''' </summary>
    ''' <param name="sender">Inutilisé.</param>
    ''' <param name="e">Inutilisé.</param>
    ''' <remarks>La langue choisie est celle que lira InitialisationsLibellesApplication.</remarks>
    Private Sub FenVersion_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Langue = LstLangues.Text
        BullesAide = ChkBulles.Checked

    End Sub ' FenVersion_FormClosed

End Class
