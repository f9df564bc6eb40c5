Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The shortcut keys of the help list (tsdReleaseHistory_Click), each joined to the Sub that
    ''' already does the job. CTRL+A, CTRL+Z and CTRL+Q work only with WithDimension, as the list
    ''' shows them only then. Any other key goes on as usual.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Escape
                ' Closes the help list if open, otherwise stops a running dimensioning at its next row count.
                If lstReleaseHistory.Visible Then
                    lstReleaseHistory.Visible = False
                Else
                    UscitaCalcoloDim = True
                End If
            Case Keys.F1
                tsdReleaseHistory_Click(tsdReleaseHistory, EventArgs.Empty)
            Case Keys.F2
                ' The calculation of the tab on show, only when its button is enabled.
                If tabDimVer.SelectedTab Is tabDim Then
                    If cmdCalcDim.Enabled Then cmdCalcDim_Click(cmdCalcDim, EventArgs.Empty)
                ElseIf cmdCalc.Enabled Then
                    cmdCalc_Click(cmdCalc, EventArgs.Empty)
                End If
            Case Keys.F12
                tsmSetupCalcolatrice_Click(tsmSetupCalcolatrice, EventArgs.Empty)
            Case Keys.Control Or Keys.L
                tsmSetupPrintLegend_Click(tsmSetupPrintLegend, EventArgs.Empty)
            Case Keys.Control Or Keys.A, Keys.Control Or Keys.Z
                If Not WithDimension Then Return MyBase.ProcessCmdKey(msg, keyData)
                ' Each enabled spacing not yet as wanted is clicked, so its own Click handler runs.
                For Each ctl As Control In grbFinsSpacingDim.Controls
                    If TypeOf ctl Is CheckBox Then
                        If ctl.Enabled And CType(ctl, CheckBox).Checked <> (keyData = (Keys.Control Or Keys.A)) Then InvokeOnClick(ctl, EventArgs.Empty)
                    End If
                Next
            Case Keys.Control Or Keys.Q
                ' The first selected row, found as cmdCopyDim_Click finds them.
                Dim row As ListViewItem = Nothing
                For Each item As ListViewItem In lswDim.Items
                    If item.Selected Then
                        row = item
                        Exit For
                    End If
                Next
                If Not WithDimension Or row Is Nothing Then Return MyBase.ProcessCmdKey(msg, keyData)
                CopyDimRowToVer(row)
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' CTRL+Q: the selected dimensioning row goes into the verification inputs, on the same type
    ''' tab. Tube, pattern and fin type are the dimensioning choices, then the spacing of the row
    ''' (FS "2.1" is rb21), each clicked in that order so its own handler runs; rows, circuits and
    ''' unused tubes come from the row, the other inputs from the dimensioning ones. A single
    ''' dimensioning value becomes both ends of the verification range.
    ''' </summary>
    Private Sub CopyDimRowToVer(row As ListViewItem)
        tabDimVer.SelectedIndex = 1
        tabEvapCondHeatCoolVer.SelectedIndex = tabEvapCondHeatCoolDim.SelectedIndex
        tabDimVer_Click(tabDimVer, EventArgs.Empty)
        ' The Ver button of each checked Dim button has its name without "Dim".
        For Each grbDim As GroupBox In {grbGeomTubeDim, grbGeomPatternDim, grbFinsTypeDim}
            For Each ctlDim As Control In grbDim.Controls
                If TypeOf ctlDim Is RadioButton Then
                    If CType(ctlDim, RadioButton).Checked Then
                        For Each grb As GroupBox In {grbGeomTube, grbGeomPattern, grbFinsType}
                            For Each ctl As Control In grb.Controls
                                If ctl.Name & "Dim" = ctlDim.Name Then InvokeOnClick(ctl, EventArgs.Empty)
                            Next
                        Next
                    End If
                End If
            Next
        Next
        For Each ctl As Control In grbFinsSpacing.Controls
            If ctl.Name = "rb" & Replace(Replace(row.SubItems(3).Text, ".", ""), ",", "") Then InvokeOnClick(ctl, EventArgs.Empty)
        Next
        txtRow.Text = row.SubItems(2).Text
        txtCirc.Text = row.SubItems(4).Text
        txtUnusedTube.Text = row.SubItems(27).Text
        txtH.Text = txtHDim.Text
        txtL.Text = txtLDim.Text
        txtFinThicknessVerify.Text = txtFinThicknessDim.Text
        cboMat.SelectedIndex = SelectedIndexMatDim
        txtAltitude.Text = txtAltitudeDim.Text
        txtTiaMin.Text = txtTiaDim.Text
        txtTiaMax.Text = txtTiaDim.Text
        txtUiaMin.Text = txtUiaDim.Text
        txtUiaMax.Text = txtUiaDim.Text
        cboAirFlowVel.SelectedIndex = SelectedIndexAirFlowVelDim
        txtAirFlowVelMin.Text = txtAirFlowVelDim.Text
        txtAirFlowVelMax.Text = txtAirFlowVelDim.Text
        'EVAP
        cboRefr.SelectedIndex = SelectedIndexRefrDim
        txtTeMin.Text = txtTeDim.Text
        txtTeMax.Text = txtTeDim.Text
        txtTc.Text = txtTcDim.Text
        txtTsur.Text = txtTsurDim.Text
        txtTsub.Text = txtTsubDim.Text
        'COND
        cboRefrCond.SelectedIndex = SelectedIndexRefrCondDim
        txtTcMin.Text = txtTcCondDim.Text
        txtTcMax.Text = txtTcCondDim.Text
        txtTe.Text = txtTeCondDim.Text
        txtTsurCond.Text = txtTsurCondDim.Text
        txtTsubCond.Text = txtTsubCondDim.Text
        'HEAT
        txtTwiMin.Text = txtTwiDim.Text
        txtTwiMax.Text = txtTwiDim.Text
        txtGli.Text = txtGliDim.Text
        cboTuwFlowVel.SelectedIndex = SelectedIndexTwuFlowVelDim
        txtTuwFlowVelMin.Text = txtTwuFlowVelDim.Text
        txtTuwFlowVelMax.Text = txtTwuFlowVelDim.Text
        'COOL
        txtTwiCoolMin.Text = txtTwiCoolDim.Text
        txtTwiCoolMax.Text = txtTwiCoolDim.Text
        txtGliCool.Text = txtGliCoolDim.Text
        cboTuwFlowVelCool.SelectedIndex = SelectedIndexTwuFlowVelCoolDim
        txtTuwFlowVelCoolMin.Text = txtTwuFlowVelCoolDim.Text
        txtTuwFlowVelCoolMax.Text = txtTwuFlowVelCoolDim.Text
    End Sub

End Class
