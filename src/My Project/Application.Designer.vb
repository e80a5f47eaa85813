Namespace My

    Partial Friend Class MyApplication

        '--- FenPrincipal est la fenêtre principale : sa fermeture arrête le programme.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PaqDesinst.FenPrincipal
        End Sub

    End Class

End Namespace
