' TEMPORARY scaffold (issue 8): must not land on main.
Partial Public Class obbeVik
    Private Sub CalcCOND_DIM_Vallevan()
        Throw New NotImplementedException()
    End Sub
End Class
