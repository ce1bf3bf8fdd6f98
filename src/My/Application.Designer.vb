Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MedLexo_updater.MedlexoUpdater
        End Sub
    End Class
End Namespace
