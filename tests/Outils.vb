Imports System.Reflection

' CurDir() est commun à tout le processus : les tests ne tournent pas en parallèle.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Outils des tests : paquets dans le dossier courant, routines privées de FenPrincipal, réponses aux fenêtres modales.
''' </summary>
Module Outils

    ''' <summary>
    ''' Ajout dans le dossier courant du paquet Nom : Nom.dpq et Nom\Nom.exe, copie du programme.
    ''' </summary>
    Sub AjPaquet(ByVal Nom As String, ParamArray LignesDpq() As String)
        IO.File.WriteAllLines(Nom & ".dpq", LignesDpq)
        IO.Directory.CreateDirectory(Nom)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PaqDesinst.exe"), IO.Path.Combine(Nom, Nom & ".exe"))
    End Sub

    ''' <summary>
    ''' FenPrincipal chargée avec le paquet Nom, comme Load le fait pour un nom passé en argument.
    ''' </summary>
    Function Charger(ByVal Nom As String) As FenPrincipal
        Dim Fen As New FenPrincipal
        Fen.NomAppli.Text = Nom
        Appeler(Fen, "ChgAppli", Nom)
        Return Fen
    End Function

    ''' <summary>
    ''' Appel d'une routine privée de FenPrincipal.
    ''' </summary>
    Sub Appeler(ByVal Fen As FenPrincipal, ByVal Routine As String, ParamArray Args() As Object)
        GetType(FenPrincipal).GetMethod(Routine, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Fen, Args)
    End Sub

    ''' <summary>
    ''' Clic d'un bouton de FenPrincipal, par son gestionnaire.
    ''' </summary>
    Sub Cliquer(ByVal Fen As FenPrincipal, ByVal Bouton As String)
        Appeler(Fen, Bouton & "_Click", Fen, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Lignes de la liste : "Type|Nom|Dossier", séparateurs de dossier en "\".
    ''' </summary>
    Function Lignes(ByVal Fen As FenPrincipal) As String()
        Return (From Ligne As ListViewItem In Fen.LstElements.Items
                Select String.Join("|", Ligne.SubItems(1).Text, Ligne.SubItems(2).Text, Ligne.SubItems(3).Text).Replace("/", "\")).ToArray()
    End Function

    ''' <summary>
    ''' Exécute Action en répondant, dans l'ordre, aux fenêtres modales qu'elle ouvre, comme un utilisateur.
    ''' </summary>
    ''' <param name="Reponses">Pour un MsgBox, le texte du bouton cliqué ; pour FenVersion, les choix à faire avant OK.</param>
    ''' <returns>Le texte de chaque MsgBox, lu dans le champ msgbox_text de la boîte de message de Mono.</returns>
    Function Repondre(ByVal Action As Action, ParamArray Reponses() As Object) As List(Of String)
        Dim Textes As New List(Of String)
        Dim Suivante As Integer = 0
        Dim Minuteur As New Timer With {.Interval = 100}
        AddHandler Minuteur.Tick,
            Sub()
                For Each Fen As Form In Application.OpenForms.Cast(Of Form).Where(Function(F) F.Visible).ToArray()
                    If TypeOf Fen Is FenVersion Then
                        CType(Reponses(Suivante), Action(Of FenVersion))(Fen)
                        CType(Fen, FenVersion).BtnOk.PerformClick()
                    ElseIf Fen.GetType().Name = "MessageBoxForm" Then
                        Textes.Add(Fen.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Fen))
                        Fen.Controls.OfType(Of Button).First(Function(B) B.Text = Reponses(Suivante)).PerformClick()
                    Else
                        Continue For
                    End If
                    Suivante += 1
                    Exit Sub
                Next
            End Sub
        Minuteur.Start()
        Try
            Action()
        Finally
            Minuteur.Dispose()
        End Try
        Assert.Equal(Reponses.Length, Suivante)
        Return Textes
    End Function

End Module
