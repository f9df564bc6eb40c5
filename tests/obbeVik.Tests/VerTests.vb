' Verification tab: each page rates the coil chosen (tube, pattern, fin type, spacing, sizes) over
' the ranges entered, one lswVer row per condition, through cmdCalc as a user would click it;
' cmdCopy puts the rows on the clipboard.
Public Class VerTests
    Private Shared Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>The Verification page given, 9.52 mm tube (smooth or grooved), pattern 25x21.65, fin A at 2.5 mm,
    ''' a 500 x 1000 coil with 4 rows and 4 circuits, 3000 m3/h of air at sea level.</summary>
    Private Shared Function Page(index As Integer, Optional grooved As Boolean = False) As Global.obbeVik.obbeVik
        Dim f = NewForm()
        f.tsmLanguageUK.PerformClick()
        f.tabEvapCondHeatCoolVer.SelectedIndex = index
        f.tabDimVer.SelectedIndex = 1
        Click(f.tabDimVer)
        Click(If(grooved, f.rb0952R, f.rb0952L)) : Click(f.rb2522) : Click(f.rbA) : Click(f.rb25)
        f.txtH.Text = "500" : f.txtL.Text = "1000" : f.txtRow.Text = "4" : f.txtCirc.Text = "4" : f.txtUnusedTube.Text = "0"
        f.cboAirFlowVel.SelectedIndex = 0 : f.txtAirFlowVelMin.Text = "3000" : f.txtAltitude.Text = "0"
        f.txtTiaMin.Text = "10" : f.txtTiaMax.Text = "12" : f.txtTiaStep.Text = "2" : f.txtUiaMin.Text = "80"
        Return f
    End Function

    Private Shared Function Calc(f As Global.obbeVik.obbeVik) As List(Of String)
        Return AnswerBoxes(Sub() Click(f.cmdCalc), DialogResult.No)
    End Function

    ''' <summary>A cell of a row as a number; part 0/1 is the value before/after the "/".</summary>
    Private Shared Function Cell(it As ListViewItem, col As Integer, Optional part As Integer = -1) As Double
        Dim t = it.SubItems(col).Text
        Dim v = If(part < 0, Val(t), Val(t.Split("/"c)(part)))
        Assert.False(Double.IsNaN(v) Or Double.IsInfinity(v), t)
        Return v
    End Function

    ''' <summary>Air-side heat of a dry coil (kW) from the air flow (m3/h) and its temperature change.</summary>
    Private Shared Function AirHeat(qa As Double, dT As Double) As Double
        Return qa / 3600 * 1.2 * 1.006 * dT
    End Function

    <Fact>
    Sub EvaporatorR134aOverTwoAirTemperatures()
        Dim f = Page(0)
        f.cboRefr.SelectedIndex = 2 : f.txtTeMin.Text = "0" : f.txtTc.Text = "40" : f.txtTsub.Text = "3" : f.txtTsur.Text = "5"
        Assert.Empty(Calc(f))

        Assert.Equal(2, f.lswVer.Items.Count)
        Dim q As New List(Of Double)
        For Each it As ListViewItem In f.lswVer.Items
            Assert.Equal(3000, Cell(it, 1))
            Assert.InRange(Cell(it, 3), 1, 300)                     ' DPA
            Assert.InRange(Cell(it, 5, 0), 0.1, Cell(it, 4, 0) - 1)   ' air cools, above TE
            Assert.InRange(Cell(it, 5, 1), Cell(it, 4, 1), 100)       ' and gets more humid
            Assert.InRange(Cell(it, 7), 0.1, Cell(it, 6))             ' 0 < QSEN <= QTOT
            Assert.InRange(Cell(it, 11), 1, 10000)                    ' refrigerant flow
            Assert.InRange(Cell(it, 21), 25, 40)                      ' outside surface (m2): 4 rows of a 0.5 m2 face, fins at 2.5 mm
            q.Add(Cell(it, 6))
        Next
        Assert.Equal({"10.0/80", "12.0/80"}, f.lswVer.Items.Cast(Of ListViewItem).Select(Function(it) it.SubItems(4).Text))
        Assert.True(q(1) > q(0), "warmer air, more capacity")
        Assert.True(f.cmdCopy.Enabled)
    End Sub

    <Fact>
    Sub CondenserR410AOverTwoCondensingTemperatures()
        Dim f = Page(1, grooved:=True)
        f.txtTiaMin.Text = "30" : f.txtTiaMax.Text = "" : f.txtTiaStep.Text = ""
        f.cboRefrCond.SelectedIndex = 9 : f.txtTcMin.Text = "45" : f.txtTcMax.Text = "50" : f.txtTcStep.Text = "5"
        f.txtTe.Text = "5" : f.txtTsubCond.Text = "3" : f.txtTsurCond.Text = "5"
        Assert.Empty(Calc(f))

        Assert.Equal(2, f.lswVer.Items.Count)
        For Each it As ListViewItem In f.lswVer.Items
            Assert.InRange(Cell(it, 5), 31, Cell(it, 7, 0))           ' air warms, below TC
            Dim qtot = Cell(it, 6)
            Assert.InRange(qtot, 0.85 * AirHeat(3000, Cell(it, 5) - 30), 1.15 * AirHeat(3000, Cell(it, 5) - 30))
            Assert.InRange(Cell(it, 9), 1, 10000)                     ' refrigerant flow
            Assert.InRange(Cell(it, 20), 25, 40)                      ' outside surface (m2): 4 rows of a 0.5 m2 face, fins at 2.5 mm
        Next
        Assert.Equal({"45.0/3", "50.0/3"}, f.lswVer.Items.Cast(Of ListViewItem).Select(Function(it) it.SubItems(7).Text))
        Assert.True(Cell(f.lswVer.Items(1), 6) > Cell(f.lswVer.Items(0), 6))

        ' A fractional step reaches the end of the range: 45 to 50 by 0.2 gives 26 rows.
        f.txtTcStep.Text = "0.2"
        Assert.Empty(Calc(f))
        Assert.Equal(26, f.lswVer.Items.Count)
        Assert.Equal("50.0/3", f.lswVer.Items(25).SubItems(7).Text)
    End Sub

    ' The condenser rating gives no result for a balance still open after its 100 passes, and
    ' the pressure drop it reports for R290 carries the KappaDPR it was given.
    <Fact>
    Sub CondenserRatingRefusesAnOpenBalanceAndReportsTheScaledPressureDrop()
        Dim qa, va, dpa, tua, qtot, qr, dpr, tpr1, a1, alfaI, alfaE, deltaT As Single, geom As String = ""
        Dim Rate = Function(height As Single, length As Single, rows As Single, circuits As Integer, tia As Single, tc As Single, refr As Integer, kappa As Single) _
            Global.obbeVik.main.Calcola.CalcCOND_Vallevan_ConAlfaI_e_KappaDPR(False, "22", "10R", height, length, rows, 2.5, circuits, 0, "A", 0, tia, 0, 3000, tc, 5, 5, 3, refr, 0,
                                                                          qa, va, dpa, tua, qtot, qr, dpr, geom, tpr1, a1, alfaI, alfaE, deltaT, kappa)
        Assert.Equal(100, Rate(300, 500, 1, 12, 25, 50, 6, 0))
        Assert.Equal(-1, Rate(500, 1000, 4, 4, 30, 45, 5, 1))
        Dim once = dpr
        Assert.Equal(-1, Rate(500, 1000, 4, 4, 30, 45, 5, 2))
        Assert.Equal(2, dpr / once, 1)
    End Sub

    <Fact>
    Sub HeatingCoilWithGlycolAndAWaterTemperatureDifference()
        Dim f = Page(2)
        f.txtTiaMin.Text = "5" : f.txtTiaMax.Text = "" : f.txtTiaStep.Text = ""
        f.txtTwiMin.Text = "70" : f.cboTuwFlowVel.SelectedIndex = 3 : f.txtTuwFlowVelMin.Text = "20" : f.txtGli.Text = "30"
        Assert.Empty(Calc(f))

        Dim it = Assert.Single(f.lswVer.Items.Cast(Of ListViewItem))
        Assert.InRange(Cell(it, 5), 6, 70)                            ' air warms, below the water
        Assert.Equal("70.0/50.0", it.SubItems(9).Text)                ' water leaves 20 K cooler
        Assert.InRange(Cell(it, 6), 0.85 * AirHeat(3000, Cell(it, 5) - 5), 1.15 * AirHeat(3000, Cell(it, 5) - 5))
        Assert.InRange(Cell(it, 7), 1, 100000)                        ' water flow
        Assert.Equal("30", it.SubItems(10).Text)
        Assert.InRange(Cell(it, 20), 25, 40)                          ' outside surface (m2): 4 rows of a 0.5 m2 face, fins at 2.5 mm
    End Sub

    <Fact>
    Sub CoolingCoilWithGlycolAndAGivenWaterFlow()
        Dim f = Page(3)
        f.txtTiaMin.Text = "27" : f.txtTiaMax.Text = "" : f.txtTiaStep.Text = "" : f.txtUiaMin.Text = "50"
        f.txtTwiCoolMin.Text = "7" : f.cboTuwFlowVelCool.SelectedIndex = 1 : f.txtTuwFlowVelCoolMin.Text = "1500" : f.txtGliCool.Text = "30"
        Assert.Empty(Calc(f))

        Dim it = Assert.Single(f.lswVer.Items.Cast(Of ListViewItem))
        Assert.InRange(Cell(it, 5, 0), 7.1, 26)                       ' air cools, above the water
        Assert.InRange(Cell(it, 7), 0.1, Cell(it, 6))                 ' 0 < QSEN <= QTOT
        Assert.Equal(1500, Cell(it, 9))
        Assert.InRange(Cell(it, 11, 1), 7.1, 26)                      ' water warms
        ' Water side: 1500 l/h of 30 % glycol (about 3.7 kJ/kg K, 1.04 kg/l) over its rise.
        Dim qw = 1500 / 3600 * 1.04 * 3.7 * (Cell(it, 11, 1) - 7)
        Assert.InRange(Cell(it, 6), 0.85 * qw, 1.15 * qw)
        Assert.InRange(Cell(it, 22), 25, 40)                          ' outside surface (m2): 4 rows of a 0.5 m2 face, fins at 2.5 mm
    End Sub

    <Fact>
    Sub InputsTheCodeRejectsStopTheRunOrGiveItsMessage()
        Dim f = Page(1)
        f.txtTiaMin.Text = "30" : f.txtTiaMax.Text = "" : f.txtTiaStep.Text = ""
        f.cboRefrCond.SelectedIndex = 9 : f.txtTcMin.Text = "45" : f.txtTe.Text = "5" : f.txtTsubCond.Text = "3" : f.txtTsurCond.Text = "5"
        Calc(f)
        Dim first = f.lswVer.Items(0)

        ' Checked before the list is cleared: the rows on show stay.
        Dim stops As New List(Of Action) From {
            Sub() f.txtAltitude.Text = "3500",
            Sub()
                f.txtTcMax.Text = "50" : f.txtTcStep.Text = "10"
            End Sub,
            Sub()
                Click(f.rbS) : Click(f.rb25) : f.txtL.Text = "2600"
            End Sub}
        For Each bad In stops
            bad()
            Assert.Empty(Calc(f))
            Assert.Same(first, f.lswVer.Items(0))
            f.txtAltitude.Text = "0" : f.txtTcMax.Text = "" : f.txtTcStep.Text = "" : f.txtL.Text = "1000"
        Next
        Click(f.rbA) : Click(f.rb25)

        ' A fin thicker than standard asks; "No" goes on with the standard thickness.
        f.txtFinThicknessVerify.Text = "0.5"
        Assert.Contains("Fin spacing entered is not standard!", Assert.Single(Calc(f)))
        Assert.Equal("0.1", f.txtFinThicknessVerify.Text)
        Assert.NotSame(first, f.lswVer.Items(0))

        ' Rejected by the rating (no rows): nothing listed, nothing to copy.
        f.txtRow.Text = "0"
        Calc(f)
        Assert.Empty(f.lswVer.Items)
        Assert.False(f.cmdCopy.Enabled)
    End Sub

    <Fact>
    Sub CopyPutsTheSelectedRowsWithTheirInputsOnTheClipboard()
        ' Copied field -> list cell (".0"/".1": before/after the "/"), after each page's calculation.
        Dim evap = "14=20 16=1 17=2 18=3 19=4.0 20=4.1 21=5.0 22=5.1 23=6 24=7 25=8 26=9.0 27=9.1 28=10.0 29=10.1 31=11 32=12"
        Dim cool = "14=21 16=1 17=2 18=3 19=4.0 20=4.1 21=5.0 22=5.1 23=6 24=7 25=8 26=9 27=10 28=11.0 29=11.1 30=12 31=13"

        Dim f = Page(0)
        f.cboRefr.SelectedIndex = 2 : f.txtTeMin.Text = "0" : f.txtTc.Text = "40" : f.txtTsub.Text = "3" : f.txtTsur.Text = "5"
        Calc(f)
        f.lswVer.Items(1).Selected = True
        CheckCopy(f, evap, {f.lswVer.Items(1)}, "R134a")

        f = Page(3)
        f.txtTiaMin.Text = "27" : f.txtTiaMax.Text = "29" : f.txtUiaMin.Text = "50"
        f.txtTwiCoolMin.Text = "7" : f.cboTuwFlowVelCool.SelectedIndex = 1 : f.txtTuwFlowVelCoolMin.Text = "1500" : f.txtGliCool.Text = "30"
        Calc(f)
        CheckCopy(f, cool, f.lswVer.Items.Cast(Of ListViewItem).ToArray(), "30")     ' none selected: all rows
    End Sub

    Private Shared Sub CheckCopy(f As Global.obbeVik.obbeVik, map As String, rows As ListViewItem(), extra As String)
        Dim reference = "REF-" & Guid.NewGuid().ToString("N").Substring(0, 8)
        f.txtCustomer.Text = "ACME" : f.txtProject.Text = reference
        Assert.Contains("copied to the clipboard", Assert.Single(AnswerBoxes(Sub() Click(f.cmdCopy))))

        Dim lines = Clipboard.GetText().TrimEnd(vbLf).Split(vbLf)
        Assert.Equal(2 + rows.Length, lines.Length)                   ' headers, units, one line per row
        For r = 0 To rows.Length - 1
            Dim fields = lines(2 + r).Split(vbTab)
            Assert.Equal(reference, fields(2))
            Assert.Equal("500", fields(6))
            Assert.Contains(extra, fields.Select(Function(x) x.Trim()))
            For Each pair In map.Split(" "c)
                Dim at = pair.Split("="c), cellAt = at(1).Split("."c)
                Dim text = rows(r).SubItems(CInt(cellAt(0))).Text
                If cellAt.Length > 1 Then text = text.Split("/"c)(CInt(cellAt(1)))
                Assert.Equal(text, fields(CInt(at(0))).Trim())
            Next
        Next
    End Sub
End Class
