' TEMPORARY scaffold (issue 5): must not land on main.
Partial Public Class obbeVik
    Private Sub SaveDataOfLastCalc()
    End Sub
    Private Sub ResortRecordBeforeExit()
    End Sub
End Class
