Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Runtime.CompilerServices
Imports Microsoft.Win32
Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields
Imports Spire.Doc.Collections
Imports System.Windows.Media.Animation
Imports System.Drawing.Drawing2D

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    Private Sub PopulateInstalledPrintersCombo()
        ' Add list of installed printers found to the combo box.
        ' The pkInstalledPrinters string will be used to provide the display string.
        Dim i As Integer
        Dim pkInstalledPrinters As String
        Dim defaultPrinter As String
        Dim PageToPrint As System.Drawing.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument()
        tsbPrinterSelection.Items.Clear()
        tsbPrinterSelection.Dock = DockStyle.Top

        For i = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
            ' Add to the list print to the combo box
            pkInstalledPrinters = System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(i)
            tsbPrinterSelection.Items.Add(pkInstalledPrinters)
        Next
        ' Retrieve the settings of the default printer, after the installed list has been
        ' enumerated (Mono refreshes the default's name only then).
        Dim Settings As New System.Drawing.Printing.PrinterSettings
        ' If this name is missing from the installed list, IndexOf returns -1 and no printer is
        ' selected.
        defaultPrinter = Settings.PrinterName
        ' Select the Windows default printer
        tsbPrinterSelection.SelectedIndex = tsbPrinterSelection.Items.IndexOf(defaultPrinter)
    End Sub


    ''' <summary>
    ''' This also runs when PopulateInstalledPrintersCombo selects the default printer, so loading
    ''' the list re-applies the current default.
    ''' </summary>
    Private Sub tsbPrinterSelection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsbPrinterSelection.SelectedIndexChanged
        Dim printtext As String
        ' Quotes are stripped from the printer name so it cannot close the quoted /n argument
        ' early. The /y switch makes the named printer the Windows default.
        printtext = "rundll32 printui.dll,PrintUIEntry /y /n """ +
            tsbPrinterSelection.Text.Replace("""", String.Empty) + """"
        ' Shell does not wait here, so the default may change after this handler returns.
        Shell(printtext, AppWinStyle.MinimizedFocus)
    End Sub

    Private Sub cboPrintLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPrintLanguage.SelectedIndexChanged
        SelectedIndexPrintLanguage = cboPrintLanguage.SelectedIndex
        ' Cases must follow the list order: English, Italian, German, French. Any other index
        ' leaves Tag unchanged.
        Select Case cboPrintLanguage.SelectedIndex
            Case 0
                cboPrintLanguage.Tag = "UK"
            Case 1
                cboPrintLanguage.Tag = "IT"
            Case 2
                cboPrintLanguage.Tag = "DE"
            Case 3
                cboPrintLanguage.Tag = "FR"
        End Select
    End Sub

    Private Sub cboPrintLanguage_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboPrintLanguage.KeyPress
        ' Replacing the key with Chr(0) discards typed input, so the language comes only from the
        ' list.
        e.KeyChar = Chr(0)
    End Sub

End Class
