Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.hiddis.sediStartForm
        End Sub
    End Class
End Namespace
