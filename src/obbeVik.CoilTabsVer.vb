' Two parallel sets of controls drive this form: one for dimensioning (the Dim-suffixed controls
' and fields) and one for verification. Clicking a verification tab records the calculation type
' in CalcType, clears the shared Tube, Geometry, Fins and FinSpa selections, moves one shared set
' of group boxes and buttons onto that tab, and relabels the columns of the shared lswVer result
' list. Picking a tube then starts a chain of choices (tube, pattern, fin type, fin spacing), and
' each earlier pick resets every later one. Both exit buttons save and re-sort the last
' calculation only when a result list has rows, then stop the program. Option Compare Text makes
' every string comparison here case-insensitive, including the Select Case on tab names.
Option Compare Text

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------------------------------------------------------
    '---------------------------------------------TABS VERIFICATION-------------------------------------------------------------
    '---------------------------------------------------------------------------------------------------------------------------
    Private Sub tabEvapCondHeatCoolVer_Click(sender As Object, e As EventArgs) Handles tabEvapCondHeatCoolVer.Click
        ' SelectedTab.Name is matched case-insensitively because of Option Compare Text. A tab
        ' whose name matches none of the four cases leaves the form exactly as it was.
        Select Case tabEvapCondHeatCoolVer.SelectedTab.Name
            'EVAP
            Case "tabEvapVer"
                ' CalcType is a shared field that records which of the four modes is active. Each
                ' case sets it before the same group of resets.
                CalcType = "EVAP"
                ' Clearing the tube, geometry and fin selections means no choice from the previous
                ' tab carries over. The pictures for those choices are blanked further down for
                ' the same reason.
                Tube = ""
                Geometry = ""
                Fins = ""
                FinSpa = 0
                ' In Windows Forms, adding a control that already has a parent moves it to the new
                ' parent. So one set of group boxes and buttons serves all four tabs and follows
                ' whichever tab was clicked last.
                tabEvapVer.Controls.Add(grbGeomTube)
                tabEvapVer.Controls.Add(grbGeomPattern)
                tabEvapVer.Controls.Add(grbFinsType)
                tabEvapVer.Controls.Add(grbFinsSpacing)
                tabEvapVer.Controls.Add(grbDimension)
                tabEvapVer.Controls.Add(grbAir)
                tabEvapVer.Controls.Add(grbRefrEvap)
                tabEvapVer.Controls.Add(cmdCalc)
                tabEvapVer.Controls.Add(cboPrintLanguage)
                tabEvapVer.Controls.Add(cmdSendToPrinter)
                tabEvapVer.Controls.Add(cmdCopy)
                tabEvapVer.Controls.Add(cmdEnd)
                ' The calculate, print-language, print and copy controls are locked every time a
                ' tab is entered, to match the selections that were just cleared.
                cmdCalc.Enabled = False
                cboPrintLanguage.Enabled = False
                cmdSendToPrinter.Enabled = False
                cmdCopy.Enabled = False
                ' EVAP and COND enable every tube option, including the R variants. HEAT and COOL
                ' disable the R variants and keep the L variants and rb1200S.
                rb0500L.Enabled = True
                rb0500R.Enabled = True
                rb0700L.Enabled = True
                rb0700R.Enabled = True
                rb0794L.Enabled = True
                rb0794R.Enabled = True
                rb0952L.Enabled = True
                rb0952R.Enabled = True
                rb1200L.Enabled = True
                rb1200R.Enabled = True
                rb1200S.Enabled = True
                ' The humidity label and the txtUiaMin/Max/Step range boxes are shown only for
                ' EVAP and COOL, the two modes whose air headers read TAI/RH and TAO/RH.
                lblHumidityEvap.Visible = True
                txtUiaMin.Visible = True
                txtUiaMax.Visible = True
                txtUiaStep.Visible = True
                picGeomTube.Image = Nothing
                picGeomPattern.Image = Nothing
                picFinsType.Image = Nothing
                picFinsSpacing.Image = Nothing
                ' Exactly one fluid group is visible on EVAP, COND and HEAT. COOL sets both water
                ' groups visible.
                grbRefrEvap.Visible = True
                grbRefrCond.Visible = False
                grbWater.Visible = False
                grbWaterCool.Visible = False
                ' When P_enabled is on, column 0 shows a € header at width 59 and QA gets width
                ' 100. When it is off, column 0 collapses to width 0 and QA widens to 159. The
                ' total stays the same either way (59 + 100 = 159), so the columns to the right do
                ' not shift.
                If P_enabled Then
                    lswVer.Columns(0).Text = "    €"
                    lswVer.Columns(0).Width = 59
                    ' A SelectedIndex of 2 selects the mass-flow header QA(kg/h). Any other index,
                    ' including -1 when nothing is selected, gives QA(m3/h).
                    lswVer.Columns(1).Text = If(cboAirFlowVel.SelectedIndex = 2, "QA(kg/h)", "QA(m3/h)")
                    lswVer.Columns(1).Width = 100
                Else
                    lswVer.Columns(0).Text = "     "
                    lswVer.Columns(0).Width = 0
                    lswVer.Columns(1).Text = If(cboAirFlowVel.SelectedIndex = 2, "QA(kg/h)", "QA(m3/h)")
                    lswVer.Columns(1).Width = 159
                End If
                ' A ListView shows subitem i under column i. Each header index here must therefore
                ' match the position at which a result row stores that value, or values will
                ' appear under the wrong heading.
                lswVer.Columns(2).Text = "VA(m/s)"
                lswVer.Columns(2).Width = 85
                lswVer.Columns(3).Text = "DPA(Pa)"
                lswVer.Columns(3).Width = 85
                lswVer.Columns(4).Text = "TAI/RH(°C/%)"
                lswVer.Columns(4).Width = 120
                lswVer.Columns(5).Text = "TAO/RH(°C/%)"
                lswVer.Columns(5).Width = 120
                lswVer.Columns(6).Text = "QTOT(kW)"
                lswVer.Columns(6).Width = 100
                lswVer.Columns(7).Text = "QSEN(kW)"
                lswVer.Columns(7).Width = 100
                lswVer.Columns(8).Text = "DEUM(l/h)"
                lswVer.Columns(8).Width = 100
                lswVer.Columns(9).Text = "TE/TS(°C/K)"
                lswVer.Columns(9).Width = 110
                lswVer.Columns(10).Text = "TC/TU(°C/K)"
                lswVer.Columns(10).Width = 110
                lswVer.Columns(11).Text = "QR(kg/h)"
                lswVer.Columns(11).Width = 95
                lswVer.Columns(12).Text = "DPR(kPa)"
                lswVer.Columns(12).Width = 110
                lswVer.Columns(13).Text = "CollIn"
                ' A width of 0 hides the column but keeps its subitem slot. Rows can still carry
                ' collector, frame, tube and fin details without showing them.
                lswVer.Columns(13).Width = 0
                lswVer.Columns(14).Text = "CollOut"
                lswVer.Columns(14).Width = 0
                lswVer.Columns(15).Text = "FrameType"
                lswVer.Columns(15).Width = 0
                lswVer.Columns(16).Text = "FrameThickness"
                lswVer.Columns(16).Width = 0
                lswVer.Columns(17).Text = "TubeType"
                lswVer.Columns(17).Width = 0
                lswVer.Columns(18).Text = "TubeThickness"
                lswVer.Columns(18).Width = 0
                lswVer.Columns(19).Text = "FinType"
                lswVer.Columns(19).Width = 0
                ' F.Th.(mm) sits at index 20 in EVAP, 19 in COND and HEAT, and 21 in COOL, because
                ' the number of visible result columns before it differs by mode.
                lswVer.Columns(20).Text = "F.Th.(mm)"
                lswVer.Columns(20).Width = 100
                lswVer.Columns(21).Text = "SE"
                lswVer.Columns(21).Width = 0
                lswVer.Columns(22).Text = "VI"
                lswVer.Columns(22).Width = 0
                lswVer.Columns(23).Text = "ProfLam"
                lswVer.Columns(23).Width = 0
                lswVer.Columns(24).Text = "Lamin"
                lswVer.Columns(24).Width = 0
                lswVer.Columns(25).Text = ""
                lswVer.Columns(25).Width = 0
                ' Whatever the value of P_enabled, ALFAI and ALFAE end up at width 0 on this tab.
                If P_enabled = False Then
                    lswVer.Columns(26).Text = "ALFAI"
                    lswVer.Columns(26).Width = 0
                    lswVer.Columns(27).Text = "ALFAE"
                    lswVer.Columns(27).Width = 0
                Else
                    lswVer.Columns(26).Text = "ALFAI"
                    lswVer.Columns(26).Width = 0
                    lswVer.Columns(27).Text = "ALFAE"
                    lswVer.Columns(27).Width = 0
                End If
                ' Emptying lswVer drops rows that were produced under the previous headers. As a
                ' side effect, the exit handlers then find no verification rows to save unless new
                ' results are added.
                lswVer.Items.Clear()

                'COND
            Case "tabCondVer"
                ' Condenser mode repeats the EVAP steps with the condenser refrigerant group and
                ' no humidity inputs. Its column layout has no QSEN or DEUM, so the later columns
                ' shift left by two.
                CalcType = "COND"
                Tube = ""
                Geometry = ""
                Fins = ""
                FinSpa = 0
                tabCondVer.Controls.Add(grbGeomTube)
                tabCondVer.Controls.Add(grbGeomPattern)
                tabCondVer.Controls.Add(grbFinsType)
                tabCondVer.Controls.Add(grbFinsSpacing)
                tabCondVer.Controls.Add(grbDimension)
                tabCondVer.Controls.Add(grbAir)
                ' grbRefrCond replaces grbRefrEvap as the fluid group moved onto this tab.
                tabCondVer.Controls.Add(grbRefrCond)
                tabCondVer.Controls.Add(cmdCalc)
                tabCondVer.Controls.Add(cboPrintLanguage)
                tabCondVer.Controls.Add(cmdSendToPrinter)
                tabCondVer.Controls.Add(cmdCopy)
                tabCondVer.Controls.Add(cmdEnd)
                cmdCalc.Enabled = False
                cboPrintLanguage.Enabled = False
                cmdSendToPrinter.Enabled = False
                cmdCopy.Enabled = False
                ' Like EVAP, condenser mode enables all tube options, including the R variants.
                rb0500L.Enabled = True
                rb0500R.Enabled = True
                rb0700L.Enabled = True
                rb0700R.Enabled = True
                rb0794L.Enabled = True
                rb0794R.Enabled = True
                rb0952L.Enabled = True
                rb0952R.Enabled = True
                rb1200L.Enabled = True
                rb1200R.Enabled = True
                rb1200S.Enabled = True
                ' The humidity inputs are hidden because the condenser air headers below carry
                ' temperature only.
                lblHumidityEvap.Visible = False
                txtUiaMin.Visible = False
                txtUiaMax.Visible = False
                txtUiaStep.Visible = False
                picGeomTube.Image = Nothing
                picGeomPattern.Image = Nothing
                picFinsType.Image = Nothing
                picFinsSpacing.Image = Nothing
                grbRefrEvap.Visible = False
                grbRefrCond.Visible = True
                grbWater.Visible = False
                grbWaterCool.Visible = False
                If P_enabled Then
                    lswVer.Columns(0).Text = "    €"
                    lswVer.Columns(0).Width = 59
                    lswVer.Columns(1).Text = If(cboAirFlowVel.SelectedIndex = 2, "QA(kg/h)", "QA(m3/h)")
                    lswVer.Columns(1).Width = 100
                Else
                    lswVer.Columns(0).Text = "     "
                    lswVer.Columns(0).Width = 0
                    lswVer.Columns(1).Text = If(cboAirFlowVel.SelectedIndex = 2, "QA(kg/h)", "QA(m3/h)")
                    lswVer.Columns(1).Width = 159
                End If
                lswVer.Columns(2).Text = "VA(m/s)"
                lswVer.Columns(2).Width = 85
                lswVer.Columns(3).Text = "DPA(Pa)"
                lswVer.Columns(3).Width = 85
                lswVer.Columns(4).Text = "TAI(°C)"
                lswVer.Columns(4).Width = 120
                lswVer.Columns(5).Text = "TAO(°C)"
                lswVer.Columns(5).Width = 120
                lswVer.Columns(6).Text = "QTOT(kW)"
                lswVer.Columns(6).Width = 100
                ' With QSEN and DEUM gone, the refrigerant temperature columns take indexes 7 and
                ' 8 and are widened to 143 to fill the row.
                lswVer.Columns(7).Text = "TC/TU(°C/K)"
                lswVer.Columns(7).Width = 143
                lswVer.Columns(8).Text = "TE/TS(°C/K)"
                lswVer.Columns(8).Width = 143
                lswVer.Columns(9).Text = "QR(kg/h)"
                lswVer.Columns(9).Width = 129
                lswVer.Columns(10).Text = "DPR(kPa)"
                lswVer.Columns(10).Width = 110
                ' Index 11 becomes an empty zero-width spacer, and the hidden detail columns start
                ' at 12 instead of 13.
                lswVer.Columns(11).Text = ""
                lswVer.Columns(11).Width = 0
                lswVer.Columns(12).Text = "CollIn"
                lswVer.Columns(12).Width = 0
                lswVer.Columns(13).Text = "CollOut"
                lswVer.Columns(13).Width = 0
                lswVer.Columns(14).Text = "FrameType"
                lswVer.Columns(14).Width = 0
                lswVer.Columns(15).Text = "FrameThickness"
                lswVer.Columns(15).Width = 0
                lswVer.Columns(16).Text = "TubeType"
                lswVer.Columns(16).Width = 0
                lswVer.Columns(17).Text = "TubeThickness"
                lswVer.Columns(17).Width = 0
                lswVer.Columns(18).Text = "FinType"
                lswVer.Columns(18).Width = 0
                lswVer.Columns(19).Text = "F.Th.(mm)"
                lswVer.Columns(19).Width = 100
                lswVer.Columns(20).Text = "SE"
                lswVer.Columns(20).Width = 0
                lswVer.Columns(21).Text = "VI"
                lswVer.Columns(21).Width = 0
                lswVer.Columns(22).Text = "ProfLam"
                lswVer.Columns(22).Width = 0
                lswVer.Columns(23).Text = "Lamin"
                lswVer.Columns(23).Width = 0
                lswVer.Columns(24).Text = ""
                lswVer.Columns(24).Width = 0
                ' ALFAI and ALFAE move to indexes 25 and 26 here. Column 27 is not set on this
                ' tab, so it keeps whatever the previous layout gave it.
                If P_enabled = False Then
                    lswVer.Columns(25).Text = "ALFAI"
                    lswVer.Columns(25).Width = 0
                    lswVer.Columns(26).Text = "ALFAE"
                    lswVer.Columns(26).Width = 0
                Else
                    lswVer.Columns(25).Text = "ALFAI"
                    lswVer.Columns(25).Width = 0
                    lswVer.Columns(26).Text = "ALFAE"
                    lswVer.Columns(26).Width = 0
                End If
                lswVer.Items.Clear()

                'HEAT
            Case "tabHeatVer"
                ' Heating mode moves the water group onto its tab and shows water-side result
                ' columns instead of refrigerant ones.
                CalcType = "HEAT"
                Tube = ""
                Geometry = ""
                Fins = ""
                FinSpa = 0
                tabHeatVer.Controls.Add(grbGeomTube)
                tabHeatVer.Controls.Add(grbGeomPattern)
                tabHeatVer.Controls.Add(grbFinsType)
                tabHeatVer.Controls.Add(grbFinsSpacing)
                tabHeatVer.Controls.Add(grbDimension)
                tabHeatVer.Controls.Add(grbAir)
                tabHeatVer.Controls.Add(grbWater)
                tabHeatVer.Controls.Add(cmdCalc)
                tabHeatVer.Controls.Add(cboPrintLanguage)
                tabHeatVer.Controls.Add(cmdSendToPrinter)
                tabHeatVer.Controls.Add(cmdCopy)
                tabHeatVer.Controls.Add(cmdEnd)
                cmdCalc.Enabled = False
                cboPrintLanguage.Enabled = False
                cmdSendToPrinter.Enabled = False
                cmdCopy.Enabled = False
                rb0500L.Enabled = True
                ' Heating offers only the L variants and rb1200S. Each R-variant tube option is
                ' disabled.
                rb0500R.Enabled = False
                rb0700L.Enabled = True
                rb0700R.Enabled = False
                rb0794L.Enabled = True
                rb0794R.Enabled = False
                rb0952L.Enabled = True
                rb0952R.Enabled = False
                rb1200L.Enabled = True
                rb1200R.Enabled = False
                rb1200S.Enabled = True
                lblHumidityEvap.Visible = False
                txtUiaMin.Visible = False
                txtUiaMax.Visible = False
                txtUiaStep.Visible = False
                picGeomTube.Image = Nothing
                picGeomPattern.Image = Nothing
                picFinsType.Image = Nothing
                picFinsSpacing.Image = Nothing
                ' Only grbWater is visible here. Both refrigerant groups and grbWaterCool are
                ' hidden.
                grbRefrEvap.Visible = False
                grbRefrCond.Visible = False
                grbWater.Visible = True
                grbWaterCool.Visible = False
                If P_enabled Then
                    lswVer.Columns(0).Text = "    €"
                    lswVer.Columns(0).Width = 59
                    lswVer.Columns(1).Text = If(cboAirFlowVel.SelectedIndex = 2, "QA(kg/h)", "QA(m3/h)")
                    lswVer.Columns(1).Width = 100
                Else
                    lswVer.Columns(0).Text = "     "
                    lswVer.Columns(0).Width = 0
                    lswVer.Columns(1).Text = If(cboAirFlowVel.SelectedIndex = 2, "QA(kg/h)", "QA(m3/h)")
                    lswVer.Columns(1).Width = 159
                End If
                lswVer.Columns(2).Text = "VA(m/s)"
                lswVer.Columns(2).Width = 85
                lswVer.Columns(3).Text = "DPA(Pa)"
                lswVer.Columns(3).Width = 85
                ' The air temperature headers carry no RH in this mode and are set to width 127.
                lswVer.Columns(4).Text = "TAI(°C)"
                lswVer.Columns(4).Width = 127
                lswVer.Columns(5).Text = "TAO(°C)"
                lswVer.Columns(5).Width = 127
                lswVer.Columns(6).Text = "QTOT(kW)"
                lswVer.Columns(6).Width = 104
                ' Indexes 7 through 11 hold the water-side values: flow, velocity, inlet/outlet
                ' temperature, GLI percentage and pressure drop.
                lswVer.Columns(7).Text = "QW(l/h)"
                lswVer.Columns(7).Width = 98
                lswVer.Columns(8).Text = "VW(m/s)"
                lswVer.Columns(8).Width = 93
                lswVer.Columns(9).Text = "TWI/TWO(°C)"
                lswVer.Columns(9).Width = 115
                lswVer.Columns(10).Text = "GLI(%)"
                lswVer.Columns(10).Width = 85
                lswVer.Columns(11).Text = "DPW(kPa)"
                lswVer.Columns(11).Width = 95
                lswVer.Columns(12).Text = "CollIn"
                lswVer.Columns(12).Width = 0
                lswVer.Columns(13).Text = "CollOut"
                lswVer.Columns(13).Width = 0
                lswVer.Columns(14).Text = "FrameType"
                lswVer.Columns(14).Width = 0
                lswVer.Columns(15).Text = "FrameThickness"
                lswVer.Columns(15).Width = 0
                lswVer.Columns(16).Text = "TubeType"
                lswVer.Columns(16).Width = 0
                lswVer.Columns(17).Text = "TubeThickness"
                lswVer.Columns(17).Width = 0
                lswVer.Columns(18).Text = "FinType"
                lswVer.Columns(18).Width = 0
                lswVer.Columns(19).Text = "F.Th.(mm)"
                lswVer.Columns(19).Width = 70
                lswVer.Columns(20).Text = "SE"
                lswVer.Columns(20).Width = 0
                lswVer.Columns(21).Text = "VI"
                lswVer.Columns(21).Width = 0
                lswVer.Columns(22).Text = "ProfLam"
                lswVer.Columns(22).Width = 0
                ' Lamin is visible at width 51 only in HEAT and COOL. In EVAP and COND it stays at
                ' width 0.
                lswVer.Columns(23).Text = "Lamin"
                lswVer.Columns(23).Width = 51
                ' Indexes 24 to 26 become blank, hidden columns, and column 27 is not set in this
                ' mode.
                lswVer.Columns(24).Text = ""
                lswVer.Columns(24).Width = 0
                lswVer.Columns(25).Text = ""
                lswVer.Columns(25).Width = 0
                lswVer.Columns(26).Text = ""
                lswVer.Columns(26).Width = 0
                lswVer.Items.Clear()

                'COOL
            Case "tabCoolVer"
                ' Cooling mode combines the humidity inputs and RH headers of EVAP with the
                ' water-side columns of HEAT.
                CalcType = "COOL"
                Tube = ""
                Geometry = ""
                Fins = ""
                FinSpa = 0
                tabCoolVer.Controls.Add(grbGeomTube)
                tabCoolVer.Controls.Add(grbGeomPattern)
                tabCoolVer.Controls.Add(grbFinsType)
                tabCoolVer.Controls.Add(grbFinsSpacing)
                tabCoolVer.Controls.Add(grbDimension)
                tabCoolVer.Controls.Add(grbAir)
                ' Only grbWaterCool is moved onto this tab. grbWater is made visible below but
                ' stays on whichever tab last added it.
                tabCoolVer.Controls.Add(grbWaterCool)
                tabCoolVer.Controls.Add(cmdCalc)
                tabCoolVer.Controls.Add(cboPrintLanguage)
                tabCoolVer.Controls.Add(cmdSendToPrinter)
                tabCoolVer.Controls.Add(cmdCopy)
                tabCoolVer.Controls.Add(cmdEnd)
                cmdCalc.Enabled = False
                cboPrintLanguage.Enabled = False
                cmdSendToPrinter.Enabled = False
                cmdCopy.Enabled = False
                ' Like HEAT, cooling disables the R-variant tube options.
                rb0500L.Enabled = True
                rb0500R.Enabled = False
                rb0700L.Enabled = True
                rb0700R.Enabled = False
                rb0794L.Enabled = True
                rb0794R.Enabled = False
                rb0952L.Enabled = True
                rb0952R.Enabled = False
                rb1200L.Enabled = True
                rb1200R.Enabled = False
                rb1200S.Enabled = True
                lblHumidityEvap.Visible = True
                txtUiaMin.Visible = True
                txtUiaMax.Visible = True
                txtUiaStep.Visible = True
                picGeomTube.Image = Nothing
                picGeomPattern.Image = Nothing
                picFinsType.Image = Nothing
                picFinsSpacing.Image = Nothing
                grbRefrEvap.Visible = False
                grbRefrCond.Visible = False
                grbWater.Visible = True
                grbWaterCool.Visible = True
                If P_enabled Then
                    lswVer.Columns(0).Text = "    €"
                    lswVer.Columns(0).Width = 59
                    lswVer.Columns(1).Text = If(cboAirFlowVel.SelectedIndex = 2, "QA(kg/h)", "QA(m3/h)")
                    lswVer.Columns(1).Width = 100
                Else
                    lswVer.Columns(0).Text = "     "
                    lswVer.Columns(0).Width = 0
                    lswVer.Columns(1).Text = If(cboAirFlowVel.SelectedIndex = 2, "QA(kg/h)", "QA(m3/h)")
                    lswVer.Columns(1).Width = 159
                End If
                lswVer.Columns(2).Text = "VA(m/s)"
                lswVer.Columns(2).Width = 85
                lswVer.Columns(3).Text = "DPA(Pa)"
                lswVer.Columns(3).Width = 85
                ' The air columns are narrower than in EVAP (111 rather than 120) so the extra
                ' water columns fit.
                lswVer.Columns(4).Text = "TAI/RH(°C/%)"
                lswVer.Columns(4).Width = 111
                lswVer.Columns(5).Text = "TAO/RH(°C/%)"
                lswVer.Columns(5).Width = 111
                lswVer.Columns(6).Text = "QTOT(kW)"
                lswVer.Columns(6).Width = 98
                lswVer.Columns(7).Text = "QSEN(kW)"
                lswVer.Columns(7).Width = 98
                lswVer.Columns(8).Text = "DEUM(l/h)"
                lswVer.Columns(8).Width = 98
                ' The water columns start at index 9, two places later than in HEAT, because QSEN
                ' and DEUM occupy indexes 7 and 8.
                lswVer.Columns(9).Text = "QW(l/h)"
                lswVer.Columns(9).Width = 78
                lswVer.Columns(10).Text = "VW(m/s)"
                lswVer.Columns(10).Width = 73
                lswVer.Columns(11).Text = "TWI/TWO(°C)"
                lswVer.Columns(11).Width = 95
                lswVer.Columns(12).Text = "GLI(%)"
                lswVer.Columns(12).Width = 85
                lswVer.Columns(13).Text = "DPW(kPa)"
                lswVer.Columns(13).Width = 95
                lswVer.Columns(14).Text = "CollIn"
                lswVer.Columns(14).Width = 0
                lswVer.Columns(15).Text = "CollOut"
                lswVer.Columns(15).Width = 0
                lswVer.Columns(16).Text = "FrameType"
                lswVer.Columns(16).Width = 0
                lswVer.Columns(17).Text = "FrameThickness"
                lswVer.Columns(17).Width = 0
                lswVer.Columns(18).Text = "TubeType"
                lswVer.Columns(18).Width = 0
                lswVer.Columns(19).Text = "TubeThickness"
                lswVer.Columns(19).Width = 0
                lswVer.Columns(20).Text = "FinType"
                lswVer.Columns(20).Width = 0
                lswVer.Columns(21).Text = "F.Th.(mm)"
                lswVer.Columns(21).Width = 70
                lswVer.Columns(22).Text = "SE"
                lswVer.Columns(22).Width = 0
                lswVer.Columns(23).Text = "VI"
                lswVer.Columns(23).Width = 0
                lswVer.Columns(24).Text = "ProfLam"
                lswVer.Columns(24).Width = 0
                lswVer.Columns(25).Text = "Lamin"
                lswVer.Columns(25).Width = 51
                ' Indexes 26 and 27 are blank and hidden, so ALFAI and ALFAE have no header in
                ' this mode.
                lswVer.Columns(26).Text = ""
                lswVer.Columns(26).Width = 0
                lswVer.Columns(27).Text = ""
                lswVer.Columns(27).Width = 0
                lswVer.Items.Clear()

        End Select
    End Sub

    '---------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------ENDING APPLICATION----------------------------------------------------
    '---------------------------------------------------------------------------------------------------------------------------
    Private Sub cmdEndDim_Click(sender As Object, e As EventArgs) Handles cmdEndDim.Click
        'Data saving when closing the form
        If lswDim.Items.Count > 0 Or lswVer.Items.Count > 0 Then
            ' Saving runs only if at least one of the two result lists has rows. With VB's
            ' non-short-circuit Or, both counts are read. The save is done before the re-sort.
            SaveDataOfLastCalc()
            ' After this, End stops the program at once, so no code after the save and re-sort
            ' runs, and form closing events do not fire.
            ResortRecordBeforeExit()
        End If

        End
    End Sub

    ''' <summary>
    ''' cmdEnd is the exit button that the tab handler moves between the four verification tabs.
    ''' This one handler therefore serves all of them and mirrors the dimensioning exit.
    ''' </summary>
    Private Sub cmdEnd_Click(sender As Object, e As EventArgs) Handles cmdEnd.Click
        'Data saving when closing the form
        If lswDim.Items.Count > 0 Or lswVer.Items.Count > 0 Then
            ' As with the dimensioning exit, data is saved and re-sorted only when a result list
            ' has rows.
            SaveDataOfLastCalc()
            ResortRecordBeforeExit()
        End If

        End
    End Sub

    Private Sub tsdInfo_Click(sender As Object, e As EventArgs) Handles tsdInfo.Click
        ' frmInfo is opened modelessly through its default instance, so the main form stays usable
        ' while it is open.
        frmInfo.Show()
    End Sub

    '---------------------------------------------------------------------------------------------------------------------------
    '----------------------------------------DIMENSIONING VALUES AND OPTIONS CHOOSING-----------------------------------
    '---------------------------------------------------------------------------------------------------------------------------
    'OPTIONS for GEOMETRY
    'TUBES HAIRPIN
    Private Sub rb0500LDim_Click(sender As Object, e As EventArgs) Handles rb0500LDim.Click
        ' The Checked guard limits the reset to a click that leaves this option selected.
        If rb0500LDim.Checked Then
            'Variables reset
            TubeDim = "05"
            ' Choosing a tube sets the tube code and clears the pattern, fin type and fin spacing
            ' that depended on the old tube. Each later stage must be picked again.
            GeometryDim = ""
            FinsDim = ""
            FinSpaDim = 0

            'Command button
            cmdCalcDim.Enabled = False

            'Pattern selection
            rb2017Dim.Enabled = True
            ' For this tube only rb2017Dim is enabled among the pattern options.
            rb2512Dim.Enabled = False
            rb2522Dim.Enabled = False
            rb2525Dim.Enabled = False
            rb3026Dim.Enabled = False
            rb4035Dim.Enabled = False
            'Fins options disabling when no Pattern selected
            rbADim.Enabled = False
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = False
            rbKDim.Enabled = False
            rbPDim.Enabled = False
            rbSDim.Enabled = False
            rbTDim.Enabled = False
            'Fins spacing options disabling when no Fins type selected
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

            'Graphics
            picGeomTubeDim.Image = Image.FromFile(main.Path & "/tube_0500L.jpg")
            picGeomPatternDim.Image = Nothing
            picFinsTypeDim.Image = Nothing
            picFinsSpacingDim.Image = Nothing

            'ToolTip reset
            ToolTipDim_Reset()
        End If
    End Sub

    '---------------------------------------------------------------------------------------------------------------------------
    '------------------------------------------TUBES VERIFICATION-----------------------------------
    '---------------------------------------------------------------------------------------------------------------------------
    Private Sub rb0500L_Click(sender As Object, e As EventArgs) Handles rb0500L.Click
        ' This mirrors rb0500LDim_Click for the verification controls. It writes Tube rather than
        ' TubeDim and disables cmdCalc rather than cmdCalcDim.
        If rb0500L.Checked Then
            'Variables reset
            Tube = "05"
            ' Clearing Geometry, Fins and FinSpa here matches what the tab handler does on a tab
            ' switch. Either way the pattern and fin choices start over.
            Geometry = ""
            Fins = ""
            FinSpa = 0

            'Command button
            cmdCalc.Enabled = False

            'Pattern selection
            rb2017.Enabled = True
            ' As in the dimensioning handler, only the rb2017 pattern is offered for this tube.
            rb2512.Enabled = False
            rb2522.Enabled = False
            rb2525.Enabled = False
            rb3026.Enabled = False
            rb4035.Enabled = False
            'Fins options disabling when no Pattern selected
            rbA.Enabled = False
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = False
            rbK.Enabled = False
            rbP.Enabled = False
            rbS.Enabled = False
            rbT.Enabled = False
            'Fins spacing options disabling when no Fins type selected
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

            'Graphics
            picGeomTube.Image = Image.FromFile(main.Path & "/tube_0500L.jpg")
            picGeomPattern.Image = Nothing
            picFinsType.Image = Nothing
            picFinsSpacing.Image = Nothing

            'ToolTip reset
            ToolTip_Reset()
        End If
    End Sub

End Class
