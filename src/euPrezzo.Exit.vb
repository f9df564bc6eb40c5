' Part of the euPrezzo form: clicking the exit button closes the form.
Imports Spire.Doc


Partial Public Class euPrezzo
    Inherits System.Windows.Forms.Form

    Private Sub cmdExit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

End Class
