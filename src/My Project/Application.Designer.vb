Namespace My

    'Form1 est le formulaire de démarrage de l'application.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Graphique_Paint_X.Form1
        End Sub

    End Class

End Namespace
