' Handlers for the form's toolbar items. One toggles a menu item's checked state and swaps its
' icon, one starts the system calculator, and one fills a list box with shortcut-key help, then
' sizes, centres and shows it; clicking the list hides it again. A nested class pairs an image
' with a position, size and page number.
Imports System.Runtime.InteropServices
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields
Imports Spire.Doc

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    Private Sub tsmSetupPrintLegend_Click(sender As Object, e As EventArgs) Handles tsmSetupPrintLegend.Click
        ' The icon follows the new state: unchecked shows ko.png and checked shows ok.png, both
        ' loaded from the folder in main.Path on every click.
        If tsmSetupPrintLegend.Checked Then
            tsmSetupPrintLegend.Checked = False
            tsmSetupPrintLegend.Image = Image.FromFile(main.Path & "/ko.png")
        Else
            tsmSetupPrintLegend.Checked = True
            tsmSetupPrintLegend.Image = Image.FromFile(main.Path & "/ok.png")
        End If
    End Sub

    Private Sub tsmSetupCalcolatrice_Click(sender As Object, e As EventArgs) Handles tsmSetupCalcolatrice.Click
        Process.Start("calc.exe")
    End Sub

    Private Sub tsdReleaseHistory_Click(sender As Object, e As EventArgs) Handles tsdReleaseHistory.Click
        ' The panel takes 55% of the form's width and 32% of its height and is centred, so a
        ' 1000x800 form gives 550x256 at Left 225 and Top 272.
        lstReleaseHistory.Width = CInt(Me.Width * 0.55)
        lstReleaseHistory.Height = CInt(Me.Height * 0.32)
        lstReleaseHistory.Top = CInt((Me.Height - lstReleaseHistory.Height) / 2)
        lstReleaseHistory.Left = CInt((Me.Width - lstReleaseHistory.Width) / 2)
        ' Clearing first keeps repeated clicks from appending a second copy of the help text.
        lstReleaseHistory.Items.Clear()
        lstReleaseHistory.Items.Add("SHORTCUT KEYS")
        lstReleaseHistory.Items.Add("")
        lstReleaseHistory.Items.Add("ESC = close this help window / exit dimensioning calculation")
        lstReleaseHistory.Items.Add("F1  = open this help window")
        lstReleaseHistory.Items.Add("F2  = calculation")
        lstReleaseHistory.Items.Add("F12 = windows calculator")
        ' The dimensioning shortcuts are listed only when WithDimension is set.
        If WithDimension Then
            lstReleaseHistory.Items.Add("CTRL+A = in dimensioning will all fins spacing selected")
            lstReleaseHistory.Items.Add("CTRL+Z = in dimensioning will all fins spacing unselected")
        End If
        lstReleaseHistory.Items.Add("CTRL+L = selected/unselect printing legende")
        If WithDimension Then lstReleaseHistory.Items.Add("CTRL+Q = selected results row in 'dimensioning' will be copied into 'verify'")
        lstReleaseHistory.Visible = True
    End Sub

    Private Sub lstReleaseHistory_Click(sender As Object, e As EventArgs) Handles lstReleaseHistory.Click
        lstReleaseHistory.Visible = False
    End Sub

#Region "Classe per immagine di pagina"
    Public Class ImmagineX
        Public Picture As Image
        Public X As Integer
        Public Y As Integer
        Public Width As Integer
        Public Height As Integer
        Public NPagina As Integer

        ''' <summary>
        ''' Each argument is stored as given, without any checks.
        ''' </summary>
        Public Sub New(Picture1 As Image, X1 As Integer, Y1 As Integer, Width1 As Integer, Height1 As Integer, NPagina1 As Integer)

            Picture = Picture1
            X = X1
            Y = Y1
            Width = Width1
            Height = Height1
            NPagina = NPagina1

        End Sub

    End Class
#End Region

End Class
