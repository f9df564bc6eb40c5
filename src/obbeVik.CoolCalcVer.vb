' Reads coil dimensions and ranges for four swept inputs from the form, then fills lswVer with one
' row per successful combination. Each sweep runs main.Calcola.CalcCOOL_Vallevan for thermal and
' pressure results and main.CalcolaPrezzo.PriceSingle for the first column. Both branches of the
' water-flow mode repeat the same result handling: adjust DP_air, fill the shared main.Datiprezzo
' fields, call PriceSingle, then build the row. Invalid input stops the method early and puts
' focus on the offending field. Option Compare Text makes every string test here case-insensitive,
' including Fins, Geom and cboMat.Text.
Option Compare Text
Option Explicit On

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the full sweep for the verification grid; it exits before clearing lswVer when any
    ''' range or limit check fails, so the previous results stay on screen in that case.
    ''' </summary>
    Private Sub CalcCOOL_Vallevan()
        Dim Vtubi_water As Single
        Dim bpd_air As Single
        Dim mm_air As Single
        Dim DP_air As Single
        Dim hi_tubi_water As Single
        Dim DP_water As Single
        Dim WaMode As Single
        Dim Vfan As Single
        Dim u_matrix_val As Single
        Dim Pfan As Single
        Dim Num_Fin_RED As Single
        Dim tr_matrix_val As Single
        Dim Q_kW As Single
        Dim GeoErr As Single
        Dim Ct As Single
        Dim WTPercent As Single
        Dim i_r As Integer
        Dim H As Single
        Dim L As Single
        Dim Row As Single
        Dim L_Circ As Single
        Dim uTu As Single
        ' HH, Uia, AirFlowVel, Twi and the two water counters are Decimal For counters, so each
        ' step is added exactly; for example, a 0.1 step from 0 reaches 1.0 without binary drift
        ' and the last value is not skipped.
        Dim HH As Decimal
        Dim TiaMin As Single
        Dim TiaMax As Single
        Dim TiaStep As Single
        Dim Uia As Decimal
        Dim UiaMin As Single
        Dim UiaMax As Single
        Dim UiaStep As Single
        Dim AirFlowVel As Decimal
        Dim AirFlowMin As Single
        Dim AirFlowMax As Single
        Dim AirFlowStep As Single
        ' Integer, so the Double from Val is rounded on assignment before the 0 to 3000 check
        ' below.
        Dim AriaPressPa As Integer
        Dim Twi As Decimal
        Dim TfrInMin As Single
        Dim TfrInMax As Single
        Dim TfrInStep As Single
        Dim WaFlowVel_D As Decimal
        Dim WaFlowMin_D As Single
        Dim WaFlowMax_D As Single
        Dim WaFlowStep_D As Single
        Dim WaFlowVel As Decimal
        Dim WaFlowMin As Single
        Dim WaFlowMax As Single
        Dim WaFlowStep As Single
        Dim WaFlowIn As Single
        Dim Tpr As Single
        Dim PitchInfo As String

        ' Holds the thickness typed by the user, then is passed into and overwritten by
        ' SetFinThicknessStd on every loop pass, so each pass starts from the previous pass's
        ' value.
        Dim FinThick As Single = 0
        Dim AziCalcolo As Single = 0
        Dim Pitch1 As String = Nothing
        Dim TitoloParziale1 As String = Nothing
        Dim TitoloParziale2 As String = Nothing
        Dim TitoloParziale3 As String = Nothing
        Dim TitoloParziale4 As String = Nothing
        Dim TitoloParziale5 As String = Nothing
        Dim TitoloParziale6 As String = Nothing
        Dim TitoloParziale7 As String = Nothing
        Dim TitoloParziale8 As String = Nothing
        Dim TitoloParziale9 As String = Nothing
        Dim TitoloParziale10 As String = Nothing
        Dim TitoloParziale11 As String = Nothing
        Dim TitoloParziale12 As String = Nothing
        ' Passed to PriceSingle along with the TitoloParziale and Datiprezzo fields that are shown
        ' after the call.
        Dim Indice3 As Integer = 0
        Dim RicercaOK As Boolean = False

        ' Val reads only a leading number and yields 0 for empty or non-numeric text, so blank
        ' fields reach the checks below as zero.
        H = Val(txtH.Text)
        L = Val(txtL.Text)


        ' With fin type "S" (any case, because of Option Compare Text), a length over 2500 is
        ' refused before any other input is read.
        If Fins = "S" And L > 2500 Then
            txtL.Focus()
            Exit Sub
        End If

        Row = Val(txtRow.Text)
        L_Circ = Val(txtCirc.Text)
        uTu = Val(txtUnusedTube.Text)

        TiaMin = Val(txtTiaMin.Text)
        TiaMax = Val(txtTiaMax.Text)
        TiaStep = Val(txtTiaStep.Text)
        ' A blank step becomes 1 and a blank maximum collapses the range to its minimum; for
        ' example, min 20 with max and step blank gives a single pass at 20. The same defaults
        ' follow for Uia, air flow, inlet temperature and water flow.
        If TiaStep = 0 Then TiaStep = 1
        If TiaMax = 0 Then TiaMax = TiaMin
        UiaMin = Val(txtUiaMin.Text)
        UiaMax = Val(txtUiaMax.Text)
        UiaStep = Val(txtUiaStep.Text)
        If UiaStep = 0 Then UiaStep = 1
        If UiaMax = 0 Then UiaMax = UiaMin

        AirFlowMin = Val(txtAirFlowVelMin.Text)
        AirFlowMax = Val(txtAirFlowVelMax.Text)
        AirFlowStep = Val(txtAirFlowVelStep.Text)
        If AirFlowStep = 0 Then AirFlowStep = 1
        If AirFlowMax = 0 Then AirFlowMax = AirFlowMin
        AriaPressPa = Val(txtAltitude.Text)
        TfrInMin = Val(txtTwiCoolMin.Text)
        TfrInMax = Val(txtTwiCoolMax.Text)
        TfrInStep = Val(txtTwiCoolStep.Text)
        If TfrInStep = 0 Then TfrInStep = 1
        If TfrInMax = 0 Then TfrInMax = TfrInMin
        ' Both the plain and the _D water ranges come from the same three boxes; WaMode decides
        ' which pair drives the innermost loop.
        WaFlowMin = Val(txtTuwFlowVelCoolMin.Text)
        WaFlowMin_D = Val(txtTuwFlowVelCoolMin.Text)
        WaFlowMax = Val(txtTuwFlowVelCoolMax.Text)
        WaFlowMax_D = Val(txtTuwFlowVelCoolMax.Text)
        WaFlowStep = Val(txtTuwFlowVelCoolStep.Text)
        WaFlowStep_D = Val(txtTuwFlowVelCoolStep.Text)
        If WaFlowStep = 0 Then WaFlowStep = 1
        If WaFlowMax = 0 Then WaFlowMax = WaFlowMin
        If WaFlowStep_D = 0 Then WaFlowStep_D = 1
        If WaFlowMax_D = 0 Then WaFlowMax_D = WaFlowMin_D
        ' Tpr is sent unchanged to each calculation and is also shown as its own column.
        Tpr = Val(txtGliCool.Text)


        FinThick = Val(txtFinThicknessVerify.Text)
        ' Values outside 0 to 3000, after rounding, stop the run and leave focus on txtAltitude.
        If AriaPressPa < 0 Or AriaPressPa > 3000 Then
            txtAltitude.Focus()
            Exit Sub
        End If
        ' A non-zero span whose step is larger than the span is rejected; for example, min 10, max
        ' 12, step 5 stops here. A zero span accepts any step.
        If (TiaMax - TiaMin) <> 0 And TiaStep > Math.Abs(TiaMax - TiaMin) Then
            txtTiaStep.Focus()
            Exit Sub
        End If
        ' Here the step is compared with UiaMax minus UiaMin as written, not with its absolute
        ' value.
        If (UiaMax - UiaMin) <> 0 And UiaStep > (UiaMax - UiaMin) Then
            txtUiaStep.Focus()
            Exit Sub
        End If

        If (AirFlowMax - AirFlowMin) <> 0 And AirFlowStep > Math.Abs(AirFlowMax - AirFlowMin) Then
            txtAirFlowVelStep.Focus()
            Exit Sub
        End If


        If (TfrInMax - TfrInMin) <> 0 And TfrInStep > Math.Abs(TfrInMax - TfrInMin) Then
            txtTwiCoolStep.Focus()
            Exit Sub
        End If

        ' Tags 0 and 3 select the _D loop (mode 1), and tags 1 and 2 select the plain loop (mode
        ' 0). Any other tag leaves WaMode at its default 0, so it also takes the plain loop.
        Select Case cboTuwFlowVelCool.Tag
            Case 0, 3
                WaMode = 1
            Case 1, 2
                WaMode = 0
        End Select

        Dim DPerr As Single = 0
        Dim msgbx As Integer = 0
        ' Ct is only ever passed to this call before the frame-depth formula reads it.
        GetGeometricCharacteristics(Geometry, GeoErr, WTPercent, Geom, Ct)


        ' Asks for the thickness with 0 as the last argument and keeps the result in DPerr. This
        ' value is compared only with the entered thickness.
        DPerr = SetFinThicknessStd(Geom, Fins, FinSpa, 0)

        ' The prompt appears only when the entered thickness is above this value. An equal or
        ' smaller thickness goes on without a question.
        If DPerr < FinThick Then
            ' If the language tag matches none of the four cases, no box is shown and msgbx stays
            ' 0. The entered thickness is then kept, just as with Yes.
            Select Case tsddbLanguage.Tag
                Case "IT"
                    msgbx = MsgBox("Spessore alette inserito non è quello standard!" & vbLf & vbLf & "Si vuole continuare?", MsgBoxStyle.YesNo)
                Case "DE"
                    msgbx = MsgBox("Eingesetzte Lamellenwandstärke ist nicht Standard!" & vbLf & vbLf & "Möchten Sie fortfahren?", MsgBoxStyle.YesNo)
                Case "FR"
                    msgbx = MsgBox("Epaisseur ailettes inséré n'est pas le standard!" & vbLf & vbLf & "Voulez-vous continuer?", MsgBoxStyle.YesNo)
                Case "UK"
                    msgbx = MsgBox("Fin spacing entered is not standard!" & vbLf & vbLf & "Do you want to continue?", MsgBoxStyle.YesNo)
            End Select

            ' On No, FinThick becomes 0, so the first call inside the loop gets the same 0
            ' argument as the call above.
            If msgbx = vbNo Then
                FinThick = 0
            End If

        End If


        ' Cleared only after all checks pass, so each completed run shows just its own rows.
        lswVer.Items.Clear()

        PitchInfo = ""
        ' Rows appear with air speed outermost and water flow innermost. The number of calls is
        ' the product of the step counts, so 3 speeds, 2 HH, 2 Uia, 2 Twi and 4 flows give 96.
        For AirFlowVel = AirFlowMin To AirFlowMax Step AirFlowStep
            ' For reads its bounds and step once, so the Single values become Decimal at loop
            ' entry; for example, 2 to 3 step 0.5 gives 2, 2.5 and 3.
            For HH = TiaMin To TiaMax Step TiaStep
                For Uia = UiaMin To UiaMax Step UiaStep
                    For Twi = TfrInMin To TfrInMax Step TfrInStep
                        If WaMode = 0 Then
                            ' Mode 0 passes the combo tag and the loop value straight to the
                            ' calculation as the water flow.
                            For WaFlowVel = WaFlowMin To WaFlowMax Step WaFlowStep

                                ' Geometry and thickness are rebuilt before every calculation, and
                                ' the text box is updated so it shows the thickness actually used
                                ' for this row.
                                GetGeometricCharacteristics(Geometry, GeoErr, WTPercent, Geom, Ct)
                                FinThick = SetFinThicknessStd(Geom, Fins, FinSpa, FinThick)

                                txtFinThicknessVerify.Text = FinThick

                                ' Every value after AriaPressPa is read back as a result once the
                                ' code is -1. Any other code adds no row, and the loops go on to
                                ' the next combination without stopping.
                                i_r = main.Calcola.CalcCOOL_Vallevan(False, Geometry, Tube, H, L, Row, FinSpa, L_Circ, uTu, Fins, FinThick, HH, Uia, Val(cboAirFlowVel.Tag), AirFlowVel, Twi, Val(cboTuwFlowVelCool.Tag), WaFlowVel, Tpr, AriaPressPa, mm_air, bpd_air, DP_air, hi_tubi_water, Vtubi_water, DP_water, Pfan, Num_Fin_RED, Vfan, u_matrix_val, tr_matrix_val, Q_kW, PitchInfo, Geom, Tpr1, A1)

                                ' Codes 0 to 11 and 100 move focus to a related input; a code not
                                ' listed here does nothing and adds no row.
                                Select Case i_r
                                    Case 0
                                        cboAirFlowVel.Focus()
                                    Case 1
                                        cboTuwFlowVel.Focus()
                                    Case 2
                                        txtH.Focus()
                                    Case 3
                                        txtL.Focus()
                                    Case 4
                                        txtRow.Focus()
                                    Case 5
                                        txtCirc.Focus()
                                    Case 6
                                        txtUnusedTube.Focus()
                                    Case 7
                                        txtUiaMin.Focus()
                                    Case 8
                                        txtAirFlowVelMin.Focus()
                                    Case 9
                                        txtTuwFlowVelMin.Focus()
                                    Case 10
                                        txtTiaMin.Focus()
                                    Case 11
                                        txtGli.Focus()
                                    Case 100
                                        cmdCalc.Focus()
                                    Case -1

                                        ' The air pressure drop from the calculation is scaled by
                                        ' a factor taken from fin thickness and spacing, and
                                        ' negative tube water velocity is shown as 0.
                                        DP_air = DP_air * DPAKappaSpessoreAletta(FinThick, FinSpa)
                                        If Vtubi_water < 0 Then Vtubi_water = 0


                                        ' These main.Datiprezzo fields are shared state, rewritten
                                        ' for each successful row and then passed one by one into
                                        ' PriceSingle.
                                        main.Datiprezzo.TipoRefr = "ALTRO"
                                        main.Datiprezzo.Geom = Geom
                                        main.Datiprezzo.Funzionamento = "W"
                                        main.Datiprezzo.Flusso = "O1"
                                        main.Datiprezzo.TubiPerRango = Tpr1
                                        main.Datiprezzo.Ranghi = Row
                                        main.Datiprezzo.TubiSaltati = uTu
                                        ' Fin spacing is scaled by ten for this field; for
                                        ' example, 2.1 is stored as 21.
                                        main.Datiprezzo.PassoAlette = FinSpa * 10
                                        main.Datiprezzo.Lunghezza = L
                                        main.Datiprezzo.Circuiti = L_Circ
                                        main.Datiprezzo.Circuitazioni = 1
                                        main.Datiprezzo.FinsType = Fins
                                        main.Datiprezzo.NumeroSpalle = 2
                                        main.Datiprezzo.NumeroCoperchi = 2
                                        main.Datiprezzo.NumeroConvogliatori = 0
                                        main.Datiprezzo.NumeroPiegheBatteria = 0
                                        main.Datiprezzo.SpessoreCurvette = 0
                                        main.Datiprezzo.SpessoreTelaio = 2
                                        ' The first band that matches sets CollIn; for example, 12
                                        ' circuits gives 28. Zero or negative circuit counts fall
                                        ' into the first band and give 16.
                                        Select Case L_Circ
                                            Case Is <= 3
                                                main.Datiprezzo.CollIn = 16
                                            Case Is <= 8
                                                main.Datiprezzo.CollIn = 22
                                            Case Is <= 14
                                                main.Datiprezzo.CollIn = 28
                                            Case Is <= 21
                                                main.Datiprezzo.CollIn = 35
                                            Case Is <= 30
                                                main.Datiprezzo.CollIn = 42
                                            Case Is <= 50
                                                main.Datiprezzo.CollIn = 54
                                            Case Is <= 75
                                                main.Datiprezzo.CollIn = 67
                                            Case Is <= 110
                                                main.Datiprezzo.CollIn = 76
                                            Case Is <= 200
                                                main.Datiprezzo.CollIn = 108
                                            Case Is > 200
                                                main.Datiprezzo.CollIn = 146
                                        End Select

                                        main.Datiprezzo.CollOut = main.Datiprezzo.CollIn
                                        ' Depth is rounded up to the next 10. For example, 4 rows,
                                        ' Ct 25 and CollIn 28 give 75 + 56 = 131, which becomes
                                        ' 140.
                                        main.Datiprezzo.ProfonditaTelaio = Math.Ceiling(((Row - 1) * Ct + Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut)) / 10) * 10
                                        ' This can only happen when (Row − 1) × Ct is negative.
                                        ' For example, Row 0 with Ct 25 gives ceiling(31/10)×10 =
                                        ' 40, which is below 56, so the depth becomes
                                        ' ceiling(86/10)×10 = 90.
                                        If main.Datiprezzo.ProfonditaTelaio < (Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut)) Then
                                            main.Datiprezzo.ProfonditaTelaio = Math.Ceiling((Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut) + 30) / 10) * 10
                                        End If

                                        ' The six listed geometries get 40 and all others get 30.
                                        ' Because of Option Compare Text, a lowercase "1026r" also
                                        ' matches.
                                        main.Datiprezzo.PiegaSpalla = IIf(Geom = "1026" Or Geom = "1026R" Or Geom = "1226" Or Geom = "1226R" Or Geom = "1235" Or Geom = "1235R", 40, 30)
                                        main.Datiprezzo.NumeroPiegheSpalle = 4
                                        main.Datiprezzo.PiegaCoperchio = IIf(Geom = "1026" Or Geom = "1026R" Or Geom = "1226" Or Geom = "1226R" Or Geom = "1235" Or Geom = "1235R", 40, 30)
                                        main.Datiprezzo.NumeroPiegheCoperchi = 4
                                        ' Fe, Al and Cu map to Z, AL and CO. Any other material
                                        ' text leaves an empty string.
                                        main.Datiprezzo.MaterialeTelaio = IIf(cboMat.Text = "Fe", "Z", IIf(cboMat.Text = "Al", "AL", IIf(cboMat.Text = "Cu", "CO", "")))
                                        ' Sets TubiSaltati again from the text box after it was
                                        ' set from uTu above. The mode 1 branch keeps the uTu
                                        ' value.
                                        main.Datiprezzo.TubiSaltati = Val(txtUnusedTube.Text)
                                        main.Datiprezzo.FinsThickness = FinThick

                                        ' The literal arguments are the same on every call. The
                                        ' TitoloParziale10–12 variables and the thickness, SE and
                                        ' VI fields are displayed after the call.
                                        AziCalcolo = main.CalcolaPrezzo.PriceSingle("ESTERO", 1, main.Datiprezzo.TipoRefr, "", "NO", "Gabbia", "AUTO", 120, main.Datiprezzo.Geom, main.Datiprezzo.Funzionamento, main.Datiprezzo.Flusso, main.Datiprezzo.TubiPerRango, main.Datiprezzo.Ranghi, main.Datiprezzo.PassoAlette, main.Datiprezzo.Lunghezza, main.Datiprezzo.Circuiti, main.Datiprezzo.Circuitazioni, main.Datiprezzo.FinsType, FinThick, main.Datiprezzo.NumeroSpalle, main.Datiprezzo.NumeroCoperchi, main.Datiprezzo.NumeroConvogliatori, 0, "S", main.Datiprezzo.Spezzoni, 0, main.Datiprezzo.SpessoreTelaio, main.Datiprezzo.ProfonditaTelaio, main.Datiprezzo.PiegaSpalla, main.Datiprezzo.NumeroPiegheSpalle, main.Datiprezzo.PiegaCoperchio, main.Datiprezzo.NumeroPiegheCoperchi, 0, main.Datiprezzo.MaterialeTelaio, "P", "P", "P", "EMB", "No", 0, "NO", 0.15, "AUTO", 0, 0, 0, 1, "O", "M", 0.1, 0, 0, 0.15, "", "", "", "", "", "", "", "", "", "", main.Datiprezzo.CollIn, main.Datiprezzo.CollOut, TitoloParziale10, main.Datiprezzo.FrameThickness, TitoloParziale11, main.Datiprezzo.TubeThickness, TitoloParziale12, main.Datiprezzo.FinsThickness, main.Datiprezzo.SE, main.Datiprezzo.VI, Indice3)
                                        ' PriceSingle still runs when P_enabled is False; only the
                                        ' displayed first column is forced to 0.
                                        If P_enabled = False Then
                                            AziCalcolo = 0
                                        End If
                                        Dim AviText As New ListViewItem(Format(AziCalcolo, "0"))
                                        ' When the air combo's index is 2, the column shows the
                                        ' swept loop value; otherwise it shows mm_air from the
                                        ' calculation.
                                        If cboAirFlowVel.SelectedIndex = 2 Then
                                            AviText.SubItems.Add(Format(AirFlowVel, "0"))
                                        Else
                                            AviText.SubItems.Add(Format(mm_air, "0"))
                                        End If

                                        AviText.SubItems.Add(Format(bpd_air, "0.00"))
                                        AviText.SubItems.Add(Format(DP_air, "0"))
                                        ' Joins the two swept inputs HH and Uia into one column as
                                        ' HH/Uia.
                                        AviText.SubItems.Add(Format(HH, "0.0") & "/" & Format(Uia, "0"))

                                        AviText.SubItems.Add(Format(hi_tubi_water, "0.0") & "/" & Format(Vtubi_water, "0"))
                                        AviText.SubItems.Add(Format(DP_water, "0.00"))
                                        AviText.SubItems.Add(Format(Pfan, "0.00"))
                                        AviText.SubItems.Add(Format(Num_Fin_RED, "0"))

                                        AviText.SubItems.Add(Format(Vfan, "0"))
                                        AviText.SubItems.Add(Format(u_matrix_val, "0.00"))
                                        ' Joins the swept inlet temperature and the computed Q_kW
                                        ' into one column as Twi/Q_kW.
                                        AviText.SubItems.Add(Format(Twi, "0.0") & "/" & Format(Q_kW, "0.0"))
                                        AviText.SubItems.Add(Format(Tpr, "0"))
                                        AviText.SubItems.Add(Format(tr_matrix_val, "0"))

                                        AviText.SubItems.Add(main.Datiprezzo.CollIn)
                                        AviText.SubItems.Add(main.Datiprezzo.CollOut)
                                        AviText.SubItems.Add(TitoloParziale10)
                                        AviText.SubItems.Add(Format(main.Datiprezzo.FrameThickness, "0.0"))
                                        AviText.SubItems.Add(TitoloParziale11)
                                        AviText.SubItems.Add(Format(main.Datiprezzo.TubeThickness, "0.00"))
                                        AviText.SubItems.Add(TitoloParziale12)
                                        AviText.SubItems.Add(Format(main.Datiprezzo.FinsThickness, "0.00"))
                                        ' An empty format string gives the value's general text
                                        ' form with no fixed decimals.
                                        AviText.SubItems.Add(Format(main.Datiprezzo.SE, ""))
                                        AviText.SubItems.Add(Format(main.Datiprezzo.VI, ""))
                                        ' Rewritten on every successful row, so after the sweep
                                        ' the label shows VI from the last row added.
                                        lblVolInt.Text = Format(main.Datiprezzo.VI, "0.0")
                                        AviText.SubItems.Add(Format(main.Datiprezzo.ProfonditaTelaio, ""))
                                        AviText.SubItems.Add(PitchInfo)
                                        ' Three empty subitems fill the remaining columns so every
                                        ' row has the same number of cells.
                                        AviText.SubItems.Add("")
                                        AviText.SubItems.Add("")
                                        AviText.SubItems.Add("")

                                        lswVer.Items.AddRange(New ListViewItem() {AviText})


                                        ' Set once any combination succeeds; it is never reset
                                        ' inside the loops.
                                        RicercaOK = True
                                End Select

                            Next
                        ElseIf WaMode = 1 Then
                            ' In mode 1, tag 3 treats the loop value as an offset from the inlet
                            ' temperature. For example, Twi 7 and a loop value of 5 send 12, while
                            ' tag 0 sends the loop value unchanged.
                            For WaFlowVel_D = WaFlowMin_D To WaFlowMax_D Step WaFlowStep_D

                                If cboTuwFlowVelCool.Tag = 3 Then
                                    WaFlowIn = Twi + WaFlowVel_D
                                Else
                                    WaFlowIn = WaFlowVel_D
                                End If

                                GetGeometricCharacteristics(Geometry, GeoErr, WTPercent, Geom, Ct)
                                FinThick = SetFinThicknessStd(Geom, Fins, FinSpa, FinThick)

                                txtFinThicknessVerify.Text = FinThick

                                ' Unlike mode 0, this call passes 0 instead of the combo tag,
                                ' together with the derived WaFlowIn.
                                i_r = main.Calcola.CalcCOOL_Vallevan(False, Geometry, Tube, H, L, Row, FinSpa, L_Circ, uTu, Fins, FinThick, HH, Uia, Val(cboAirFlowVel.Tag), AirFlowVel, Twi, 0, WaFlowIn, Tpr, AriaPressPa, mm_air, bpd_air, DP_air, hi_tubi_water, Vtubi_water, DP_water, Pfan, Num_Fin_RED, Vfan, u_matrix_val, tr_matrix_val, Q_kW, PitchInfo, Geom, Tpr1, A1)

                                ' Uses the same code-to-focus mapping as the mode 0 branch. Codes
                                ' other than -1 add no row.
                                Select Case i_r
                                    Case 0
                                        cboAirFlowVel.Focus()
                                    Case 1
                                        cboTuwFlowVel.Focus()
                                    Case 2
                                        txtH.Focus()
                                    Case 3
                                        txtL.Focus()
                                    Case 4
                                        txtRow.Focus()
                                    Case 5
                                        txtCirc.Focus()
                                    Case 6
                                        txtUnusedTube.Focus()
                                    Case 7
                                        txtUiaMin.Focus()
                                    Case 8
                                        txtAirFlowVelMin.Focus()
                                    Case 9
                                        txtTuwFlowVelMin.Focus()
                                    Case 10
                                        txtTiaMin.Focus()
                                    Case 11
                                        txtGli.Focus()
                                    Case 100
                                        cmdCalc.Focus()
                                    Case -1

                                        ' The result handling below matches the mode 0 branch,
                                        ' except that TubiSaltati keeps the uTu value.
                                        DP_air = DP_air * DPAKappaSpessoreAletta(FinThick, FinSpa)
                                        If Vtubi_water < 0 Then Vtubi_water = 0


                                        main.Datiprezzo.TipoRefr = "ALTRO"
                                        main.Datiprezzo.Geom = Geom
                                        main.Datiprezzo.Funzionamento = "W"
                                        main.Datiprezzo.Flusso = "O1"
                                        main.Datiprezzo.TubiPerRango = Tpr1
                                        main.Datiprezzo.Ranghi = Row
                                        main.Datiprezzo.TubiSaltati = uTu
                                        main.Datiprezzo.PassoAlette = FinSpa * 10
                                        main.Datiprezzo.Lunghezza = L
                                        main.Datiprezzo.Circuiti = L_Circ
                                        main.Datiprezzo.Circuitazioni = 1
                                        main.Datiprezzo.FinsType = Fins
                                        main.Datiprezzo.NumeroSpalle = 2
                                        main.Datiprezzo.NumeroCoperchi = 2
                                        main.Datiprezzo.NumeroConvogliatori = 0
                                        main.Datiprezzo.NumeroPiegheBatteria = 0
                                        main.Datiprezzo.SpessoreCurvette = 0
                                        main.Datiprezzo.SpessoreTelaio = 2
                                        ' Uses the same circuit bands for CollIn as in mode 0; for
                                        ' example, 12 circuits again gives 28.
                                        Select Case L_Circ
                                            Case Is <= 3
                                                main.Datiprezzo.CollIn = 16
                                            Case Is <= 8
                                                main.Datiprezzo.CollIn = 22
                                            Case Is <= 14
                                                main.Datiprezzo.CollIn = 28
                                            Case Is <= 21
                                                main.Datiprezzo.CollIn = 35
                                            Case Is <= 30
                                                main.Datiprezzo.CollIn = 42
                                            Case Is <= 50
                                                main.Datiprezzo.CollIn = 54
                                            Case Is <= 75
                                                main.Datiprezzo.CollIn = 67
                                            Case Is <= 110
                                                main.Datiprezzo.CollIn = 76
                                            Case Is <= 200
                                                main.Datiprezzo.CollIn = 108
                                            Case Is > 200
                                                main.Datiprezzo.CollIn = 146
                                        End Select

                                        main.Datiprezzo.CollOut = main.Datiprezzo.CollIn
                                        ' Applies the same round-up-to-ten depth rule and the same
                                        ' fallback for a negative row term as in mode 0.
                                        main.Datiprezzo.ProfonditaTelaio = Math.Ceiling(((Row - 1) * Ct + Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut)) / 10) * 10
                                        If main.Datiprezzo.ProfonditaTelaio < (Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut)) Then
                                            main.Datiprezzo.ProfonditaTelaio = Math.Ceiling((Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut) + 30) / 10) * 10
                                        End If

                                        main.Datiprezzo.PiegaSpalla = IIf(Geom = "1026" Or Geom = "1026R" Or Geom = "1226" Or Geom = "1226R" Or Geom = "1235" Or Geom = "1235R", 40, 30)
                                        main.Datiprezzo.NumeroPiegheSpalle = 4
                                        main.Datiprezzo.PiegaCoperchio = IIf(Geom = "1026" Or Geom = "1026R" Or Geom = "1226" Or Geom = "1226R" Or Geom = "1235" Or Geom = "1235R", 40, 30)
                                        main.Datiprezzo.NumeroPiegheCoperchi = 4
                                        main.Datiprezzo.MaterialeTelaio = IIf(cboMat.Text = "Fe", "Z", IIf(cboMat.Text = "Al", "AL", IIf(cboMat.Text = "Cu", "CO", "")))
                                        main.Datiprezzo.FinsThickness = FinThick

                                        ' Uses the same argument list as the mode 0 call, so rows
                                        ' from either mode use the same pricing inputs.
                                        AziCalcolo = main.CalcolaPrezzo.PriceSingle("ESTERO", 1, main.Datiprezzo.TipoRefr, "", "NO", "Gabbia", "AUTO", 120, main.Datiprezzo.Geom, main.Datiprezzo.Funzionamento, main.Datiprezzo.Flusso, main.Datiprezzo.TubiPerRango, main.Datiprezzo.Ranghi, main.Datiprezzo.PassoAlette, main.Datiprezzo.Lunghezza, main.Datiprezzo.Circuiti, main.Datiprezzo.Circuitazioni, main.Datiprezzo.FinsType, FinThick, main.Datiprezzo.NumeroSpalle, main.Datiprezzo.NumeroCoperchi, main.Datiprezzo.NumeroConvogliatori, 0, "S", main.Datiprezzo.Spezzoni, 0, main.Datiprezzo.SpessoreTelaio, main.Datiprezzo.ProfonditaTelaio, main.Datiprezzo.PiegaSpalla, main.Datiprezzo.NumeroPiegheSpalle, main.Datiprezzo.PiegaCoperchio, main.Datiprezzo.NumeroPiegheCoperchi, 0, main.Datiprezzo.MaterialeTelaio, "P", "P", "P", "EMB", "No", 0, "NO", 0.15, "AUTO", 0, 0, 0, 1, "O", "M", 0.1, 0, 0, 0.15, "", "", "", "", "", "", "", "", "", "", main.Datiprezzo.CollIn, main.Datiprezzo.CollOut, TitoloParziale10, main.Datiprezzo.FrameThickness, TitoloParziale11, main.Datiprezzo.TubeThickness, TitoloParziale12, main.Datiprezzo.FinsThickness, main.Datiprezzo.SE, main.Datiprezzo.VI, Indice3)
                                        If P_enabled = False Then
                                            AziCalcolo = 0
                                        End If
                                        Dim AviText As New ListViewItem(Format(AziCalcolo, "0"))
                                        If cboAirFlowVel.SelectedIndex = 2 Then
                                            AviText.SubItems.Add(Format(AirFlowVel, "0"))
                                        Else
                                            AviText.SubItems.Add(Format(mm_air, "0"))
                                        End If

                                        AviText.SubItems.Add(Format(bpd_air, "0.00"))
                                        AviText.SubItems.Add(Format(DP_air, "0"))
                                        AviText.SubItems.Add(Format(HH, "0.0") & "/" & Format(Uia, "0"))

                                        AviText.SubItems.Add(Format(hi_tubi_water, "0.0") & "/" & Format(Vtubi_water, "0"))
                                        AviText.SubItems.Add(Format(DP_water, "0.00"))
                                        AviText.SubItems.Add(Format(Pfan, "0.00"))
                                        AviText.SubItems.Add(Format(Num_Fin_RED, "0"))

                                        AviText.SubItems.Add(Format(Vfan, "0"))
                                        AviText.SubItems.Add(Format(u_matrix_val, "0.00"))
                                        AviText.SubItems.Add(Format(Twi, "0.0") & "/" & Format(Q_kW, "0.0"))
                                        AviText.SubItems.Add(Format(Tpr, "0"))
                                        AviText.SubItems.Add(Format(tr_matrix_val, "0"))

                                        AviText.SubItems.Add(main.Datiprezzo.CollIn)
                                        AviText.SubItems.Add(main.Datiprezzo.CollOut)
                                        AviText.SubItems.Add(TitoloParziale10)
                                        AviText.SubItems.Add(Format(main.Datiprezzo.FrameThickness, "0.0"))
                                        AviText.SubItems.Add(TitoloParziale11)
                                        AviText.SubItems.Add(Format(main.Datiprezzo.TubeThickness, "0.00"))
                                        AviText.SubItems.Add(TitoloParziale12)
                                        AviText.SubItems.Add(Format(main.Datiprezzo.FinsThickness, "0.00"))
                                        AviText.SubItems.Add(Format(main.Datiprezzo.SE, ""))
                                        AviText.SubItems.Add(Format(main.Datiprezzo.VI, ""))
                                        ' As in mode 0, the label ends up showing the last
                                        ' successful row's VI.
                                        lblVolInt.Text = Format(main.Datiprezzo.VI, "0.0")
                                        AviText.SubItems.Add(Format(main.Datiprezzo.ProfonditaTelaio, ""))
                                        AviText.SubItems.Add(PitchInfo)
                                        AviText.SubItems.Add("")
                                        AviText.SubItems.Add("")
                                        AviText.SubItems.Add("")

                                        lswVer.Items.AddRange(New ListViewItem() {AviText})


                                        ' Either branch can set this flag, and the enabling step
                                        ' below reads it.
                                        RicercaOK = True
                                End Select

                            Next
                        End If
                    Next
                Next
            Next
        Next


        ' Print language, printing and copying are enabled only when at least one row was added. A
        ' sweep in which every combination returned an error code disables them.
        If RicercaOK = True Then
            cboPrintLanguage.Enabled = True
            cmdSendToPrinter.Enabled = True
            cmdCopy.Enabled = True

        Else
            cboPrintLanguage.Enabled = False
            cmdSendToPrinter.Enabled = False
            cmdCopy.Enabled = False
        End If

        ' Runs after every completed sweep. The early exits above skip it and leave focus on the
        ' field that failed its check.
        cmdCalc.Focus()

    End Sub

End Class
