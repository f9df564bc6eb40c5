' Word reports: queue a result (cmdSendToPrinterDim / cmdSendToPrinter), print the queue
' (tslCalculationToPrintDim / tslCalculationToPrint) and read the merged document.
Imports System.IO
Imports System.Reflection
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Public Class ReportTests
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Raises the Click event through the protected OnClick, so the form's handlers run as on a
    ''' user click although the form is never shown. This also works for controls with no
    ''' PerformClick, such as tab controls and radio buttons.
    ''' </summary>
    Private Shared Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", Hidden).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>The document's paragraphs as text, with tabs and line breaks.</summary>
    Private Shared Function DocText(file As String) As String
        Dim sb As New Text.StringBuilder()
        Using doc = WordprocessingDocument.Open(file, False)
            ' Walks each paragraph's elements in document order and ends each paragraph with a
            ' line feed. A table row therefore reads as tab-separated cells closed by vbLf, which
            ' is what the row assertions below match.
            For Each p In doc.MainDocumentPart.Document.Body.Descendants(Of W.Paragraph)()
                For Each e In p.Descendants()
                    If TypeOf e Is W.Text Then sb.Append(CType(e, W.Text).Text)
                    If TypeOf e Is W.TabChar Then sb.Append(vbTab)
                    If TypeOf e Is W.Break Then sb.Append(vbLf)
                Next
                sb.Append(vbLf)
            Next
        End Using
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Each name may hold wildcards and is matched in the program folder. It is run from Finally so
    ''' the queued parts and the merged document never reach the next test.
    ''' </summary>
    Private Shared Sub CleanUp(ParamArray names As String())
        For Each n In names
            For Each fi In Directory.GetFiles(Global.obbeVik.main.Path, n)
                File.Delete(fi)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The first cell becomes the item's Text (column 0) and the others follow as subitems in
    ''' order, so the handlers read them by the same column index the sizing writes.
    ''' </summary>
    Private Shared Function Row(ParamArray cells As String()) As ListViewItem
        Dim item As New ListViewItem(cells(0))
        For i = 1 To cells.Length - 1
            item.SubItems.Add(cells(i))
        Next
        Return item
    End Function

    <Fact>
    Sub EvaporatorDimensioningQueuePrintsInItalianWithLegend()
        Dim f = NewForm()
        ' Load is never raised, so the language is chosen here as Form1_Load would choose it.
        f.tsmLanguageUK.PerformClick()
        f.tabEvapCondHeatCoolDim.SelectedIndex = 0
        ' Setting SelectedIndex runs no Click handler, so the tab is clicked to let its handler
        ' switch to the evaporator page.
        Click(f.tabEvapCondHeatCoolDim)
        Click(f.rbADim)
        f.cboPrintLanguage.SelectedIndex = 1
        ' Toggles the print legend; the Legenda checks below expect it to be on after this single
        ' click.
        f.tsmSetupPrintLegend.PerformClick()
        f.txtCustomer.Text = "Rossi Srl"
        f.txtProject.Text = "Cella 4"
        f.txtHDim.Text = "1013"
        f.txtLDim.Text = "1200"
        f.txtAltitudeDim.Text = "350.6"
        f.cboRefrDim.SelectedIndex = 2
        ' A row as CalcEVAP_DIM_Vallevan writes it (obbeVik.EvapCalcDim.vb).
        f.lswDim.Items.Add(Row("0", "0517 EXX 25 04 21 1200 06A", "4", "2.1", "6", "5200", "2.45", "38", "25.0/85", "18.3/95", "12.50",
                               "9.10", "-2.0/5", "40.0/3", "16", "12[1.5K]", "16", "16", "Fe", "1.0", "Cu", "0.30", "Al", "0.12", "", "", "", ""))
        ' A fake xdg-open now comes first on PATH, so opening the merged document only logs its
        ' path and no viewer starts.
        Dim opener = LoggingProgram("xdg-open")
        Try
            Click(f.cmdSendToPrinterDim)
            ' Each click queues the same result once more, so the counter reads 2 after the second
            ' click.
            Click(f.cmdSendToPrinterDim)
            Assert.Equal("Dimens. to print: 2", f.tslCalculationToPrintDim.Text)
            ' Printing merges the queued outputDim parts into DOC_PRINTED_DIM.docx, hands that
            ' file to the opener, deletes the parts and resets the counter, as the next asserts
            ' check.
            f.tslCalculationToPrintDim.PerformClick()

            ' The merged document goes to the desktop's opener, then the queue is emptied.
            Dim printed = IO.Path.Combine(Global.obbeVik.main.Path, "DOC_PRINTED_DIM.docx")
            ' The opener runs without waiting, so LoggedArguments polls for the log; a single line
            ' means the path was the only argument.
            Assert.Equal(printed & vbLf, LoggedArguments(opener))
            Assert.Equal("Dimens. to print: 0", f.tslCalculationToPrintDim.Text)
            Assert.Empty(Directory.GetFiles(Global.obbeVik.main.Path, "outputDim*.docx"))
            Dim text = DocText(printed)
            Assert.Contains("DIMENSIONAMENTO EVAPORATORE", text)
            Assert.Contains("Cliente" & vbTab & "Rossi Srl", text)
            Assert.Contains("Riferimento" & vbTab & "Cella 4", text)
            ' The geometry line is written out from the leading "0517" of the designation in the
            ' row's second cell.
            Assert.Contains("Geometria" & vbTab & "0517 - Tubo Ø 5.00 mm liscio, passo 20x17 mm", text)
            Assert.Contains("Tipo aletta" & vbTab & "Aletta tipo A", text)
            ' The height is rounded down to the geometry's step of 20 mm.
            Assert.Contains("1000x1200", text)
            Assert.Contains("R134a", text)
            ' Worked from the row above: the cell "2.1" is printed with the fin thickness "0.12"
            ' as "2.1(0.12)". Each "a/b" cell splits into two tab-separated columns, so "25.0/85"
            ' gives "25.0", "85", and "12[1.5K]" gives "12", "1.5".
            Assert.Contains(vbTab & "4" & vbTab & "2.1(0.12)" & vbTab & "6" & vbTab & "5200" & vbTab & "2.45" & vbTab & "38" & vbTab & "25.0" & vbTab & "85" &
                            vbTab & "18.3" & vbTab & "95" & vbTab & "12.50" & vbTab & "9.10" & vbTab & "-2.0" & vbTab & "5" & vbTab & "40.0" & vbTab & "3" &
                            vbTab & "16" & vbTab & "12" & vbTab & "1.5" & vbLf, text)
            Assert.Contains("Legenda", text)
            Assert.Contains("perdita di carico lato aria", text)
            ' The head: program version and today's date.
            Assert.Contains("obbeVik" & vbLf & "v 6.0.0.0", text)
            ' The date is compared in the dd/MM/yyyy form the head uses.
            Assert.Contains(Format(Today, "dd/MM/yyyy"), text)
        Finally
            CleanUp("outputDim*.docx", "DOC_PRINTED_DIM.docx")
        End Try
    End Sub

    <Fact>
    Sub CoolingVerificationQueuePrintsInGermanWithoutLegend()
        Dim f = NewForm()
        f.tsmLanguageUK.PerformClick()
        f.tabEvapCondHeatCoolVer.SelectedIndex = 3
        Click(f.tabEvapCondHeatCoolVer)
        Click(f.rbA)
        f.cboPrintLanguage.SelectedIndex = 2
        f.txtCustomer.Text = "Müller GmbH"
        f.txtProject.Text = "Halle 2"
        f.txtH.Text = "780"
        f.txtL.Text = "1500"
        f.txtRow.Text = "4"
        f.txtCirc.Text = "8"
        f.txtUnusedTube.Text = "0"
        f.txtAltitude.Text = "0"
        f.txtGliCool.Text = "30"
        f.txtFinThicknessVerify.Text = "0.12"
        f.lblVolInt.Text = "9.8"
        ' What CalcCOOL_Vallevan leaves behind (obbeVik.CoolCalcVer.vb): geometry code, fin spacing, tube pitch.
        Dim ff = GetType(Global.obbeVik.obbeVik)
        ' The report reads these private fields, not the row, so they are set as a calculation
        ' would leave them.
        ff.GetField("Geom", Hidden).SetValue(f, "1226R")
        ff.GetField("FinSpa", Hidden).SetValue(f, 2.5F)
        ff.GetField("Tpr1", Hidden).SetValue(f, 30)
        f.lswVer.Items.Add(Row("0", "6400", "2.10", "41", "27.0/50", "14.2/92", "24.70", "18.40", "5.2", "4250", "0.95", "7.0/12.0", "30", "38",
                               "28", "28", "Fe", "1.0", "Cu", "0.35", "Al", "0.12", "", "", "", "laminar"))
        Dim opener = LoggingProgram("xdg-open")
        Try
            Click(f.cmdSendToPrinter)
            Click(f.cmdSendToPrinter)
            Assert.Equal("Verifing to print: 2", f.tslCalculationToPrint.Text)
            f.tslCalculationToPrint.PerformClick()

            Dim printed = IO.Path.Combine(Global.obbeVik.main.Path, "DOC_PRINTED.docx")
            Assert.Equal(printed & vbLf, LoggedArguments(opener))
            Assert.Equal("Verifing to print: 0", f.tslCalculationToPrint.Text)
            Assert.Empty(Directory.GetFiles(Global.obbeVik.main.Path, "output*.docx"))
            Dim text = DocText(printed)
            Assert.Contains("NACHRECHNUNG KÜHLUNG", text)
            Assert.Contains("Kunde" & vbTab & "Müller GmbH", text)
            Assert.Contains("Referenz" & vbTab & "Halle 2", text)
            Assert.Contains("Geometrie" & vbTab & "1226R - Rohr Ø 12.00 mm innenberippt, Teilung 30x26 mm", text)
            ' The designation is assembled from Geom, the fin spacing, the tube pitch and the coil
            ' entries set above, not taken from the row.
            Assert.Contains("Bezeichnung" & vbTab & "1226R WXX 30 04 25 1500 08A", text)
            Assert.Contains("Glykol (%)" & vbTab & "30", text)
            Assert.Contains("Innenvolumen (dm3)" & vbTab & "9.8", text)
            Assert.Contains(vbTab & "6400" & vbTab & "2.10" & vbTab & "41" & vbTab & "27.0" & vbTab & "50" & vbTab & "14.2" & vbTab & "92" & vbTab & "24.70" &
                            vbTab & "18.40" & vbTab & "4250" & vbTab & "0.95" & vbTab & "7.0" & vbTab & "12.0" & vbTab & "38" & vbTab & "laminar" & vbLf, text)
            ' The legend was never toggled in this test, and the German document carries no
            ' legend.
            Assert.DoesNotContain("Legende", text)
        Finally
            CleanUp("output*.docx", "DOC_PRINTED.docx")
        End Try
    End Sub
End Class
