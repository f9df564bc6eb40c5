' TEMPORARY scaffold (issue 12): must not land on main.
Partial Public Class obbeVik
    Private Sub CalcolaPrezzoEVAP_DIM()
        Throw New NotImplementedException()
    End Sub
    Private Sub CalcolaPrezzoCOND_DIM()
        Throw New NotImplementedException()
    End Sub
    Private Sub CalcolaPrezzoWATER_DIM()
        Throw New NotImplementedException()
    End Sub
End Class
