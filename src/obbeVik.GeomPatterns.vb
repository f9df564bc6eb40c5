' Keeps two parallel selection chains on this form consistent as the user moves from tube to
' geometry pattern to fin type: one chain uses the plain controls and the other the controls
' ending in Dim. Each tube handler stores a tube code and clears the geometry, fin and spacing
' values. It then disables the calculate button and enables only the geometry buttons allowed for
' that tube. Last, it calls the matching tooltip routine to snap the height field to that tube's
' step. Each geometry handler stores a geometry code, clears fin and spacing values, enables only
' the allowed fin types and disables every spacing control. Pictures for the chosen stage are
' loaded from files under main.Path and pictures of later stages are cleared, so changing an early
' choice makes the later ones be chosen again.
Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects tube code "12R" for the plain chain. Of the six geometry buttons only rb3026 and
    ''' rb4035 stay enabled, so these are the two geometries this tube pairs with. Fin types and all
    ''' spacing buttons are disabled until a geometry handler enables some of them again.
    ''' </summary>
    Private Sub rb1200R_Click(sender As System.Object, e As System.EventArgs) Handles rb1200R.Click
        ' All work sits inside the Checked test, so nothing changes unless the button is checked
        ' when Click is handled.
        If rb1200R.Checked = True Then
            Tube = "12R"
            ' Clearing Geometry, Fins and FinSpa drops any earlier downstream choice; an empty
            ' string and zero are the reset values used throughout this file.
            Geometry = ""
            Fins = ""
            FinSpa = 0
            ' None of the handlers in this file turns the calculate button back on, so it stays
            ' off until a later stage enables it.
            cmdCalc.Enabled = False
            rb2017.Enabled = False
            rb2512.Enabled = False
            rb2522.Enabled = False
            rb2525.Enabled = False
            ' Only these two geometry buttons are enabled for 12R. Their Checked state is not
            ' touched, so a geometry button checked before the tube change stays checked even
            ' though Geometry was just cleared.
            rb3026.Enabled = True
            rb4035.Enabled = True
            rbA.Enabled = False
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = False
            rbK.Enabled = False
            rbP.Enabled = False
            rbS.Enabled = False
            rbT.Enabled = False
            ' Every spacing button is disabled because no fin type is chosen at this point.
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False
            ' Image.FromFile throws if the file is missing under main.Path, which stops the
            ' handler before the later pictures are cleared and before ToolTip_Reset runs.
            picGeomTube.Image = Image.FromFile(main.Path + "/tube_1200R.jpg")
            ' Pattern, fin type and spacing pictures are emptied to match the cleared values.
            picGeomPattern.Image = Nothing
            picFinsType.Image = Nothing
            picFinsSpacing.Image = Nothing
            ' Called last, so the height step is chosen from the tube and geometry buttons as they
            ' stand after this handler. Because rb4035 may still be checked from an earlier
            ' choice, the step can be 40 here rather than 30.
            ToolTip_Reset()
        End If
    End Sub

    ''' <summary>
    ''' Dim-chain counterpart of the 12S handler: it stores "12S" in TubeDim and enables only
    ''' rb4035Dim among the geometry buttons, so 4035 is the only geometry offered for this tube in
    ''' this chain.
    ''' </summary>
    Private Sub rb1200Sdim_Click(sender As System.Object, e As System.EventArgs) Handles rb1200SDim.Click
        If rb1200SDim.Checked = True Then
            ' TubeDim gets the same "12S" code the plain chain stores in Tube, so both chains use
            ' one set of tube codes.
            TubeDim = "12S"
            GeometryDim = ""
            FinsDim = ""
            FinSpaDim = 0
            cmdCalcDim.Enabled = False
            rb2017Dim.Enabled = False
            rb2512Dim.Enabled = False
            rb2522Dim.Enabled = False
            rb2525Dim.Enabled = False
            rb3026Dim.Enabled = False
            rb4035Dim.Enabled = True
            rbADim.Enabled = False
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = False
            rbKDim.Enabled = False
            rbPDim.Enabled = False
            rbSDim.Enabled = False
            rbTDim.Enabled = False
            ' The Dim chain's spacing controls carry cb names; all of them are disabled here, just
            ' as the rb spacing buttons are in the plain chain.
            cb50Dim.Enabled = False
            cb48Dim.Enabled = False
            cb45Dim.Enabled = False
            cb42Dim.Enabled = False
            cb40Dim.Enabled = False
            cb38Dim.Enabled = False
            cb36Dim.Enabled = False
            cb32Dim.Enabled = False
            cb30Dim.Enabled = False
            cb28Dim.Enabled = False
            cb25Dim.Enabled = False
            cb23Dim.Enabled = False
            cb21Dim.Enabled = False
            cb20Dim.Enabled = False
            cb19Dim.Enabled = False
            cb18Dim.Enabled = False
            cb17Dim.Enabled = False
            cb16Dim.Enabled = False
            cb15Dim.Enabled = False
            cb14Dim.Enabled = False
            ' Loads the tube_1200F picture, the same file the plain 12S handler loads.
            picGeomTubeDim.Image = Image.FromFile(main.Path + "/tube_1200F.jpg")
            picGeomPatternDim.Image = Nothing
            picFinsTypeDim.Image = Nothing
            picFinsSpacingDim.Image = Nothing
            ' Rounds txtHDim rather than txtH, so the two chains' height fields are adjusted
            ' independently.
            ToolTipDim_Reset()
        End If
    End Sub

    ''' <summary>
    ''' Plain-chain 12S selection. It differs from the 12R handler only in the tube code, in leaving
    ''' rb3026 disabled so that 4035 is the only allowed geometry, and in the tube picture.
    ''' </summary>
    Private Sub rb1200S_Click(sender As System.Object, e As System.EventArgs) Handles rb1200S.Click
        If rb1200S.Checked = True Then
            Tube = "12S"
            Geometry = ""
            Fins = ""
            FinSpa = 0
            cmdCalc.Enabled = False
            rb2017.Enabled = False
            rb2512.Enabled = False
            rb2522.Enabled = False
            rb2525.Enabled = False
            ' rb3026 is disabled for 12S, unlike for 12R.
            rb3026.Enabled = False
            rb4035.Enabled = True
            rbA.Enabled = False
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = False
            rbK.Enabled = False
            rbP.Enabled = False
            rbS.Enabled = False
            rbT.Enabled = False
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False
            picGeomTube.Image = Image.FromFile(main.Path + "/tube_1200F.jpg")
            picGeomPattern.Image = Nothing
            picFinsType.Image = Nothing
            picFinsSpacing.Image = Nothing
            ' With only 4035 offered, the step ends up 40 when rb4035 is checked and 30 otherwise.
            ToolTip_Reset()
        End If
    End Sub

    ''' <summary>
    ''' Rounds the number in txtH down to a whole multiple of a step and puts the number of steps in
    ''' the field's tooltip. The step comes from the tube diameter group and, for two groups, the
    ''' geometry: 20 for 0500 tubes, 25 for 0794, 30 for 0952 with 3026 and 25 otherwise, 40 for
    ''' 1200 with 4035 and 30 otherwise. If none of the listed tube buttons is checked, neither the
    ''' text nor the tooltip changes.
    ''' </summary>
    Private Sub ToolTip_Reset()
        ' Or evaluates both sides without short-circuiting; since each side only reads a Checked
        ' property, the result is the same as with OrElse.
        If rb0500L.Checked = True Or rb0500R.Checked = True Then
            ' Example: Val("130") is 130, 130/20 is 6.5, Int gives 6, and the text becomes "120".
            ' Val stops at the first character it cannot read, so "abc" gives 0 and the text "0".
            ' Int rounds toward negative infinity, so "-5" becomes "-20".
            txtH.Text = Format(Int(Val(txtH.Text) / 20) * 20, "")
            ' The tooltip is computed from the text just rewritten, so the division is exact and
            ' the tooltip shows the step count, 6 in the example above.
            ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 20), ""))
        ElseIf rb0794L.Checked = True Or rb0794R.Checked = True Then
            txtH.Text = Format(Int(Val(txtH.Text) / 25) * 25, "")
            ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 25), ""))
        ElseIf rb0952L.Checked = True Or rb0952R.Checked = True Then
            ' Within the 0952 group the geometry decides the step. With rb3026 checked, "100"
            ' gives Int(100/30) = 3, text "90" and tooltip "3"; with any other geometry it stays
            ' "100" with tooltip "4".
            If rb3026.Checked = True Then
                txtH.Text = Format(Int(Val(txtH.Text) / 30) * 30, "")
                ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 30), ""))
            Else
                txtH.Text = Format(Int(Val(txtH.Text) / 25) * 25, "")
                ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 25), ""))
            End If
        ElseIf rb1200L.Checked = True Or rb1200R.Checked = True Or rb1200S.Checked = True Then
            ' For 1200 tubes, "130" gives Int(130/40) = 3, text "120" and tooltip "3" when rb4035
            ' is checked; at step 30 it gives Int(130/30) = 4, text "120" and tooltip "4".
            If rb4035.Checked = True Then
                txtH.Text = Format(Int(Val(txtH.Text) / 40) * 40, "")
                ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 40), ""))
            Else
                txtH.Text = Format(Int(Val(txtH.Text) / 30) * 30, "")
                ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 30), ""))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rounding as ToolTip_Reset to txtHDim and the Dim buttons. The tooltip is
    ''' still set through ToolTip1, which both chains share. Changing a step in only one of the two
    ''' routines makes the two height fields round differently.
    ''' </summary>
    Private Sub ToolTipDim_Reset()
        If rb0500LDim.Checked = True Or rb0500RDim.Checked = True Then
            txtHDim.Text = Format(Int(Val(txtHDim.Text) / 20) * 20, "")
            ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 20), ""))
        ElseIf rb0794LDim.Checked = True Or rb0794RDim.Checked = True Then
            txtHDim.Text = Format(Int(Val(txtHDim.Text) / 25) * 25, "")
            ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 25), ""))
        ElseIf rb0952LDim.Checked = True Or rb0952RDim.Checked = True Then
            ' Reads rb3026Dim, not rb3026, so the plain chain's geometry has no effect on this
            ' field.
            If rb3026Dim.Checked = True Then
                txtHDim.Text = Format(Int(Val(txtHDim.Text) / 30) * 30, "")
                ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 30), ""))
            Else
                txtHDim.Text = Format(Int(Val(txtHDim.Text) / 25) * 25, "")
                ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 25), ""))
            End If
        ElseIf rb1200LDim.Checked = True Or rb1200RDim.Checked = True Or rb1200SDim.Checked = True Then
            If rb4035Dim.Checked = True Then
                txtHDim.Text = Format(Int(Val(txtHDim.Text) / 40) * 40, "")
                ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 40), ""))
            Else
                txtHDim.Text = Format(Int(Val(txtHDim.Text) / 30) * 30, "")
                ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 30), ""))
            End If
        End If
    End Sub


    ''' <summary>
    ''' Stores geometry "17" for the Dim chain and clears the fin and spacing values. For 2017, fin
    ''' types A, I, K, P and T are enabled and C, G and S are disabled; every spacing check box
    ''' stays disabled until a fin type is picked. Unlike the tube handlers, it leaves TubeDim and
    ''' the tube picture alone and does not call ToolTipDim_Reset.
    ''' </summary>
    Private Sub rb2017Dim_Click(sender As System.Object, e As System.EventArgs) Handles rb2017Dim.Click
        If rb2017Dim.Checked = True Then
            ' The geometry code is the last two digits of the button's name, 17 here; every
            ' geometry handler in this file follows the same pattern.
            GeometryDim = "17"
            FinsDim = ""
            FinSpaDim = 0
            cmdCalcDim.Enabled = False
            rbADim.Enabled = True
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = True
            rbKDim.Enabled = True
            rbPDim.Enabled = True
            rbSDim.Enabled = False
            rbTDim.Enabled = True
            cb50Dim.Enabled = False
            cb48Dim.Enabled = False
            cb45Dim.Enabled = False
            cb42Dim.Enabled = False
            cb40Dim.Enabled = False
            cb38Dim.Enabled = False
            cb36Dim.Enabled = False
            cb32Dim.Enabled = False
            cb30Dim.Enabled = False
            cb28Dim.Enabled = False
            cb25Dim.Enabled = False
            cb23Dim.Enabled = False
            cb21Dim.Enabled = False
            cb20Dim.Enabled = False
            cb19Dim.Enabled = False
            cb18Dim.Enabled = False
            cb17Dim.Enabled = False
            cb16Dim.Enabled = False
            cb15Dim.Enabled = False
            cb14Dim.Enabled = False
        End If
        ' This picture load and the two clears sit after End If, so they run on every Click of the
        ' button, whether or not it ends up checked.
        picGeomPatternDim.Image = Image.FromFile(main.Path + "/geom_2017_A.gif")
        picFinsTypeDim.Image = Nothing
        picFinsSpacingDim.Image = Nothing
    End Sub

    ''' <summary>
    ''' Plain-chain 2017 selection, with the same fin-type set as the Dim handler: A, I, K, P and T.
    ''' </summary>
    Private Sub rb2017_Click(sender As System.Object, e As System.EventArgs) Handles rb2017.Click
        If rb2017.Checked = True Then
            Geometry = "17"
            Fins = ""
            FinSpa = 0
            cmdCalc.Enabled = False
            rbA.Enabled = True
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = True
            rbK.Enabled = True
            rbP.Enabled = True
            rbS.Enabled = False
            rbT.Enabled = True
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False
        End If
        ' Runs after End If, so the pattern picture is reloaded and the later pictures cleared on
        ' each Click.
        picGeomPattern.Image = Image.FromFile(main.Path + "/geom_2017_A.gif")
        picFinsType.Image = Nothing
        picFinsSpacing.Image = Nothing
    End Sub

    Private Sub rb2512Dim_Click(sender As System.Object, e As System.EventArgs) Handles rb2512Dim.Click
        If rb2512Dim.Checked = True Then
            GeometryDim = "12"
            FinsDim = ""
            FinSpaDim = 0
            cmdCalcDim.Enabled = False
            rbADim.Enabled = True
            rbCDim.Enabled = True
            rbGDim.Enabled = False
            rbIDim.Enabled = True
            rbKDim.Enabled = False
            rbPDim.Enabled = False
            rbSDim.Enabled = False
            rbTDim.Enabled = False
            cb50Dim.Enabled = False
            cb48Dim.Enabled = False
            cb45Dim.Enabled = False
            cb42Dim.Enabled = False
            cb40Dim.Enabled = False
            cb38Dim.Enabled = False
            cb36Dim.Enabled = False
            cb32Dim.Enabled = False
            cb30Dim.Enabled = False
            cb28Dim.Enabled = False
            cb25Dim.Enabled = False
            cb23Dim.Enabled = False
            cb21Dim.Enabled = False
            cb20Dim.Enabled = False
            cb19Dim.Enabled = False
            cb18Dim.Enabled = False
            cb17Dim.Enabled = False
            cb16Dim.Enabled = False
            cb15Dim.Enabled = False
            cb14Dim.Enabled = False
        End If
        ' Shows the 2512 pattern picture; a missing file makes Image.FromFile throw before the fin
        ' pictures are cleared.
        picGeomPatternDim.Image = Image.FromFile(main.Path + "/geom_2512_A.gif")
        picFinsTypeDim.Image = Nothing
        picFinsSpacingDim.Image = Nothing
    End Sub

    ''' <summary>
    ''' Plain-chain 2512 handler; it enables A, C and I, matching rb2512Dim_Click.
    ''' </summary>
    Private Sub rb2512_Click(sender As System.Object, e As System.EventArgs) Handles rb2512.Click
        If rb2512.Checked = True Then
            Geometry = "12"
            Fins = ""
            FinSpa = 0
            cmdCalc.Enabled = False
            rbA.Enabled = True
            rbC.Enabled = True
            rbG.Enabled = False
            rbI.Enabled = True
            rbK.Enabled = False
            rbP.Enabled = False
            rbS.Enabled = False
            rbT.Enabled = False
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False
        End If
        picGeomPattern.Image = Image.FromFile(main.Path + "/geom_2512_A.gif")
        picFinsType.Image = Nothing
        picFinsSpacing.Image = Nothing
    End Sub

    ''' <summary>
    ''' Stores geometry "22". This is the only geometry in this file that enables all eight fin
    ''' types for the Dim chain.
    ''' </summary>
    Private Sub rb2522Dim_Click(sender As System.Object, e As System.EventArgs) Handles rb2522Dim.Click
        If rb2522Dim.Checked = True Then
            GeometryDim = "22"
            FinsDim = ""
            FinSpaDim = 0
            cmdCalcDim.Enabled = False
            rbADim.Enabled = True
            rbCDim.Enabled = True
            rbGDim.Enabled = True
            rbIDim.Enabled = True
            rbKDim.Enabled = True
            rbPDim.Enabled = True
            rbSDim.Enabled = True
            rbTDim.Enabled = True
            cb50Dim.Enabled = False
            cb48Dim.Enabled = False
            cb45Dim.Enabled = False
            cb42Dim.Enabled = False
            cb40Dim.Enabled = False
            cb38Dim.Enabled = False
            cb36Dim.Enabled = False
            cb32Dim.Enabled = False
            cb30Dim.Enabled = False
            cb28Dim.Enabled = False
            cb25Dim.Enabled = False
            cb23Dim.Enabled = False
            cb21Dim.Enabled = False
            cb20Dim.Enabled = False
            cb19Dim.Enabled = False
            cb18Dim.Enabled = False
            cb17Dim.Enabled = False
            cb16Dim.Enabled = False
            cb15Dim.Enabled = False
            cb14Dim.Enabled = False
        End If
        picGeomPatternDim.Image = Image.FromFile(main.Path + "/geom_2522_A.gif")
        picFinsTypeDim.Image = Nothing
        picFinsSpacingDim.Image = Nothing
    End Sub

    ''' <summary>
    ''' Plain-chain counterpart of the 2522 handler: all eight fin-type buttons are enabled and all
    ''' spacing buttons disabled.
    ''' </summary>
    Private Sub rb2522_Click(sender As System.Object, e As System.EventArgs) Handles rb2522.Click
        If rb2522.Checked = True Then
            Geometry = "22"
            Fins = ""
            FinSpa = 0
            cmdCalc.Enabled = False
            rbA.Enabled = True
            rbC.Enabled = True
            rbG.Enabled = True
            rbI.Enabled = True
            rbK.Enabled = True
            rbP.Enabled = True
            rbS.Enabled = True
            rbT.Enabled = True
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False
        End If
        picGeomPattern.Image = Image.FromFile(main.Path + "/geom_2522_A.gif")
        picFinsType.Image = Nothing
        picFinsSpacing.Image = Nothing
    End Sub

    Private Sub rb2525dim_Click(sender As System.Object, e As System.EventArgs) Handles rb2525Dim.Click
        If rb2525Dim.Checked = True Then
            GeometryDim = "25"
            FinsDim = ""
            FinSpaDim = 0
            cmdCalcDim.Enabled = False
            rbADim.Enabled = True
            rbCDim.Enabled = True
            rbGDim.Enabled = False
            rbIDim.Enabled = True
            rbKDim.Enabled = False
            rbPDim.Enabled = False
            rbSDim.Enabled = True
            rbTDim.Enabled = False
            cb50Dim.Enabled = False
            cb48Dim.Enabled = False
            cb45Dim.Enabled = False
            cb42Dim.Enabled = False
            cb40Dim.Enabled = False
            cb38Dim.Enabled = False
            cb36Dim.Enabled = False
            cb32Dim.Enabled = False
            cb30Dim.Enabled = False
            cb28Dim.Enabled = False
            cb25Dim.Enabled = False
            cb23Dim.Enabled = False
            cb21Dim.Enabled = False
            cb20Dim.Enabled = False
            cb19Dim.Enabled = False
            cb18Dim.Enabled = False
            cb17Dim.Enabled = False
            cb16Dim.Enabled = False
            cb15Dim.Enabled = False
            cb14Dim.Enabled = False
        End If
        picGeomPatternDim.Image = Image.FromFile(main.Path + "/geom_2525_A.gif")
        picFinsTypeDim.Image = Nothing
        picFinsSpacingDim.Image = Nothing
    End Sub

    Private Sub rb2525_Click(sender As System.Object, e As System.EventArgs) Handles rb2525.Click
        If rb2525.Checked = True Then
            Geometry = "25"
            Fins = ""
            FinSpa = 0
            cmdCalc.Enabled = False
            rbA.Enabled = True
            rbC.Enabled = True
            rbG.Enabled = False
            rbI.Enabled = True
            rbK.Enabled = False
            rbP.Enabled = False
            rbS.Enabled = True
            rbT.Enabled = False
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False
        End If
        picGeomPattern.Image = Image.FromFile(main.Path + "/geom_2525_A.gif")
        picFinsType.Image = Nothing
        picFinsSpacing.Image = Nothing
    End Sub

    Private Sub rb3026Dim_Click(sender As System.Object, e As System.EventArgs) Handles rb3026Dim.Click
        If rb3026Dim.Checked = True Then
            GeometryDim = "26"
            FinsDim = ""
            FinSpaDim = 0
            cmdCalcDim.Enabled = False
            rbADim.Enabled = True
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = True
            rbKDim.Enabled = False
            rbPDim.Enabled = True
            rbSDim.Enabled = False
            rbTDim.Enabled = False
            cb50Dim.Enabled = False
            cb48Dim.Enabled = False
            cb45Dim.Enabled = False
            cb42Dim.Enabled = False
            cb40Dim.Enabled = False
            cb38Dim.Enabled = False
            cb36Dim.Enabled = False
            cb32Dim.Enabled = False
            cb30Dim.Enabled = False
            cb28Dim.Enabled = False
            cb25Dim.Enabled = False
            cb23Dim.Enabled = False
            cb21Dim.Enabled = False
            cb20Dim.Enabled = False
            cb19Dim.Enabled = False
            cb18Dim.Enabled = False
            cb17Dim.Enabled = False
            cb16Dim.Enabled = False
            cb15Dim.Enabled = False
            cb14Dim.Enabled = False
        End If
        picGeomPatternDim.Image = Image.FromFile(main.Path + "/geom_3026_A.gif")
        picFinsTypeDim.Image = Nothing
        picFinsSpacingDim.Image = Nothing
    End Sub

    Private Sub rb3026_Click(sender As System.Object, e As System.EventArgs) Handles rb3026.Click
        If rb3026.Checked = True Then
            Geometry = "26"
            Fins = ""
            FinSpa = 0
            cmdCalc.Enabled = False
            rbA.Enabled = True
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = True
            rbK.Enabled = False
            rbP.Enabled = True
            rbS.Enabled = False
            rbT.Enabled = False
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False
        End If
        picGeomPattern.Image = Image.FromFile(main.Path + "/geom_3026_A.gif")
        picFinsType.Image = Nothing
        picFinsSpacing.Image = Nothing
    End Sub

    Private Sub rb4035Dim_Click(sender As System.Object, e As System.EventArgs) Handles rb4035Dim.Click
        If rb4035Dim.Checked = True Then
            GeometryDim = "35"
            FinsDim = ""
            FinSpaDim = 0
            cmdCalcDim.Enabled = False
            rbADim.Enabled = True
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = True
            rbKDim.Enabled = False
            rbPDim.Enabled = True
            rbSDim.Enabled = False
            rbTDim.Enabled = False
            cb50Dim.Enabled = False
            cb48Dim.Enabled = False
            cb45Dim.Enabled = False
            cb42Dim.Enabled = False
            cb40Dim.Enabled = False
            cb38Dim.Enabled = False
            cb36Dim.Enabled = False
            cb32Dim.Enabled = False
            cb30Dim.Enabled = False
            cb28Dim.Enabled = False
            cb25Dim.Enabled = False
            cb23Dim.Enabled = False
            cb21Dim.Enabled = False
            cb20Dim.Enabled = False
            cb19Dim.Enabled = False
            cb18Dim.Enabled = False
            cb17Dim.Enabled = False
            cb16Dim.Enabled = False
            cb15Dim.Enabled = False
            cb14Dim.Enabled = False
        End If
        picGeomPatternDim.Image = Image.FromFile(main.Path + "/geom_4035_A.gif")
        picFinsTypeDim.Image = Nothing
        picFinsSpacingDim.Image = Nothing
    End Sub

    Private Sub rb4035_Click(sender As System.Object, e As System.EventArgs) Handles rb4035.Click
        If rb4035.Checked = True Then
            Geometry = "35"
            Fins = ""
            FinSpa = 0
            cmdCalc.Enabled = False
            rbA.Enabled = True
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = True
            rbK.Enabled = False
            rbP.Enabled = True
            rbS.Enabled = False
            rbT.Enabled = False
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False
        End If
        ' As in the other geometry handlers, this load runs outside the Checked test, and a
        ' missing file stops the two clears that follow.
        picGeomPattern.Image = Image.FromFile(main.Path + "/geom_4035_A.gif")
        picFinsType.Image = Nothing
        picFinsSpacing.Image = Nothing
    End Sub


End Class
