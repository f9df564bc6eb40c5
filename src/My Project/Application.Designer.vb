Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.obbeVik.obbeVik
        End Sub
    End Class
End Namespace
