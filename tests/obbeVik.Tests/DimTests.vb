' Dimensioning tab: each page run through cmdCalcDim as a user would, the input checks that stop
' a run, and the copy of the listed coils to the clipboard.
Imports System.Reflection
Imports Form1 = obbeVik.obbeVik

Public Class DimTests

    ' A click as the user gives it: the control's own OnClick (checks a radio button or a box,
    ' raises Click). The form is never shown (its Load runs the licence check), so PerformClick
    ' would refuse.
    Private Shared Sub Klick(c As Object)
        c.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' Opens a Dimensioning page (WithDimension set as the licence would) and chooses tube 9.52,
    ' pattern 25x21.65, fin type A and the one spacing 2.5 mm.
    Private Shared Function DimPage(page As String) As Form1
        Dim f = NewForm()
        f.GetType().GetField("WithDimension", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, True)
        f.tsmLanguageUK.PerformClick()
        f.tabDimVer.SelectedTab = f.tabDim
        Klick(f.tabDimVer)
        f.tabEvapCondHeatCoolDim.SelectedTab = f.tabEvapCondHeatCoolDim.TabPages(page)
        Klick(f.tabEvapCondHeatCoolDim)
        Klick(f.rb0952LDim)
        Klick(f.rb2522Dim)
        Klick(f.rbADim)
        Klick(f.cb25Dim)
        f.txtHDim.Text = "600" : f.txtLDim.Text = "1000"
        f.cboAirFlowVelDim.SelectedIndex = 0 : f.txtAirFlowVelDim.Text = "3000"
        f.cboTuaQrDim.SelectedIndex = 0
        f.txtAltitudeDim.Text = "0"
        Return f
    End Function

    ' The page filled with this test's inputs: air 3000 m3/h, demand in kW.
    Private Shared Function Filled(page As String) As Form1
        Dim f = DimPage(page)
        Select Case page
            Case "tabEvapDim"
                f.txtTiaDim.Text = "27" : f.txtUiaDim.Text = "50" : f.txtTuaQrDim.Text = "8"
                f.txtTeDim.Text = "2" : f.txtTsurDim.Text = "5" : f.txtTcDim.Text = "45" : f.txtTsubDim.Text = "3"
                f.cboRefrDim.SelectedIndex = 9
            Case "tabCondDim"
                f.txtTiaDim.Text = "30" : f.txtTuaQrDim.Text = "15"
                f.txtTcCondDim.Text = "45" : f.txtTsubCondDim.Text = "3" : f.txtTeCondDim.Text = "5" : f.txtTsurCondDim.Text = "5"
                f.cboRefrCondDim.SelectedIndex = 9
            Case "tabHeatDim"
                f.txtTiaDim.Text = "10" : f.txtTuaQrDim.Text = "20"
                f.txtTwiDim.Text = "80" : f.cboTwuFlowVelDim.SelectedIndex = 0 : f.txtTwuFlowVelDim.Text = "60"
                f.txtGliDim.Text = "0" : f.txtMaxDPWDim.Text = "50"
            Case "tabCoolDim"
                f.txtTiaDim.Text = "27" : f.txtUiaDim.Text = "50" : f.txtTuaQrDim.Text = "10"
                f.txtTwiCoolDim.Text = "7" : f.cboTwuFlowVelCoolDim.SelectedIndex = 0 : f.txtTwuFlowVelCoolDim.Text = "12"
                f.txtGliCoolDim.Text = "30" : f.txtMaxDPWCoolDim.Text = "50"
        End Select
        Return f
    End Function

    ' Clicks cmdCalcDim, answering No to "Continue with N rows?", and returns the boxes shown.
    Private Shared Function Calculate(f As Form1) As List(Of String)
        Assert.True(f.cmdCalcDim.Enabled)
        Return AnswerBoxes(Sub() Klick(f.cmdCalcDim), DialogResult.No)
    End Function

    Private Shared Function Cell(r As ListViewItem, i As Integer) As String
        Return r.SubItems(i).Text
    End Function

    ' The value under a header as the list shows it.
    Private Shared Function Under(f As Form1, r As ListViewItem, header As String) As String
        Dim i = f.lswDim.Columns.Cast(Of ColumnHeader).ToList().FindIndex(Function(c) c.Text = header)
        Assert.True(i >= 0, header)
        Return Cell(r, i)
    End Function

    Private Shared Function Num(s As String, Optional part As Integer = 0) As Double
        Return Val(s.Split("/"c)(part))
    End Function

    <Fact>
    Sub EvaporatorR410AListsCoilsMeetingTheCapacity()
        Dim f = Filled("tabEvapDim")
        Dim boxes = Calculate(f)
        Assert.Contains(boxes, Function(b) b.StartsWith("Continue with "))
        Assert.NotEmpty(f.lswDim.Items)
        For Each r As ListViewItem In f.lswDim.Items
            Assert.StartsWith("2522 EXX 24 ", Cell(r, 1))
            Assert.Equal("3000", Under(f, r, "QA(m3/h)"))
            Assert.True(Num(Under(f, r, "QTOT(kW)")) >= 8 * 0.9)
            Assert.True(Num(Under(f, r, "TAO/RH(°C/%)")) < 27)
            Assert.Equal("2.0/5", Under(f, r, "TE/TS(°C/K)"))
            Assert.Equal("45.0/3", Under(f, r, "TC/TU(°C/K)"))
            Assert.True(Num(Under(f, r, "QR(kg/h)")) > 0)
            Assert.True(Num(Under(f, r, "DPR(KPa)")) < 50)
        Next
        Assert.True(f.cmdCopyDim.Enabled)
    End Sub

    <Fact>
    Sub CondenserR410AListsCoilsMeetingTheCapacity()
        Dim f = Filled("tabCondDim")
        Calculate(f)
        Assert.NotEmpty(f.lswDim.Items)
        For Each r As ListViewItem In f.lswDim.Items
            Assert.StartsWith("2522 CXX 24 ", Cell(r, 1))
            Assert.Equal("3000", Under(f, r, "QA(m3/h)"))
            Assert.True(Num(Under(f, r, "QTOT(kW)")) >= 15 * 0.9)
            Dim tao = Num(Under(f, r, "TAO(°C)"))
            Assert.InRange(tao, 30.1, 45)
            Assert.Equal("45.0/3", Under(f, r, "TC/TU(°C/K)"))
            Assert.Equal("5.0/5", Under(f, r, "TE/TS(°C/K)"))
            Assert.True(Num(Under(f, r, "QR(kg/h)")) > 0)
            Assert.True(Num(Under(f, r, "DPR(KPa)")) < 50)
        Next
        Assert.True(f.cmdCopyDim.Enabled)
    End Sub

    <Fact>
    Sub HeatingCoilListsCoilsMeetingTheCapacity()
        Dim f = Filled("tabHeatDim")
        Calculate(f)
        Assert.NotEmpty(f.lswDim.Items)
        For Each r As ListViewItem In f.lswDim.Items
            Assert.StartsWith("2522 WXX 24 ", Cell(r, 1))
            Dim q = Num(Under(f, r, "QTOT(kW)"))
            Assert.True(q >= 20 * 0.9)
            ' Air and water balance: 3000 m3/h warmed from 10 °C, water 80 to 60 °C.
            Assert.InRange(q, 3000 / 3600 * 1.2 * (Num(Under(f, r, "TAO(°C)")) - 10) * 0.9, 3000 / 3600 * 1.2 * (Num(Under(f, r, "TAO(°C)")) - 10) * 1.1)
            Assert.Equal("80.0/60.0", Under(f, r, "TWI/TWO(°C)"))
            Assert.InRange(Num(Under(f, r, "QW(l/h)")), q / 4.19 / 20 * 3600 * 0.9, q / 4.19 / 20 * 3600 * 1.1)
            Assert.True(Num(Under(f, r, "DPW(KPa)")) <= 50)
        Next
    End Sub

    <Fact>
    Sub CoolingCoilListsCoilsMeetingTheCapacity()
        Dim f = Filled("tabCoolDim")
        Calculate(f)
        Assert.NotEmpty(f.lswDim.Items)
        For Each r As ListViewItem In f.lswDim.Items
            Assert.StartsWith("2522 WXX 24 ", Cell(r, 1))
            Assert.True(Num(Under(f, r, "QTOT(kW)")) >= 10 * 0.9)
            Assert.True(Num(Under(f, r, "QSEN(kW)")) <= Num(Under(f, r, "QTOT(kW)")))
            Assert.InRange(Num(Under(f, r, "TAO/RH(°C/%)")), 7, 27)
            Assert.Equal("7.0/12.0", Under(f, r, "TWI/TWO(°C)"))
            Assert.True(Num(Under(f, r, "QW(l/h)")) > 0)
            Assert.True(Num(Under(f, r, "DPW(KPa)")) <= 50)
        Next
    End Sub

    ' A coil 675 high has 27 tubes a row: a circuiting that leaves as many tubes out of its
    ' circuits as the coil has rows is not listed.
    <Theory>
    <InlineData("tabEvapDim")>
    <InlineData("tabCondDim")>
    <InlineData("tabHeatDim")>
    <InlineData("tabCoolDim")>
    Sub CircuitingsLeaveFewerTubesOutThanRows(page As String)
        Dim f = Filled(page)
        f.txtHDim.Text = "675"
        Calculate(f)
        Assert.NotEmpty(f.lswDim.Items)
        For Each r As ListViewItem In f.lswDim.Items
            Dim rows = CInt(Under(f, r, "NR")), circuits = CInt(Under(f, r, "NC")), tubes = 27 * rows
            Assert.True(tubes - circuits * ((tubes \ circuits \ 2) * 2) < rows, Cell(r, 1))
        Next
    End Sub

    <Fact>
    Sub InputsTheCodeRejectsListNothing()
        ' A new tube choice clears pattern, fin type and spacing: calculate is off again.
        Dim g = Filled("tabHeatDim")
        Klick(g.rb0952LDim)
        Assert.False(g.cmdCalcDim.Enabled)

        ' No spacing ticked, an empty height, a zero water inlet, a water inlet below the outlet.
        Dim changes As Action(Of Form1)() = {
                Sub(h As Form1) Klick(h.cb25Dim),
                Sub(h As Form1) h.txtHDim.Text = "",
                Sub(h As Form1) h.txtTwiDim.Text = "0",
                Sub(h As Form1) h.txtTwiDim.Text = "50"}
        For Each change In changes
            Dim h = Filled("tabHeatDim")
            change(h)
            Calculate(h)
            Assert.Empty(h.lswDim.Items)
            Assert.False(h.cmdCopyDim.Enabled)
        Next
    End Sub

    <Fact>
    Sub StandardFinThicknessRunsWithoutQuestion()
        Dim f = Filled("tabHeatDim")
        f.txtFinThicknessDim.Text = "0.10"
        Dim boxes = Calculate(f)
        Assert.DoesNotContain(boxes, Function(b) b.Contains("not standard"))
        Assert.NotEmpty(f.lswDim.Items)
    End Sub

    <Fact>
    Sub CopperTinnedFinsOn25x25OpenTheirSpacings()
        Dim f = DimPage("tabEvapDim")
        Klick(f.rb2525Dim)
        Klick(f.rbSDim)
        Assert.True(f.cb21Dim.Enabled And f.cb32Dim.Enabled)
        Assert.False(f.cb36Dim.Enabled Or f.cb20Dim.Enabled)
    End Sub

    <Theory>
    <InlineData("tabEvapDim")>
    <InlineData("tabCondDim")>
    <InlineData("tabHeatDim")>
    <InlineData("tabCoolDim")>
    Sub CopyPutsTheSelectedRowsOnTheClipboard(page As String)
        Dim f = Filled(page)
        f.txtProject.Text = "Offerta 42"
        Calculate(f)
        Assert.True(f.lswDim.Items.Count >= 2, "two coils to choose from")
        f.lswDim.Items(1).Selected = True
        Dim boxes = AnswerBoxes(Sub() Klick(f.cmdCopyDim))
        Assert.Single(boxes)

        Dim lines = Clipboard.GetText().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(3, lines.Length)
        Dim header = lines(0).Split(vbTab(0)), data = lines(2).Split(vbTab(0)).Select(Function(c) c.Trim()).ToList()
        Assert.Equal(header.Length, lines(1).Split(vbTab(0)).Length)
        Assert.Equal(header.Length, data.Count)
        Assert.Contains("Offerta 42", data)
        Dim r = f.lswDim.Items(1)
        Assert.Equal(Cell(r, 1), data(Array.IndexOf(header, "Designation")))
        ' The water pages copy the glycol share of their own page.
        If page = "tabCoolDim" Then Assert.Equal(f.txtGliCoolDim.Text, data(Array.IndexOf(header, "GLI")))
        If page = "tabHeatDim" Then Assert.Equal(f.txtGliDim.Text, data(Array.IndexOf(header, "GLI")))
        ' Every value the list shows for the row (pairs split at "/") is a cell of its copy; the
        ' water pages join the water pressure drop and the laminar-flow note in the last cell.
        For i = 2 To f.lswDim.Columns.Count - 1
            If f.lswDim.Columns(i).Width > 0 AndAlso i < r.SubItems.Count AndAlso Cell(r, i) <> "" Then
                For Each part In Cell(r, i).Split("/"c)
                    Assert.True(data.Contains(part) OrElse data.Last().Contains(part), f.lswDim.Columns(i).Text & " " & part & " in " & lines(2))
                Next
            End If
        Next
        Assert.DoesNotContain(Cell(f.lswDim.Items(0), 1), lines(2))
    End Sub

    ' The calculation library's condenser dimensioning, as an outside caller runs it: inlet air
    ' below 0 °C is valid, a requested capacity of 0 is not.
    <Fact>
    Sub LibraryCondenserDimensioningTakesColdAirAndRefusesNoCapacity()
        Dim qa, va, dpa, tsa2, pt1, qr, dpr, spacing, bends, hairpins, coverTop, coverBottom, length, depth, x1, y1, x2, y2, frameThickness, tubeThickness, finThickness, price As Single
        Dim tubesPerRow, rows, circuits, height As Integer
        Dim geom, diaIn, diaOut, sigla, info, frame, tube, fins As String
        Dim Size = Function(capacity As Single, airIn As Single) New Global.obbeVik.obbeVikDLL().CalcCOND_DIM_Vallevan(
            0, "", "2522", "A", 2, 2.5, 0.1, False, 600, 1000, 0, 0, "Z", 0, capacity, airIn, 0, 3000, 45, 3, 5, 5, 9, 50, 0,
            qa, va, dpa, tsa2, pt1, qr, dpr, geom, tubesPerRow, rows, spacing, circuits, bends, hairpins, coverTop, coverBottom, height, length, depth,
            x1, y1, x2, y2, diaIn, diaOut, sigla, info, frame, frameThickness, tube, tubeThickness, fins, finThickness, price)
        Assert.Equal(-1, Size(5, -5))
        Assert.Equal(0, Size(0, 30))
        Assert.Equal("Requested capacity <= 0", info)
        ' Plain-sheet fins P on the 40x35 pattern start at a coil 140 high, as fins A and I do.
        Dim Low = Function(coilHeight As Single) New Global.obbeVik.obbeVikDLL().CalcCOND_DIM_Vallevan(
            0, "", "1235", "P", 2, 2.5, 0.1, False, coilHeight, 1000, 0, 0, "Z", 0, 0.5, 30, 0, 500, 45, 3, 5, 5, 9, 50, 0,
            qa, va, dpa, tsa2, pt1, qr, dpr, geom, tubesPerRow, rows, spacing, circuits, bends, hairpins, coverTop, coverBottom, height, length, depth,
            x1, y1, x2, y2, diaIn, diaOut, sigla, info, frame, frameThickness, tube, tubeThickness, fins, finThickness, price)
        Assert.Equal(0, Low(130))
        Assert.Equal("Coil height out of range", info)
        Assert.Equal(-1, Low(160))
    End Sub

    ' The library's cooling-coil dimensioning for a coil height and width given without covers,
    ' water at 0.2 m/s: the outer length, allowances included, and the laminar-flow mark come back
    ' to the caller.
    <Fact>
    Sub LibraryCoolingDimensioningReturnsTheOuterLengthAndLaminarMark()
        Dim qa, va, dpa, tsa2, uua, pt1, pt2, deum, qw, vw, dpw, tw2, spacing, bends, hairpins, coverTop, coverBottom, length, depth, x1, y1, x2, y2, frameThickness, tubeThickness, finThickness, price As Single
        Dim tubesPerRow, rows, circuits, height As Integer
        Dim geom, diaIn, diaOut, sigla, info, frame, tube, fins, lamin As String
        Assert.Equal(-1, New Global.obbeVik.obbeVikDLL().CalcCOOL_DIM_Vallevan(
            0, "", "2522", "A", 2, 2.5, 0.1, False, 600, 1000, 0, 0, "Z", 0, 0.5, 27, 50, 0, 500, 7, 2, 0.2, 30, 50, 0,
            qa, va, dpa, tsa2, uua, pt1, pt2, deum, qw, vw, dpw, tw2, geom, tubesPerRow, rows, spacing, circuits, bends, hairpins, coverTop, coverBottom, height, length, depth,
            x1, y1, x2, y2, diaIn, diaOut, sigla, info, frame, frameThickness, tube, tubeThickness, fins, finThickness, price, lamin))
        Assert.Equal(CSng(1000 + 40 + 60 + 20), length)
        Assert.Equal(" L", lamin)
        ' One circuit in one row 70 deep: both headers 16, side by side, 8 above each cover.
        Assert.Equal({"16", "16"}, {diaIn, diaOut})
        Assert.Equal({27.0F, 8.0F, 8.0F}, {x1, y1, y2})
    End Sub

    ' The library's heating-coil dimensioning for 20 kW at 0.5 m/s water: the headers take the
    ' size of its 12 circuits, and the drawing positions follow from it.
    <Fact>
    Sub LibraryHeatingDimensioningSizesTheHeadersByCircuits()
        Dim qa, va, dpa, tsa2, pt1, qw, vw, dpw, tw2, spacing, bends, hairpins, coverTop, coverBottom, length, depth, x1, y1, x2, y2, frameThickness, tubeThickness, finThickness, price As Single
        Dim tubesPerRow, rows, circuits, height As Integer
        Dim geom, diaIn, diaOut, sigla, info, frame, tube, fins, lamin As String
        Assert.Equal(-1, New Global.obbeVik.obbeVikDLL().CalcHEAT_DIM_Vallevan(
            0, "", "2522", "A", 2, 2.5, 0.1, False, 600, 1000, 0, 0, "Z", 0, 20, 10, 0, 3000, 70, 2, 0.5, 0, 50, 0,
            qa, va, dpa, tsa2, pt1, qw, vw, dpw, tw2, geom, tubesPerRow, rows, spacing, circuits, bends, hairpins, coverTop, coverBottom, height, length, depth,
            x1, y1, x2, y2, diaIn, diaOut, sigla, info, frame, frameThickness, tube, tubeThickness, fins, finThickness, price, lamin))
        Assert.Equal({1, 12}, {rows, circuits})
        Assert.Equal({"28", "28"}, {diaIn, diaOut})
        Assert.Equal({21.0F, 14.0F, 14.0F}, {x1, y1, y2})
    End Sub
End Class
