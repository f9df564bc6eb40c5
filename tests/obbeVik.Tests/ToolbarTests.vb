Imports System.Reflection
Imports obbeVikForm = obbeVik.obbeVik

' Toolbar jobs: Info box, shortcut keys of the help list, print legend.
Public Class ToolbarTests
    ''' <summary>
    ''' Reaches the protected and private members used below: ProcessCmdKey, the form's Click
    ''' handlers and its private fields.
    ''' </summary>
    Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Presses a key on the form, as its message loop hands it to ProcessCmdKey.</summary>
    Private Shared Function Press(f As obbeVikForm, keyData As Keys) As Boolean
        ' Calls ProcessCmdKey with an empty Message, as the message loop would. True means the
        ' form handled the key; False lets it go on to the focused control.
        Return CBool(GetType(Form).GetMethod("ProcessCmdKey", Hidden).Invoke(f, New Object() {New Message(), keyData}))
    End Function

    ''' <summary>Checks a button and runs its Click handler, as a user click does.</summary>
    Private Shared Sub Choose(f As obbeVikForm, rb As RadioButton, handler As String)
        rb.Checked = True
        ' Setting Checked runs no Click handler, so the handler is invoked by name with the button
        ' as sender.
        GetType(obbeVikForm).GetMethod(handler, Hidden).Invoke(f, New Object() {rb, EventArgs.Empty})
    End Sub

    Private Shared Function Field(f As obbeVikForm, name As String) As Object
        Return GetType(obbeVikForm).GetField(name, Hidden).GetValue(f)
    End Function

    Private Shared Function WithDimension(value As Boolean) As obbeVikForm
        Dim f = NewForm()
        ' As the licence sets it.
        GetType(obbeVikForm).GetField("WithDimension", Hidden).SetValue(f, value)
        Return f
    End Function

    <Fact>
    Sub InfoOpensTheBoxWithProductNameAndVersion()
        Dim f = NewForm()
        f.tsdInfo.PerformClick()
        ' Single fails unless exactly one info box is open; Finally closes it so it does not stay
        ' open into later tests.
        Dim info = Application.OpenForms.OfType(Of Global.obbeVik.frmInfo)().Single()
        Try
            ' Name and version are separated by two spaces.
            Assert.Equal("obbeVik  " & info.GetType().Assembly.GetName().Version.ToString(), info.lblName.Text)
            Assert.NotNull(info.picLogo.Image)
        Finally
            info.Close()
        End Try
    End Sub

    <Fact>
    Sub F1FillsTheHelpListAndEscStopsTheDimensioning()
        Dim f = WithDimension(False)
        Assert.True(Press(f, Keys.F1))
        Assert.Contains("F1  = open this help window", f.lstReleaseHistory.Items.Cast(Of String)())
        ' With WithDimension off, the help list leaves out the CTRL+Q entry.
        Assert.DoesNotContain("CTRL+Q", String.Join("|", f.lstReleaseHistory.Items.Cast(Of String)()))
        ' The form is not shown here, so the list counts as hidden and ESC goes to the running calculation.
        Assert.True(Press(f, Keys.Escape))
        Assert.True(CBool(Field(f, "UscitaCalcoloDim")))
        ' A key with no shortcut returns False.
        Assert.False(Press(f, Keys.B))
    End Sub

    <Fact>
    Sub F2RunsTheCalculationOfTheTabOnShowWhenItsButtonIsEnabled()
        Dim f = WithDimension(True)
        ' S fins longer than 2500 mm stop either calculation at its first check, just after its
        ' handler has moved the print language box onto the tab calculated.
        f.txtLDim.Text = "3000" : f.txtL.Text = "3000"
        GetType(obbeVikForm).GetMethod("tabEvapCondHeatCoolDim_Click", Hidden).Invoke(f, New Object() {f, EventArgs.Empty})
        Choose(f, f.rbSDim, "rbSDim_Click")
        f.tabDimVer.SelectedIndex = 1
        GetType(obbeVikForm).GetMethod("tabEvapCondHeatCoolVer_Click", Hidden).Invoke(f, New Object() {f, EventArgs.Empty})
        Choose(f, f.rbS, "rbS_Click")

        ' Parenting the box on the form first makes it a marker: it only leaves the form when a
        ' calculation handler ran and moved it onto its own tab.
        f.Controls.Add(f.cboPrintLanguage)
        f.cmdCalc.Enabled = False
        ' While cmdCalc is disabled, F2 runs nothing and the box stays on the form.
        Press(f, Keys.F2)
        Assert.Same(f, f.cboPrintLanguage.Parent)
        f.cmdCalc.Enabled = True
        Press(f, Keys.F2)
        Assert.Same(f.tabEvapVer, f.cboPrintLanguage.Parent)

        ' With the dimensioning page selected, F2 follows cmdCalcDim instead, here enabled by
        ' hand.
        f.tabDimVer.SelectedIndex = 0
        f.cmdCalcDim.Enabled = True
        Press(f, Keys.F2)
        Assert.Same(f.tabEvapDim, f.cboPrintLanguage.Parent)
    End Sub

    <Fact>
    Sub CtrlAAndCtrlZCheckAndUncheckTheEnabledSpacings()
        Dim f = WithDimension(False)
        Dim spacings = f.grbFinsSpacingDim.Controls.OfType(Of CheckBox)().ToList()
        spacings.ForEach(Sub(cb) cb.Enabled = True)
        ' One disabled spacing shows that Ctrl+A skips disabled boxes.
        f.cb50Dim.Enabled = False
        ' Without WithDimension, Ctrl+A is not handled and checks nothing.
        Assert.False(Press(f, Keys.Control Or Keys.A))
        Assert.False(spacings.Any(Function(cb) cb.Checked))

        GetType(obbeVikForm).GetField("WithDimension", Hidden).SetValue(f, True)
        Press(f, Keys.Control Or Keys.A)
        Assert.True(spacings.Where(Function(cb) cb IsNot f.cb50Dim).All(Function(cb) cb.Checked))
        Assert.False(f.cb50Dim.Checked)
        ' The spacings' own Click handlers ran.
        Assert.True(f.cmdCalcDim.Enabled)
        Assert.NotNull(f.picFinsSpacingDim.Image)
        Press(f, Keys.Control Or Keys.Z)
        Assert.False(spacings.Any(Function(cb) cb.Checked))
    End Sub

    <Fact>
    Sub CtrlQCopiesTheSelectedDimensioningRowIntoTheVerification()
        Dim f = WithDimension(True)
        GetType(obbeVikForm).GetMethod("tabEvapCondHeatCoolDim_Click", Hidden).Invoke(f, New Object() {f, EventArgs.Empty})
        Choose(f, f.rb0952LDim, "rb0952LDim_Click")
        Choose(f, f.rb2522Dim, "rb2522Dim_Click")
        Choose(f, f.rbADim, "rbADim_Click")
        f.txtHDim.Text = "500" : f.txtLDim.Text = "1200" : f.txtTiaDim.Text = "12" : f.txtTeDim.Text = "-8"
        f.tsmLanguageUK.PerformClick()
        f.cboRefrDim.SelectedIndex = 2
        ' A key typed into the list leaves SelectedIndex at -1 on Mono; its handler's holder keeps the choice.
        f.cboRefrDim.SelectedIndex = -1
        ' A row as the evaporator sizing writes it: price, designation, NR, FS, NC ... unused tubes (27).
        Dim row As New ListViewItem("0")
        Dim cells = {"E 2522 A", "4", "2.1", "6"}
        ' Tracing the loop: subitems 1 to 4 take the four cells, subitem 27 takes "1" as the
        ' unused tubes, and 5 to 26 stay empty.
        For i = 1 To 27
            row.SubItems.Add(If(i <= 4, cells(i - 1), If(i = 27, "1", "")))
        Next
        f.lswDim.Items.Add(row)
        ' With no row selected, Ctrl+Q is not handled.
        Assert.False(Press(f, Keys.Control Or Keys.Q))
        row.Selected = True

        Assert.True(Press(f, Keys.Control Or Keys.Q))
        Assert.Same(f.tabVer, f.tabDimVer.SelectedTab)
        Assert.Same(f.tabEvapVer, f.tabEvapCondHeatCoolVer.SelectedTab)
        Assert.Equal({True, True, True, True}, {f.rb0952L.Checked, f.rb2522.Checked, f.rbA.Checked, f.rb21.Checked})
        Assert.True(f.cmdCalc.Enabled)
        ' The refrigerant index comes through as 2 even though the list showed -1.
        Assert.Equal(2, f.cboRefr.SelectedIndex)
        ' The row's air and evaporating temperatures are each copied to both the min and the max
        ' field, so the verification covers one condition.
        Assert.Equal({"4", "6", "1", "500", "1200", "12", "12", "-8", "-8"},
                     {f.txtRow.Text, f.txtCirc.Text, f.txtUnusedTube.Text, f.txtH.Text, f.txtL.Text, f.txtTiaMin.Text, f.txtTiaMax.Text, f.txtTeMin.Text, f.txtTeMax.Text})
    End Sub

    <Fact>
    Sub ChoosingAPrinterMakesItTheDefault()
        Dim f = NewForm()
        ' A fake rundll32 first on PATH records the arguments of the default-printer call.
        Dim log = LoggingProgram("rundll32")
        f.tsbPrinterSelection.Items.Add("Office ""Laser""")
        f.tsbPrinterSelection.SelectedIndex = f.tsbPrinterSelection.Items.Count - 1
        ' One argument per line; the quotes in the printer's name are gone from the argument
        ' passed.
        Assert.Equal("printui.dll,PrintUIEntry" & vbLf & "/y" & vbLf & "/n" & vbLf & "Office Laser" & vbLf, LoggedArguments(log))
    End Sub

    <Fact>
    Sub CalculatorButtonStartsTheCalculator()
        Dim f = NewForm()
        Dim log = LoggingProgram("calc.exe")
        f.tsmSetupCalcolatrice.PerformClick()
        ' printf with no arguments still writes one empty line, so a lone vbLf means the
        ' calculator was started with no arguments.
        Assert.Equal(vbLf, LoggedArguments(log))
    End Sub

    <Fact>
    Sub LegendButtonAndCtrlLToggleThePrintLegend()
        Dim f = NewForm()
        Dim was = f.tsmSetupPrintLegend.Checked
        ' One click flips the check, and Ctrl+L below flips it back to the starting state.
        f.tsmSetupPrintLegend.PerformClick()
        Assert.Equal(Not was, f.tsmSetupPrintLegend.Checked)
        Assert.NotNull(f.tsmSetupPrintLegend.Image)
        Assert.True(Press(f, Keys.Control Or Keys.L))
        Assert.Equal(was, f.tsmSetupPrintLegend.Checked)
    End Sub
End Class
