''' <summary>
''' Small information dialog that, on load, shows the application's product name and version, plus
''' the InfoDateNotExpired text from the main module, and closes on OK.
''' </summary>
Public Class frmInfo
    Inherits System.Windows.Forms.Form


    Private Sub frmInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblName.Text = Application.ProductName + "  " + Application.ProductVersion
        lblVersion.Text = main.InfoDateNotExpired
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Me.Close()
    End Sub
End Class
