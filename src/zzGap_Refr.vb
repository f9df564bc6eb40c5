' TEMPORARY scaffold (issue 4): replaced by the real functions; must not land on main.
Partial Public Class obbeVik_GapMarker
End Class
Partial Class obbeVikDLL
    Private Function RPVapSat(t As Single, Refri As String) As Single
        Throw New NotImplementedException()
    End Function
    Private Function REntLiq(t As Single, Refri As String) As Single
        Throw New NotImplementedException()
    End Function
End Class
