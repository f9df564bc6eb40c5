' Configures one shared set of coil-dimensioning controls and the results list for whichever of
' four tabs the user clicks: evaporator, condenser, heating or cooling. The click handler reads
' the selected tab's name and sets CalcTypeDim to EVAP, COND, HEAT or COOL. It clears the tube,
' geometry, fin and fin-spacing selections and moves the shared group boxes and buttons onto that
' tab. It then shows only the matching fluid group box and rewrites the header text and width of
' all thirty lswDim columns. Finally it empties the list, so rows from the previous type never sit
' under headings that no longer fit them.
Option Compare Text
Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Tables
Imports Spire.Doc.Fields
Imports Spire
Imports System.Windows.Forms.Integration
Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form


#Region "Frame Design"

    ''' <summary>
    ''' Runs on every click of the tab control, so each pass rebuilds the whole tab layout rather
    ''' than adjusting it. Clicking the tab that is already selected also resets its selections and
    ''' clears its results.
    ''' </summary>
    Private Sub tabEvapCondHeatCoolDim_Click(sender As Object, e As EventArgs) Handles tabEvapCondHeatCoolDim.Click
        ' A tab whose name matches none of the four cases falls through, leaving CalcTypeDim, the
        ' controls and the list exactly as they were.
        Select Case tabEvapCondHeatCoolDim.SelectedTab.Name
            Case "tabEvapDim"
                ' CalcTypeDim is shared form state that tells other code which calculation and
                ' column layout is current. It is set first in every branch, before any control is
                ' touched.
                CalcTypeDim = "EVAP"
                ' The four selection fields are reset so a tube, pattern or fin choice made under
                ' one calculation type is never carried into another. The picture boxes are
                ' cleared further down to match.
                TubeDim = ""
                GeometryDim = ""
                FinsDim = ""
                FinSpaDim = 0

                ' A Windows Forms control has one parent only, so adding it to this tab's Controls
                ' removes it from whichever tab held it before. A single set of group boxes and
                ' buttons therefore serves all four tabs without being duplicated.
                tabEvapDim.Controls.Add(grbGeomTubeDim)
                tabEvapDim.Controls.Add(grbGeomPatternDim)
                tabEvapDim.Controls.Add(grbFinsTypeDim)
                tabEvapDim.Controls.Add(grbFinsSpacingDim)
                tabEvapDim.Controls.Add(grbDimensionDim)
                tabEvapDim.Controls.Add(grbAirDim)
                tabEvapDim.Controls.Add(grbRefrEvapDim)
                ' The calculate, progress, print-language, print, copy and end controls move with
                ' the group boxes, so every tab shows the same command row.
                tabEvapDim.Controls.Add(cmdCalcDim)
                tabEvapDim.Controls.Add(ProgressBarDimVer)
                tabEvapDim.Controls.Add(cboPrintLanguage)
                tabEvapDim.Controls.Add(cmdSendToPrinterDim)
                tabEvapDim.Controls.Add(cmdCopyDim)
                tabEvapDim.Controls.Add(cmdEndDim)

                ' Calculating, printing and copying are disabled on every tab change, because the
                ' selections they depend on were just cleared. This handler never enables them
                ' again.
                cmdCalcDim.Enabled = False
                cboPrintLanguage.Enabled = False
                cmdSendToPrinterDim.Enabled = False
                cmdCopyDim.Enabled = False

                ' The evaporator and condenser enable every tube-size radio button, including the
                ' R variants. Heating and cooling disable those R variants.
                rb0500LDim.Enabled = True
                rb0500RDim.Enabled = True
                rb0700LDim.Enabled = True
                rb0700RDim.Enabled = True
                rb0794LDim.Enabled = True
                rb0794RDim.Enabled = True
                rb0952LDim.Enabled = True
                rb0952RDim.Enabled = True
                rb1200LDim.Enabled = True
                rb1200RDim.Enabled = True
                rb1200SDim.Enabled = True

                ' The Uia label and box are shown for the evaporator and cooling tabs and hidden
                ' for the condenser and heating tabs.
                lblUiaDim.Visible = True
                txtUiaDim.Visible = True

                ' Clearing the pictures keeps the images in line with the selection fields that
                ' were reset above.
                picGeomTubeDim.Image = Nothing
                picGeomPatternDim.Image = Nothing
                picFinsTypeDim.Image = Nothing
                picFinsSpacingDim.Image = Nothing

                ' Each branch shows only one of the four fluid group boxes, the one it moved onto
                ' its own tab. The other three are hidden even though they sit on other tabs.
                grbRefrEvapDim.Visible = True
                grbRefrCondDim.Visible = False
                grbWaterDim.Visible = False
                grbWaterCoolDim.Visible = False

                ' When P_enabled is set, column 0 gets a 50-pixel header and Designation shrinks
                ' from 240 to 190 pixels. The first two columns therefore always take 240 pixels
                ' together.
                If P_enabled = False Then
                    lswDim.Columns.Item(0).Text = "     "
                    lswDim.Columns.Item(0).Width = 0
                    lswDim.Columns.Item(1).Text = "Designation"
                    lswDim.Columns.Item(1).Width = 240
                Else
                    lswDim.Columns.Item(0).Text = "    €"
                    lswDim.Columns.Item(0).Width = 50
                    lswDim.Columns.Item(1).Text = "Designation"
                    lswDim.Columns.Item(1).Width = 190
                End If
                ' The evaporator layout puts the refrigerant columns at 12 to 15 (its rows carry no
                ' dehumidification value) and the hidden CollIn to colTS columns at 16 to 27, as
                ' condenser, heating and cooling do. Any code that reads
                ' or writes subitems by index must follow the layout of the current CalcTypeDim.
                lswDim.Columns.Item(2).Text = "NR"
                lswDim.Columns.Item(2).Width = 35
                lswDim.Columns.Item(3).Text = "FS(mm)"
                lswDim.Columns.Item(3).Width = 55
                lswDim.Columns.Item(4).Text = "NC"
                lswDim.Columns.Item(4).Width = 40
                ' The airflow header reads kg/h when the third entry (index 2) of cboAirFlowVelDim
                ' is selected and m3/h otherwise. It is set only when a tab is clicked, so a later
                ' change to that combo leaves the header as it is.
                lswDim.Columns.Item(5).Text = If(cboAirFlowVelDim.SelectedIndex = 2, "QA(kg/h)", "QA(m3/h)")
                lswDim.Columns.Item(5).Width = 81
                lswDim.Columns.Item(6).Text = "VA(m/s)"
                lswDim.Columns.Item(6).Width = 60
                lswDim.Columns.Item(7).Text = "DPA(Pa)"
                lswDim.Columns.Item(7).Width = 60
                lswDim.Columns.Item(8).Text = "TAI/RH(°C/%)"
                lswDim.Columns.Item(8).Width = 95
                lswDim.Columns.Item(9).Text = "TAO/RH(°C/%)"
                lswDim.Columns.Item(9).Width = 95
                lswDim.Columns.Item(10).Text = "QTOT(kW)"
                lswDim.Columns.Item(10).Width = 65
                lswDim.Columns.Item(11).Text = "QSEN(kW)"
                lswDim.Columns.Item(11).Width = 65
                lswDim.Columns.Item(12).Text = "TE/TS(°C/K)"
                lswDim.Columns.Item(12).Width = 85
                lswDim.Columns.Item(13).Text = "TC/TU(°C/K)"
                lswDim.Columns.Item(13).Width = 85
                lswDim.Columns.Item(14).Text = "QR(kg/h)"
                lswDim.Columns.Item(14).Width = 70

                lswDim.Columns.Item(15).Text = "DPR(KPa)"
                lswDim.Columns.Item(15).Width = 88
                lswDim.Columns.Item(16).Text = "CollIn"
                ' A width of 0 hides a column while keeping its subitems in every row, so these
                ' columns can hold per-row data that stays off screen.
                lswDim.Columns.Item(16).Width = 0
                lswDim.Columns.Item(17).Text = "CollOut"
                lswDim.Columns.Item(17).Width = 0
                lswDim.Columns.Item(18).Text = "FrameType"
                lswDim.Columns.Item(18).Width = 0
                lswDim.Columns.Item(19).Text = "FrameThickness"
                lswDim.Columns.Item(19).Width = 0
                lswDim.Columns.Item(20).Text = "TubeType"
                lswDim.Columns.Item(20).Width = 0
                lswDim.Columns.Item(21).Text = "TubeThickness"
                lswDim.Columns.Item(21).Width = 0
                lswDim.Columns.Item(22).Text = "FinsType"
                lswDim.Columns.Item(22).Width = 0
                lswDim.Columns.Item(23).Text = "F.th.(mm)"
                lswDim.Columns.Item(23).Width = 75
                ' Among columns 16 to 27 only the fin-thickness column is given a width.
                lswDim.Columns.Item(24).Text = "SE"
                ' Visible widths on this tab add to 1294 pixels, whichever way P_enabled is set.
                ' The cooling tab and the condenser also total 1294, heating 1349.
                lswDim.Columns.Item(24).Width = 0
                lswDim.Columns.Item(25).Text = "VI"
                lswDim.Columns.Item(25).Width = 0
                lswDim.Columns.Item(26).Text = "colProfLam"
                lswDim.Columns.Item(26).Width = 0
                lswDim.Columns.Item(27).Text = "colTS"
                lswDim.Columns.Item(27).Width = 0
                ' Columns 28 and 29 stay blank and hidden on this tab. Heating and cooling use
                ' column 28 for Lamin.
                lswDim.Columns.Item(28).Text = ""
                lswDim.Columns.Item(28).Width = 0
                lswDim.Columns.Item(29).Text = ""
                lswDim.Columns.Item(29).Width = 0
                ' Clearing the rows after the headers are rewritten means any later rows are
                ' written under the evaporator layout.
                lswDim.Items.Clear()

            Case "tabCondDim"
                ' The condenser branch repeats the evaporator's reset and reparenting, but moves
                ' grbRefrCondDim instead of the evaporator refrigerant box.
                CalcTypeDim = "COND"
                TubeDim = ""
                GeometryDim = ""
                FinsDim = ""
                FinSpaDim = 0

                tabCondDim.Controls.Add(grbGeomTubeDim)
                tabCondDim.Controls.Add(grbGeomPatternDim)
                tabCondDim.Controls.Add(grbFinsTypeDim)
                tabCondDim.Controls.Add(grbFinsSpacingDim)
                tabCondDim.Controls.Add(grbDimensionDim)
                tabCondDim.Controls.Add(grbAirDim)
                tabCondDim.Controls.Add(grbRefrCondDim)
                tabCondDim.Controls.Add(cmdCalcDim)
                tabCondDim.Controls.Add(ProgressBarDimVer)
                tabCondDim.Controls.Add(cboPrintLanguage)
                tabCondDim.Controls.Add(cmdSendToPrinterDim)
                tabCondDim.Controls.Add(cmdCopyDim)
                tabCondDim.Controls.Add(cmdEndDim)

                cmdCalcDim.Enabled = False
                cboPrintLanguage.Enabled = False
                cmdSendToPrinterDim.Enabled = False
                cmdCopyDim.Enabled = False

                rb0500LDim.Enabled = True
                rb0500RDim.Enabled = True
                rb0700LDim.Enabled = True
                rb0700RDim.Enabled = True
                rb0794LDim.Enabled = True
                rb0794RDim.Enabled = True
                rb0952LDim.Enabled = True
                rb0952RDim.Enabled = True
                rb1200LDim.Enabled = True
                rb1200RDim.Enabled = True
                rb1200SDim.Enabled = True

                ' The condenser hides the Uia input.
                lblUiaDim.Visible = False
                txtUiaDim.Visible = False

                picGeomTubeDim.Image = Nothing
                picGeomPatternDim.Image = Nothing
                picFinsTypeDim.Image = Nothing
                picFinsSpacingDim.Image = Nothing

                grbRefrEvapDim.Visible = False
                grbRefrCondDim.Visible = True
                grbWaterDim.Visible = False
                grbWaterCoolDim.Visible = False

                ' This has the same P_enabled rule as the evaporator tab, so the first two columns
                ' again total 240 pixels.
                If P_enabled = False Then
                    lswDim.Columns.Item(0).Text = "     "
                    lswDim.Columns.Item(0).Width = 0
                    lswDim.Columns.Item(1).Text = "Designation"
                    lswDim.Columns.Item(1).Width = 240
                Else
                    lswDim.Columns.Item(0).Text = "    €"
                    lswDim.Columns.Item(0).Width = 50
                    lswDim.Columns.Item(1).Text = "Designation"
                    lswDim.Columns.Item(1).Width = 190
                End If
                lswDim.Columns.Item(2).Text = "NR"
                lswDim.Columns.Item(2).Width = 35
                lswDim.Columns.Item(3).Text = "FS(mm)"
                lswDim.Columns.Item(3).Width = 55
                lswDim.Columns.Item(4).Text = "NC"
                lswDim.Columns.Item(4).Width = 40
                ' The same airflow unit rule applies as on the other tabs: index 2 selects kg/h.
                lswDim.Columns.Item(5).Text = If(cboAirFlowVelDim.SelectedIndex = 2, "QA(kg/h)", "QA(m3/h)")
                lswDim.Columns.Item(5).Width = 81
                lswDim.Columns.Item(6).Text = "VA(m/s)"
                lswDim.Columns.Item(6).Width = 60
                lswDim.Columns.Item(7).Text = "DPA(Pa)"
                lswDim.Columns.Item(7).Width = 60
                ' Condenser and heating air columns carry temperature only, so they show no
                ' humidity or sensible load columns.
                lswDim.Columns.Item(8).Text = "TAI(°C)"
                lswDim.Columns.Item(8).Width = 95
                lswDim.Columns.Item(9).Text = "TAO(°C)"
                lswDim.Columns.Item(9).Width = 95
                lswDim.Columns.Item(10).Text = "QTOT(kW)"
                ' With no sensible-load column here, the total-load column widens from 65 to 86
                ' pixels.
                lswDim.Columns.Item(10).Width = 86
                ' Condensing temperature comes before evaporating temperature here, the reverse of
                ' the evaporator order at 12 and 13.
                lswDim.Columns.Item(11).Text = "TC/TU(°C/K)"
                lswDim.Columns.Item(11).Width = 107
                lswDim.Columns.Item(12).Text = "TE/TS(°C/K)"
                lswDim.Columns.Item(12).Width = 107
                lswDim.Columns.Item(13).Text = "QR(kg/h)"
                lswDim.Columns.Item(13).Width = 70
                lswDim.Columns.Item(14).Text = "DPR(KPa)"
                lswDim.Columns.Item(14).Width = 88
                ' Column 15 is left blank and hidden, so the shared hidden columns start at 16 as
                ' on the evaporator tab.
                lswDim.Columns.Item(15).Text = ""
                lswDim.Columns.Item(15).Width = 0
                lswDim.Columns.Item(16).Text = "CollIn"
                lswDim.Columns.Item(16).Width = 0
                lswDim.Columns.Item(17).Text = "CollOut"
                lswDim.Columns.Item(17).Width = 0
                lswDim.Columns.Item(18).Text = "FrameType"
                lswDim.Columns.Item(18).Width = 0
                lswDim.Columns.Item(19).Text = "FrameThickness"
                lswDim.Columns.Item(19).Width = 0
                lswDim.Columns.Item(20).Text = "TubeType"
                lswDim.Columns.Item(20).Width = 0
                lswDim.Columns.Item(21).Text = "TubeThickness"
                lswDim.Columns.Item(21).Width = 0
                lswDim.Columns.Item(22).Text = "FinsType"
                lswDim.Columns.Item(22).Width = 0
                lswDim.Columns.Item(23).Text = "F.th.(mm)"
                ' The fin-thickness column is the one column from 16 to 27 that is visible. At 75
                ' pixels it matches the evaporator and heating tabs.
                lswDim.Columns.Item(23).Width = 75
                lswDim.Columns.Item(24).Text = "SE"
                lswDim.Columns.Item(24).Width = 0
                lswDim.Columns.Item(25).Text = "VI"
                lswDim.Columns.Item(25).Width = 0
                lswDim.Columns.Item(26).Text = "colProfLam"
                lswDim.Columns.Item(26).Width = 0
                lswDim.Columns.Item(27).Text = "colTS"
                lswDim.Columns.Item(27).Width = 0
                lswDim.Columns.Item(28).Text = ""
                lswDim.Columns.Item(28).Width = 0
                lswDim.Columns.Item(29).Text = ""
                lswDim.Columns.Item(29).Width = 0
                lswDim.Items.Clear()

                lswDim.Columns.Item(29).Text = ""
                lswDim.Columns.Item(29).Width = 0
                lswDim.Items.Clear()

            Case "tabHeatDim"
                ' The heating branch moves grbWaterDim in place of a refrigerant box and limits
                ' the tube sizes to the L and S radio buttons.
                CalcTypeDim = "HEAT"
                TubeDim = ""
                GeometryDim = ""
                FinsDim = ""
                FinSpaDim = 0

                tabHeatDim.Controls.Add(grbGeomTubeDim)
                tabHeatDim.Controls.Add(grbGeomPatternDim)
                tabHeatDim.Controls.Add(grbFinsTypeDim)
                tabHeatDim.Controls.Add(grbFinsSpacingDim)
                tabHeatDim.Controls.Add(grbDimensionDim)
                tabHeatDim.Controls.Add(grbAirDim)
                tabHeatDim.Controls.Add(grbWaterDim)
                tabHeatDim.Controls.Add(cmdCalcDim)
                tabHeatDim.Controls.Add(ProgressBarDimVer)
                tabHeatDim.Controls.Add(cboPrintLanguage)
                tabHeatDim.Controls.Add(cmdSendToPrinterDim)
                tabHeatDim.Controls.Add(cmdCopyDim)
                tabHeatDim.Controls.Add(cmdEndDim)

                cmdCalcDim.Enabled = False
                cboPrintLanguage.Enabled = False
                cmdSendToPrinterDim.Enabled = False
                cmdCopyDim.Enabled = False

                rb0500LDim.Enabled = True
                ' Each R variant is disabled on this tab, while its L counterpart stays enabled.
                rb0500RDim.Enabled = False
                rb0700LDim.Enabled = True
                rb0700RDim.Enabled = False
                rb0794LDim.Enabled = True
                rb0794RDim.Enabled = False
                rb0952LDim.Enabled = True
                rb0952RDim.Enabled = False
                rb1200LDim.Enabled = True
                rb1200RDim.Enabled = False
                ' rb1200SDim stays enabled on all four tabs.
                rb1200SDim.Enabled = True

                ' The heating tab hides the Uia input, as the condenser tab does.
                lblUiaDim.Visible = False
                txtUiaDim.Visible = False

                picGeomTubeDim.Image = Nothing
                picGeomPatternDim.Image = Nothing
                picFinsTypeDim.Image = Nothing
                picFinsSpacingDim.Image = Nothing

                grbRefrEvapDim.Visible = False
                grbRefrCondDim.Visible = False
                grbWaterDim.Visible = True
                grbWaterCoolDim.Visible = False

                If P_enabled = False Then
                    lswDim.Columns.Item(0).Text = "     "
                    lswDim.Columns.Item(0).Width = 0
                    lswDim.Columns.Item(1).Text = "Designation"
                    lswDim.Columns.Item(1).Width = 240
                Else
                    lswDim.Columns.Item(0).Text = "    €"
                    lswDim.Columns.Item(0).Width = 50
                    lswDim.Columns.Item(1).Text = "Designation"
                    lswDim.Columns.Item(1).Width = 190
                End If
                lswDim.Columns.Item(2).Text = "NR"
                lswDim.Columns.Item(2).Width = 35
                lswDim.Columns.Item(3).Text = "FS(mm)"
                lswDim.Columns.Item(3).Width = 55
                lswDim.Columns.Item(4).Text = "NC"
                lswDim.Columns.Item(4).Width = 40
                lswDim.Columns.Item(5).Text = If(cboAirFlowVelDim.SelectedIndex = 2, "QA(kg/h)", "QA(m3/h)")
                lswDim.Columns.Item(5).Width = 81
                lswDim.Columns.Item(6).Text = "VA(m/s)"
                lswDim.Columns.Item(6).Width = 60
                lswDim.Columns.Item(7).Text = "DPA(Pa)"
                lswDim.Columns.Item(7).Width = 60
                lswDim.Columns.Item(8).Text = "TAI(°C)"
                lswDim.Columns.Item(8).Width = 95
                lswDim.Columns.Item(9).Text = "TAO(°C)"
                lswDim.Columns.Item(9).Width = 95
                lswDim.Columns.Item(10).Text = "QTOT(kW)"
                lswDim.Columns.Item(10).Width = 65
                ' Water inlet/outlet temperature, flow, velocity and pressure drop take columns 11
                ' to 14, where the condenser places its refrigerant columns. Like the condenser
                ' tab, heating has no sensible-load column.
                lswDim.Columns.Item(11).Text = "TWI/TWO(°C)"
                lswDim.Columns.Item(11).Width = 85
                lswDim.Columns.Item(12).Text = "QW(l/h)"
                lswDim.Columns.Item(12).Width = 91
                lswDim.Columns.Item(13).Text = "VW(m/s)"
                lswDim.Columns.Item(13).Width = 81
                lswDim.Columns.Item(14).Text = "DPW(KPa)"
                lswDim.Columns.Item(14).Width = 81
                ' Column 15 is blank and hidden here too, keeping the shared hidden block at 16 to
                ' 27.
                lswDim.Columns.Item(15).Text = ""
                lswDim.Columns.Item(15).Width = 0
                lswDim.Columns.Item(16).Text = "CollIn"
                lswDim.Columns.Item(16).Width = 0
                lswDim.Columns.Item(17).Text = "CollOut"
                lswDim.Columns.Item(17).Width = 0
                lswDim.Columns.Item(18).Text = "FrameType"
                lswDim.Columns.Item(18).Width = 0
                lswDim.Columns.Item(19).Text = "FrameThickness"
                lswDim.Columns.Item(19).Width = 0
                lswDim.Columns.Item(20).Text = "TubeType"
                lswDim.Columns.Item(20).Width = 0
                lswDim.Columns.Item(21).Text = "TubeThickness"
                lswDim.Columns.Item(21).Width = 0
                lswDim.Columns.Item(22).Text = "FinsType"
                lswDim.Columns.Item(22).Width = 0
                lswDim.Columns.Item(23).Text = "F.th.(mm)"
                lswDim.Columns.Item(23).Width = 75
                lswDim.Columns.Item(24).Text = "SE"
                lswDim.Columns.Item(24).Width = 0
                lswDim.Columns.Item(25).Text = "VI"
                lswDim.Columns.Item(25).Width = 0
                lswDim.Columns.Item(26).Text = "colProfLam"
                lswDim.Columns.Item(26).Width = 0
                lswDim.Columns.Item(27).Text = "colTS"
                lswDim.Columns.Item(27).Width = 0
                ' Heating and cooling show Lamin at 28, after the shared hidden columns.
                lswDim.Columns.Item(28).Text = "Lamin"
                ' Lamin is 55 pixels wide here, against 50 on the cooling tab.
                lswDim.Columns.Item(28).Width = 55
                lswDim.Columns.Item(29).Text = ""
                ' Column 29 has a blank header but is given a width of 55 pixels on this tab,
                ' unlike the other three tabs where it is 0.
                lswDim.Columns.Item(29).Width = 55
                ' The rows are cleared so any results that follow use the heating layout.
                lswDim.Items.Clear()

            Case "tabCoolDim"
                ' The cooling branch moves grbWaterCoolDim and, like heating, disables the R tube
                ' variants. Like the evaporator, it shows the Uia input.
                CalcTypeDim = "COOL"
                TubeDim = ""
                GeometryDim = ""
                FinsDim = ""
                FinSpaDim = 0

                tabCoolDim.Controls.Add(grbGeomTubeDim)
                tabCoolDim.Controls.Add(grbGeomPatternDim)
                tabCoolDim.Controls.Add(grbFinsTypeDim)
                tabCoolDim.Controls.Add(grbFinsSpacingDim)
                tabCoolDim.Controls.Add(grbDimensionDim)
                tabCoolDim.Controls.Add(grbAirDim)
                ' grbWaterCoolDim is the cooling counterpart of grbWaterDim used on the heating
                ' tab.
                tabCoolDim.Controls.Add(grbWaterCoolDim)
                tabCoolDim.Controls.Add(cmdCalcDim)
                tabCoolDim.Controls.Add(ProgressBarDimVer)
                tabCoolDim.Controls.Add(cboPrintLanguage)
                tabCoolDim.Controls.Add(cmdSendToPrinterDim)
                tabCoolDim.Controls.Add(cmdCopyDim)
                tabCoolDim.Controls.Add(cmdEndDim)

                cmdCalcDim.Enabled = False
                cboPrintLanguage.Enabled = False
                cmdSendToPrinterDim.Enabled = False
                cmdCopyDim.Enabled = False

                ' Tube-size availability matches the heating tab: L and S are enabled, R is
                ' disabled.
                rb0500LDim.Enabled = True
                rb0500RDim.Enabled = False
                rb0700LDim.Enabled = True
                rb0700RDim.Enabled = False
                rb0794LDim.Enabled = True
                rb0794RDim.Enabled = False
                rb0952LDim.Enabled = True
                rb0952RDim.Enabled = False
                rb1200LDim.Enabled = True
                rb1200RDim.Enabled = False
                rb1200SDim.Enabled = True

                ' The Uia input is visible here and on the evaporator tab only.
                lblUiaDim.Visible = True
                txtUiaDim.Visible = True

                ' These two visibility settings are set again after the pictures are cleared, so
                ' the later block decides the final state.
                grbWaterDim.Visible = False
                grbWaterCoolDim.Visible = True

                picGeomTubeDim.Image = Nothing
                picGeomPatternDim.Image = Nothing
                picFinsTypeDim.Image = Nothing
                picFinsSpacingDim.Image = Nothing

                ' After this block, grbWaterCoolDim is the only fluid group box left visible.
                grbRefrEvapDim.Visible = False
                grbRefrCondDim.Visible = False
                grbWaterDim.Visible = False
                grbWaterCoolDim.Visible = True

                ' The first two columns total 240 pixels either way, as on the other tabs.
                If P_enabled = False Then
                    lswDim.Columns.Item(0).Text = "     "
                    lswDim.Columns.Item(0).Width = 0
                    lswDim.Columns.Item(1).Text = "Designation"
                    lswDim.Columns.Item(1).Width = 240
                Else
                    lswDim.Columns.Item(0).Text = "    €"
                    lswDim.Columns.Item(0).Width = 50
                    lswDim.Columns.Item(1).Text = "Designation"
                    lswDim.Columns.Item(1).Width = 190
                End If
                lswDim.Columns.Item(2).Text = "NR"
                lswDim.Columns.Item(2).Width = 35
                lswDim.Columns.Item(3).Text = "FS(mm)"
                lswDim.Columns.Item(3).Width = 55
                lswDim.Columns.Item(4).Text = "NC"
                lswDim.Columns.Item(4).Width = 40
                ' The airflow unit header follows cboAirFlowVelDim in the same way as on the other
                ' tabs.
                lswDim.Columns.Item(5).Text = If(cboAirFlowVelDim.SelectedIndex = 2, "QA(kg/h)", "QA(m3/h)")
                lswDim.Columns.Item(5).Width = 81
                lswDim.Columns.Item(6).Text = "VA(m/s)"
                lswDim.Columns.Item(6).Width = 60
                lswDim.Columns.Item(7).Text = "DPA(Pa)"
                lswDim.Columns.Item(7).Width = 60
                lswDim.Columns.Item(8).Text = "TAI/RH(°C/%)"
                lswDim.Columns.Item(8).Width = 95
                lswDim.Columns.Item(9).Text = "TAO/RH(°C/%)"
                lswDim.Columns.Item(9).Width = 95
                lswDim.Columns.Item(10).Text = "QTOT(kW)"
                lswDim.Columns.Item(10).Width = 65
                lswDim.Columns.Item(11).Text = "QSEN(kW)"
                lswDim.Columns.Item(11).Width = 65
                ' Water columns follow the humidity and sensible load columns (the rows carry no
                ' dehumidification value), filling 12 to 15 as the refrigerant columns do on the
                ' evaporator tab.
                lswDim.Columns.Item(12).Text = "TWI/TWO(°C)"
                ' The water columns are narrower here than on the heating tab (65, 55 and 78
                ' pixels against 91, 81 and 81), because columns 10 and 11 hold total and sensible
                ' load.
                lswDim.Columns.Item(12).Width = 85
                lswDim.Columns.Item(13).Text = "QW(l/h)"
                lswDim.Columns.Item(13).Width = 65
                lswDim.Columns.Item(14).Text = "VW(m/s)"
                lswDim.Columns.Item(14).Width = 55
                lswDim.Columns.Item(15).Text = "DPW(KPa)"
                lswDim.Columns.Item(15).Width = 78
                lswDim.Columns.Item(16).Text = "CollIn"
                lswDim.Columns.Item(16).Width = 0
                lswDim.Columns.Item(17).Text = "CollOut"
                lswDim.Columns.Item(17).Width = 0
                lswDim.Columns.Item(18).Text = "FrameType"
                lswDim.Columns.Item(18).Width = 0
                lswDim.Columns.Item(19).Text = "FrameThickness"
                lswDim.Columns.Item(19).Width = 0
                lswDim.Columns.Item(20).Text = "TubeType"
                lswDim.Columns.Item(20).Width = 0
                lswDim.Columns.Item(21).Text = "TubeThickness"
                lswDim.Columns.Item(21).Width = 0
                lswDim.Columns.Item(22).Text = "FinsType"
                lswDim.Columns.Item(22).Width = 0
                lswDim.Columns.Item(23).Text = "F.th.(mm)"
                ' The fin thickness column drops to 70 pixels, and Lamin below takes 50.
                lswDim.Columns.Item(23).Width = 70
                lswDim.Columns.Item(24).Text = "SE"
                lswDim.Columns.Item(24).Width = 0
                lswDim.Columns.Item(25).Text = "VI"
                lswDim.Columns.Item(25).Width = 0
                lswDim.Columns.Item(26).Text = "colProfLam"
                lswDim.Columns.Item(26).Width = 0
                lswDim.Columns.Item(27).Text = "colTS"
                lswDim.Columns.Item(27).Width = 0
                lswDim.Columns.Item(28).Text = "Lamin"
                lswDim.Columns.Item(28).Width = 50
                ' Last column, blank and hidden as on the evaporator tab.
                lswDim.Columns.Item(29).Text = ""
                lswDim.Columns.Item(29).Width = 0
                ' The list is emptied last, after all thirty headers are set for cooling.
                lswDim.Items.Clear()
        End Select
    End Sub

#End Region

End Class
