Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            ' The type name resolves to the form's default instance, which becomes the startup
            ' form.
            Me.MainForm = Global.FGEditor.frm_FGEditor
        End Sub
    End Class
End Namespace
