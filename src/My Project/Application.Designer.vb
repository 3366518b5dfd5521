Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.EstoqueCupom.frm_Main2
        End Sub
    End Class
End Namespace
