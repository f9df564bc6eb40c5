' Price quote: with price enabled as a licence would, double-clicking a result row opens euPrezzo
' with that row's coil; Update adds up the totals; Print writes OUTPUT_SINGLE.DOCX in the chosen
' language. No licence file: the price figure is whatever the row shows.
Imports System.Reflection
Imports Form1 = obbeVik.obbeVik
Imports Quote = obbeVik.euPrezzo

Public Class PriceTests
    Implements IDisposable

    Private ReadOnly f As Form1

    Public Sub New()
        Global.obbeVik.main.Path = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
        Global.obbeVik.main.Datiprezzo = New Global.obbeVik.main.RecordPrezzo()
        ' euPrezzo reads the main form through its default instance, as the program starts it.
        f = Global.obbeVik.My.MyProject.Forms.obbeVik
        f.CreateControl()
        f.tsmLanguageUK.PerformClick()
        SetField("P_enabled", True)
        f.txtProject.Text = "Hall 4"
        f.txtCustomer.Text = "ACME"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each q In Application.OpenForms.OfType(Of Quote).ToList()
            q.Close()
        Next
        Global.obbeVik.My.MyProject.Forms.obbeVik = Nothing
        For Each name In {"OUTPUT_P_DIM.TXT", "OUTPUT_SINGLE.DOCX"}
            IO.File.Delete(IO.Path.Combine(Global.obbeVik.main.Path, name))
        Next
    End Sub

    Private Sub SetField(name As String, value As Object)
        GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, value)
    End Sub

    Private Shared Sub Pick(cbo As ComboBox, text As String)
        cbo.SelectedIndex = cbo.FindStringExact(text)
    End Sub

    ' A double-click as the user gives it, on the only (selected) row of the list.
    Private Shared Function DoubleClick(list As ListView, cells As String()) As Quote
        list.Items.Clear()
        list.Items.Add(New ListViewItem(cells)).Selected = True
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {EventArgs.Empty})
        Return Application.OpenForms.OfType(Of Quote).Single()
    End Function

    ' The Dim tab after a run of the given type: tube 9.52 smooth, pattern 25x21.65, fins A,
    ' height typed 630 (the rows' coil: 24 tubes at 25 mm, 600), length 1000, frame Al.
    Private Sub DimTab(calcType As String)
        SetField("CalcTypeDim", calcType)
        SetField("GeometryDim", "22")
        SetField("TubeDim", "10")
        SetField("FinsDim", "A")
        f.txtHDim.Text = "630"
        f.txtLDim.Text = "1000"
        Pick(f.cboMatDim, "Al")
        Pick(f.cboRefrDim, "R410A")
        Pick(f.cboRefrCondDim, "R407C")
        f.txtGliDim.Text = "20"
        f.txtGliCoolDim.Text = "30"
    End Sub

    ' Rows as each Dimensioning routine lists them: price, designation, rows, fin spacing,
    ' circuits, air, then the type's own columns, then collectors, frame, tube, fins, surface,
    ' volume, depth, skipped tubes.
    Private Shared ReadOnly Tail As String() = {"22", "35", "AL", "2.0", "9.52", "0.30", "A", "0.12", "35.6", "4.2", "110", "0"}

    Private Shared Function DimRow(calcType As String) As String()
        Dim head = {"1234", "2522 " & If(calcType = "EVAP", "E", If(calcType = "COND", "C", "W")) & "XX 24 03 25 1000 12A", "3", "2.5", "12", "3000", "2.54", "45"}
        Select Case calcType
            Case "EVAP" : Return head.Concat({"27.0/50", "13.4/88", "15.23", "11.02", "2.0/5", "45.0/3", "350", "25[1.5K]"}).Concat(Tail).ToArray()
            Case "COND" : Return head.Concat({"30.0", "41.5", "15.80", "45.0/3", "5.0/5", "310", "28", ""}).Concat(Tail).ToArray()
            Case "HEAT" : Return head.Concat({"10.0", "30.2", "20.40", "80.0/60.0", "890", "0.85", "14", ""}).Concat(Tail).Concat({""}).ToArray()
            Case Else : Return head.Concat({"27.0/50", "13.1/90", "12.10", "9.20", "7.0/12.0", "2100", "1.10", "33"}).Concat(Tail).Concat({""}).ToArray()
        End Select
    End Function

    <Fact>
    Sub DoubleClickingADimensioningRowQuotesThatCoil()
        DimTab("EVAP")
        Dim q = DoubleClick(f.lswDim, DimRow("EVAP"))
        Dim d = Global.obbeVik.main.Datiprezzo

        Assert.Equal("2522 EXX 24 03 25 1000 12A", d.Sigla)
        Assert.Equal({"E", "R410A", "2522", "AL", "L"}, {d.Funzionamento, d.TipoRefr, d.Geom, d.MaterialeTelaio, d.Tubo})
        Assert.Equal({24, 3, 12, 1234, 110, 3000}, {d.TubiPerRango, d.Ranghi, d.Circuiti, d.Price, d.ProfonditaTelaio, d.QA})
        Assert.Equal({"27.0/50", "13.4/88", "2.0/5", "45.0/3"}, {d.TIA, d.TUA, d.TE, d.TC})
        Assert.Equal({15.23F, 11.02F, 350, 25}, {d.POTENZA, d.QSEN, d.QR, d.DPR})

        Assert.Equal("25x21.65mm", q.lblSigla.Text)
        Assert.Equal("1234", q.lblPrice.Text)
        Assert.Equal({"600", "1000", "2.5", "110"}, {q.lblAltezza.Text, q.lblLunghezza.Text, q.lblPassoAlette.Text, q.txtProfondita.Text})
        Assert.Equal({"1x Ø22mm", "1x Ø35mm"}, {q.lblDiamDistr.Text, q.lblDiamColl.Text})
        Assert.Equal({"AL 2.00mm", "L Ø9.52x0.30mm", "A 0.12mm"}, {q.lblFrame.Text, q.lblTube.Text, q.lblFins.Text})
        Assert.Equal({"660", "1060"}, {q.txtHT.Text, q.txtLT.Text})
        Assert.True(q.rbPrintUK.Checked)
        q.cmdExit.PerformClick()
        Assert.True(q.IsDisposed)
    End Sub

    ' Condenser, heating and cooling rows carry their own columns between the air side and the
    ' collectors; the water coils take the glycol of their Dim page.
    <Theory>
    <InlineData("COND", "C", "R407C", "45.0/3|5.0/5|310|28||0|0|0")>
    <InlineData("HEAT", "W", "ALTRO", "||0|0|80.0/60.0|890|14|20")>
    <InlineData("COOL", "W", "ALTRO", "||0|0|7.0/12.0|2100|33|30")>
    Sub EachDimensioningTypeReadsItsOwnColumns(calcType As String, funz As String, refr As String, expected As String)
        DimTab(calcType)
        DoubleClick(f.lswDim, DimRow(calcType))
        Dim d = Global.obbeVik.main.Datiprezzo
        Assert.Equal({funz, refr, "1234"}, {d.Funzionamento, d.TipoRefr, CStr(d.Price)})
        Assert.Equal(expected, String.Join("|", {d.TC, d.TE, d.QR, d.DPR, d.TIW, d.QW, d.DPW, d.GLI}))
        Assert.Equal({"22", "35", "110"}, {d.CollIn, d.CollOut, CStr(d.ProfonditaTelaio)})
    End Sub

    ' Verification rows as CalcEVAP_Vallevan and CalcHEAT_Vallevan list them: price, air,
    ' capacities, refrigerant or water, collectors, frame, tube, fins, surface, volume, depth.
    ' Without the licence's coefficients the price cell reads NaN: the quote opens with 0.
    <Theory>
    <InlineData("EVAP", "2522 EXX 24 04 25 1200 08A", "987", "987|3000|2.54|45|27.0/50|13.4/88|15.23|11.02|3|2.0/5|45.0/3|350|25|22|35|AL|2.0|9.52|0.30|A|0.12|35.6|4.2|130||||")>
    <InlineData("HEAT", "2522 WXX 24 04 25 1200 08A", "0", "NaN|3000|2.54|45|10.0|30.2|20.40|890|0.85|80.0/60.0|0|14|22|35|AL|2.0|9.52|0.30|A|0.12|35.6|4.2|130||||")>
    Sub DoubleClickingAVerificationRowQuotesThatCoil(calcType As String, sigla As String, price As String, row As String)
        SetField("CalcType", calcType)
        SetField("Geometry", "22")
        SetField("Tube", "10")
        SetField("Fins", "A")
        SetField("FinSpa", 2.5F)
        SetField("Tpr1", 24)
        f.txtH.Text = "600" : f.txtL.Text = "1200" : f.txtRow.Text = "4" : f.txtCirc.Text = "8" : f.txtUnusedTube.Text = "0"
        Pick(f.cboMat, "Al")
        Pick(f.cboRefr, "R410A")
        Dim q = DoubleClick(f.lswVer, row.Split("|"c))

        ' The designation shows this row's rows, length and circuits, not those of the previous quote.
        Assert.Equal(sigla, Global.obbeVik.main.Datiprezzo.Sigla)
        Assert.Equal({"600", "1200", "2.5", "130", price}, {q.lblAltezza.Text, q.lblLunghezza.Text, q.lblPassoAlette.Text, q.txtProfondita.Text, q.lblPrice.Text})
        Assert.Equal({"25x21.65mm", "1x Ø22mm"}, {q.lblSigla.Text, q.lblDiamDistr.Text})
    End Sub

    ' Print writes the quote text in the chosen language into the first paragraph of the type's
    ' template, and the drawing's sizes into its bookmarks; water coils show the collectors in
    ' inches.
    <Theory>
    <InlineData("EVAP", "IT", "Prezzo f.co nostra fabbrica", "IN Ø 22   OUT Ø 35")>
    <InlineData("COND", "DE", "Preis ab Werk", "IN Ø 22   OUT Ø 35")>
    <InlineData("HEAT", "FR", "Prix f.co notre usine", "IN Ø ¾""   OUT Ø ¾""")>
    <InlineData("COOL", "UK", "Price ex works", "IN Ø ¾""   OUT Ø ¾""")>
    Sub PrintWritesTheQuoteInTheChosenLanguage(calcType As String, language As String, priceLine As String, collectors As String)
        f.tsddbLanguage.Tag = "IT"
        DimTab(calcType)
        Dim q = DoubleClick(f.lswDim, DimRow(calcType))
        Dim rb = CType(q.Controls("rbPrint" & language), RadioButton)
        rb.Checked = True
        q.txtCoperchioSup.Text = "50"
        q.cmdUpdate.PerformClick()
        Dim opener = LoggingProgram("xdg-open")
        q.cmdPrint.PerformClick()

        Assert.Equal(IO.Path.Combine(Global.obbeVik.main.Path, "OUTPUT_SINGLE.DOCX") & vbLf, LoggedArguments(opener))
        Dim doc As New Spire.Doc.Document(IO.Path.Combine(Global.obbeVik.main.Path, "OUTPUT_SINGLE.DOCX"))
        Dim quoteText = doc.Sections(0).Paragraphs(0).Text
        Assert.Contains(priceLine, quoteText)
        Assert.Contains("2522 " & If(calcType = "EVAP", "E", If(calcType = "COND", "C", "W")) & "XX 24 03 25 1000 12A", quoteText)
        Assert.Contains("25x21.65mm", quoteText)
        Assert.Contains("ACME", quoteText)
        Assert.Equal("H 600 mm   +50 +30   HT 680 mm", doc.Sections(0).Paragraphs(2).Text)
        Assert.Equal(collectors, doc.Sections(0).Paragraphs(5).Text)
        If calcType = "HEAT" Then Assert.Contains("m/s:      0.9", quoteText)         ' its water velocity, 0.85 m/s, to a tenth
        Assert.True(q.IsDisposed)
    End Sub
End Class
