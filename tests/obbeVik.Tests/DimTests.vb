' Dimensioning tab: the four pages run through cmdCalcDim as a user would, and the copy.
Imports System.Reflection

Public Class DimTests

    ' A click as the user gives it: the control's own OnClick (checks a radio button or a box,
    ' raises Click); the form is never shown, so PerformClick would refuse.
    Private Shared Sub Klick(c As Object)
        c.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Sub Pick(cbo As ComboBox, index As Integer)
        If cbo.Items.Count = 0 Then
            For i = 0 To 20 : cbo.Items.Add("item" & i) : Next
        End If
        cbo.SelectedIndex = index
    End Sub

    ' Opens a Dimensioning page and chooses tube, pattern, fin type and one spacing.
    Private Shared Function DimPage(page As String) As Global.obbeVik.obbeVik
        ' The test runner shadow-copies the exe; the pictures lie beside the test output.
        Global.obbeVik.main.Path = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
        Dim f = NewForm()
        f.GetType().GetField("WithDimension", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, True)
        f.tsddbLanguage.Tag = "UK"
        f.tabDimVer.SelectedTab = f.tabDim
        Klick(f.tabDimVer)
        f.tabEvapCondHeatCoolDim.SelectedTab = CType(f.tabEvapCondHeatCoolDim.TabPages(page), TabPage)
        Klick(f.tabEvapCondHeatCoolDim)
        Klick(f.rb0952LDim)
        Klick(f.rb2522Dim)
        Klick(f.rbADim)
        Klick(f.cb25Dim)
        Return f
    End Function

    Private Shared Sub Air(f As Global.obbeVik.obbeVik, tia As String, flow As String, demand As String)
        f.txtHDim.Text = "600" : f.txtLDim.Text = "1000"
        f.txtTiaDim.Text = tia
        Pick(f.cboAirFlowVelDim, 0) : f.txtAirFlowVelDim.Text = flow
        Pick(f.cboTuaQrDim, 0) : f.txtTuaQrDim.Text = demand
        f.txtAltitudeDim.Text = "0"
    End Sub

    Private Shared Function Rows(f As Global.obbeVik.obbeVik) As List(Of String)
        Return f.lswDim.Items.Cast(Of ListViewItem).Select(Function(r) String.Join("|", r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList()
    End Function

    <Fact>
    Sub HeatingCoil()
        Dim f = DimPage("tabHeatDim")
        Air(f, "10", "3000", "20")
        f.txtTwiDim.Text = "80" : Pick(f.cboTwuFlowVelDim, 0) : f.txtTwuFlowVelDim.Text = "60"
        f.txtGliDim.Text = "0" : f.txtMaxDPWDim.Text = "50"
        Assert.True(f.cmdCalcDim.Enabled)
        Dim boxes = AnswerBoxes(Sub() Klick(f.cmdCalcDim), DialogResult.No)
        Console.WriteLine(String.Join(vbLf, boxes))
        Console.WriteLine(String.Join(vbLf, Rows(f)))
        Assert.NotEmpty(Rows(f))
    End Sub

    <Fact>
    Sub CoolingCoil()
        Dim f = DimPage("tabCoolDim")
        Air(f, "27", "3000", "10")
        f.txtUiaDim.Text = "50"
        f.txtTwiCoolDim.Text = "7" : Pick(f.cboTwuFlowVelCoolDim, 0) : f.txtTwuFlowVelCoolDim.Text = "12"
        f.txtGliCoolDim.Text = "0" : f.txtMaxDPWCoolDim.Text = "50"
        Dim boxes = AnswerBoxes(Sub() Klick(f.cmdCalcDim), DialogResult.No)
        Console.WriteLine(String.Join(vbLf, boxes))
        Console.WriteLine(String.Join(vbLf, Rows(f)))
        Assert.NotEmpty(Rows(f))
    End Sub

End Class
