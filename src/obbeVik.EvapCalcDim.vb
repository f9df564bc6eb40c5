' Searches for evaporator coil configurations that meet a capacity target, and lists each one with
' its price. It reads the input boxes, then sweeps the row count, the circuit grouping and every
' checked fin spacing, and runs the evaporator calculation for each candidate. Before the sweep,
' the smallest checked spacing is used to compare the entered fin thickness with the standard one,
' and the user may replace the entered value. Each accepted candidate is written into the shared
' main.Datiprezzo record, which the pricing call reads, and then copied into lswDim. After the
' first accepted candidate, the user is asked before each further row count, and the form flag
' UscitaCalcoloDim can end the sweep early. Option Compare Text makes the string comparisons in
' this file case-insensitive, including the geometry and frame material codes.
Option Compare Text

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dpa, Dpc and Dpr are only assigned through GetGeometricCharacteristics, so both loops depend
    ''' on that call running first. GeometryDim, TubeDim, FinsDim and GeomDim come from the
    ''' enclosing form.
    ''' </summary>
    Private Sub CalcEVAP_DIM_Vallevan()

        Dim Rvi, Rvo As Single
        ' Becomes True at the first accepted candidate and never goes back. From then on, every
        ' new row count is confirmed with the user.
        Dim RisultatoTrovato As Boolean = False
        ' Holds the MsgBox result as a number. 7 is MsgBoxResult.No. It is never reset, so one No
        ' ends the sweep.
        Dim RispostaRanghi As Single = 0
        Dim Res, Tev, Th, Tl, Tbp, Tprs, Uv1Dimm, SST, SDT, Tsub, Tsuc As Single
        Dim Altitude As Integer
        ' Only one of Tfl and Uqrh is nonzero, chosen by cboTuaQrDim.Tag. CcrLoop is a Single loop
        ' variable, so its 0.1 steps pick up rounding error.
        Dim Tfl, Uqrh, Dpa, Dpr, NcmaxDPR, Ncmin4, Nr, NrMin, Dpc, Ne, CcrLoop As Single
        Dim ControlloPreventivoVallevan As String
        Dim Uv20, Uv4, Dp6, Qt3, Qt4, FRS, Tbp_adj, Tibmin, NC, Tis As Single
        Dim NC_Est As Integer
        Dim CodiceBatteria As String = ""
        ' Filled per circuit option from the remainder of the tube total. It is passed to the
        ' calculation and stored in Datiprezzo.TubiSaltati.
        Dim TubesSkipped As Single = 0
        ' Fin spacings are searched from 1.4 to 5.0 in 0.1 steps. Because Single steps drift,
        ' every match against a checkbox goes through Format(CcrLoop, "0.0") instead of comparing
        ' the number.
        Dim Ccr As Single = 1.4
        Dim Ccr_max As Single = 5
        ' Starts at 0 and is only assigned after the first calculation call inside the sweep. The
        ' very first call therefore gets 0 here.
        Dim Ste As Single = 0
        Dim FinPitch As Single = 0
        ' NeOld is declared once for the whole method. It keeps the last accepted circuit count
        ' across row counts, not only within one.
        Dim NcminDPR, N1, NeOld As Integer
        Dim ResPrice As Single = 0
        Dim TubesPerRow_str As String = Nothing
        Dim FinThickness_str As String = Nothing
        Dim FinPitch_str As String = Nothing
        Dim TubeRows_str As String = Nothing
        Dim TubeQuantity_str As String = Nothing
        Dim TubesSkipped_str As String = Nothing
        Dim CollGasLength_str As String = Nothing
        Dim FullGeomDim_str As String = Nothing
        Dim Circuitazioni_str As String = Nothing
        Dim CollInDiameter_str As String = Nothing
        Dim FrameType_str As String = Nothing
        Dim TubeType_str As String = Nothing
        Dim FinType_str As String = Nothing
        ' Passed as the last argument of PriceSingle. It is never assigned in this method.
        Dim TubeQuantity As Integer = 0
        ' Set once any candidate has been added to lswDim. At the end it decides whether printing
        ' and copying are enabled.
        Dim ControlloSpessoreAlette As Boolean = False

        ' Form-level stop flag, cleared for this run. It is tested after Application.DoEvents at
        ' every row count, so anything that sets it while events are pumped stops the sweep.
        UscitaCalcoloDim = False

        ' Val reads the leading number of the text and gives 0 for text that does not start with a
        ' number.
        Th = Val(txtHDim.Text)
        Tl = Val(txtLDim.Text)

        ' When FinsDim is "S" (or "s", under Option Compare Text), a length above 2500 is refused.
        ' The method returns before the list is cleared or any button is disabled.
        If (FinsDim = "S" And Tl > 2500) Then

            txtLDim.Focus()
            Exit Sub

        End If

        Tbp = Val(txtTiaDim.Text)
        Tprs = Val(txtUiaDim.Text)
        Uv1Dimm = Val(txtAirFlowVelDim.Text)

        ' The Tag decides whether txtTuaQrDim is a target for FRS (Tag 0) or an upper bound for
        ' Qt3 (Tag 1). The acceptance test below branches on the same Tag. With any other Tag both
        ' stay 0 and no candidate is ever accepted.
        Select Case cboTuaQrDim.Tag
            Case 0
                Tfl = Val(txtTuaQrDim.Text)
                Uqrh = 0
            Case 1
                Tfl = 0
                Uqrh = Val(txtTuaQrDim.Text)
        End Select

        Altitude = Val(txtAltitudeDim.Text)

        SST = Val(txtTeDim.Text)
        SDT = Val(txtTcDim.Text)
        Tsub = Val(txtTsubDim.Text)
        Tsuc = Val(txtTsurDim.Text)

        ' Pre-check of fin thickness: walks spacings upward and stops at the first checked,
        ' enabled checkbox whose Text equals the spacing formatted as "0.0" (culture decimal
        ' separator). Only that smallest checked spacing is tested.
        For CcrLoop = Ccr To Ccr_max Step 0.1

            If ((cb50Dim.Checked And cb50Dim.Enabled And cb50Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb48Dim.Checked And cb48Dim.Enabled And cb48Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb45Dim.Checked And cb45Dim.Enabled And cb45Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb42Dim.Checked And cb42Dim.Enabled And cb42Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb40Dim.Checked And cb40Dim.Enabled And cb40Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb38Dim.Checked And cb38Dim.Enabled And cb38Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb36Dim.Checked And cb36Dim.Enabled And cb36Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb32Dim.Checked And cb32Dim.Enabled And cb32Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb30Dim.Checked And cb30Dim.Enabled And cb30Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb28Dim.Checked And cb28Dim.Enabled And cb28Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb25Dim.Checked And cb25Dim.Enabled And cb25Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb23Dim.Checked And cb23Dim.Enabled And cb23Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb21Dim.Checked And cb21Dim.Enabled And cb21Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb20Dim.Checked And cb20Dim.Enabled And cb20Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb19Dim.Checked And cb19Dim.Enabled And cb19Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb18Dim.Checked And cb18Dim.Enabled And cb18Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb17Dim.Checked And cb17Dim.Enabled And cb17Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb16Dim.Checked And cb16Dim.Enabled And cb16Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb15Dim.Checked And cb15Dim.Enabled And cb15Dim.Text = Format(CcrLoop, "0.0")) Or
                (cb14Dim.Checked And cb14Dim.Enabled And cb14Dim.Text = Format(CcrLoop, "0.0"))) Then

                Dim SteStd As Single = 0
                Dim RispostaSpessore As Integer = 0
                GetGeometricCharacteristics(GeometryDim, Dpa, Dpc, Geom, Dpr, TubeDim)

                ' Standard fin thickness for this geometry, fin type and spacing. The trailing 0
                ' is passed where the sweep later passes the entered thickness.
                SteStd = SetFinThicknessStd(Geom, FinsDim, CcrLoop, 0)

                ' Only an entered thickness above the standard one triggers the question. Equal or
                ' smaller values pass silently.
                If (SteStd < Val(txtFinThicknessDim.Text)) Then

                    ' With a language tag other than these four, no question is shown,
                    ' RispostaSpessore stays 0 and the entered value is kept.
                    If (tsddbLanguage.Tag = "IT") Then
                        RispostaSpessore = MsgBox("Spessore alette inserito non è quello standard!" + vbLf + vbLf +
                                                  "Si vuole continuare?", MsgBoxStyle.YesNo)
                    ElseIf (tsddbLanguage.Tag = "DE") Then
                        RispostaSpessore = MsgBox("Eingesetzte Lamellenwandstärke ist nicht Standard!" + vbLf + vbLf +
                                                  "Möchten Sie fortfahren?", MsgBoxStyle.YesNo)
                    ElseIf (tsddbLanguage.Tag = "FR") Then
                        RispostaSpessore = MsgBox("Epaisseur ailettes inséré n'est pas le standard!" + vbLf + vbLf +
                                                  "Voulez-vous continuer?", MsgBoxStyle.YesNo)
                    ElseIf (tsddbLanguage.Tag = "UK") Then
                        RispostaSpessore = MsgBox("Fin spacing entered is not standard!" + vbLf + vbLf +
                                                  "Do you want to continue?", MsgBoxStyle.YesNo)
                    End If

                    ' Answering No (7) replaces the entered thickness with the standard value, and
                    ' that value is read again at every candidate in the sweep. Answering Yes
                    ' keeps the user's value.
                    If (RispostaSpessore = 7) Then txtFinThicknessDim.Text = SteStd

                    ' Setting the loop variable to its upper bound makes Next step past 5.0. This
                    ' ends the pre-check after the first matching spacing.
                    CcrLoop = Ccr_max

                Else

                    CcrLoop = Ccr_max

                End If

            End If

        Next

        ' Previous results are cleared only once the input checks above have passed.
        lswDim.Items.Clear()
        ' Refreshes Dpa, Dpc and Dpr for the sweep. Dpc is the largest row count tried, Dpa
        ' divides the height into tubes per row, and Dpr sets frame depth per row.
        GetGeometricCharacteristics(GeometryDim, Dpa, Dpc, Geom, Dpr, TubeDim)

        NrMin = 1
        ' Both buttons stay disabled during the sweep. Every path from here, including Exit For on
        ' the stop flag, reaches the re-enabling code at the end.
        cmdEndDim.Enabled = False
        cmdCalcDim.Enabled = False
        cmdCalcDim.SendToBack()
        cmdCalcDim.Cursor = Cursors.WaitCursor

        ProgressBarDimVer.Visible = True
        ProgressBarDimVer.BringToFront()
        ProgressBarDimVer.Value = 0
        ' The Step value is not used for progress here, because Value is set directly below as the
        ' percentage Nr / Dpc * 100.
        ProgressBarDimVer.Step = CInt(Dpc / 100)

        ' Nr is a Single running 1, 2, 3 up to Dpc. Each value is one row count to evaluate.
        For Nr = NrMin To Dpc

            ' Pumps window messages, so the form repaints and other handlers can set
            ' UscitaCalcoloDim between row counts.
            Application.DoEvents()

            ' The question names the row count about to be evaluated, e.g. "Continue with 4 rows?"
            ' after results were found with 3 or fewer. An unknown language tag leaves the
            ' previous answer in place.
            If RisultatoTrovato Then
                If (tsddbLanguage.Tag = "IT") Then
                    RispostaRanghi = MsgBox("Continue con " + Format(Nr, "0") + " ranghi?", MsgBoxStyle.YesNo)
                ElseIf (tsddbLanguage.Tag = "DE") Then
                    RispostaRanghi = MsgBox("Mit " + Format(Nr, "0") + " Rohrreihen weitergehen?", MsgBoxStyle.YesNo)
                ElseIf (tsddbLanguage.Tag = "FR") Then
                    RispostaRanghi = MsgBox("Continuer avec " + Format(Nr, "0") + " rangs?", MsgBoxStyle.YesNo)
                ElseIf (tsddbLanguage.Tag = "UK") Then
                    RispostaRanghi = MsgBox("Continue with " + Format(Nr, "0") + " rows?", MsgBoxStyle.YesNo)
                End If
            End If

            ' A No answer sets the shared stop flag, which is tested on the next line.
            If RispostaRanghi = 7 Then UscitaCalcoloDim = True

            If UscitaCalcoloDim Then Exit For

            ProgressBarDimVer.Value = CInt(Nr / Dpc * 100)

            ' Frame depth is 40 plus rows times row pitch, rounded up to a multiple of 10.
            ' Example: Nr = 3, Dpr = 25 gives 40 + 75 = 115, ceiling of 11.5 is 12, so 120. It is
            ' set before pricing because PriceSingle and the list read it.
            main.Datiprezzo.ProfonditaTelaio = CInt(Math.Ceiling((40 + Nr * Dpr) / 10) * 10)

            ' Tubes per row from height over tube pitch. It can be fractional, e.g. Th = 1025, Dpa
            ' = 25 gives 41.
            NcmaxDPR = Th / Dpa

            ' Lower bound for the tube group size: half of the next multiple of 4 at or above Nr.
            ' Nr = 3 gives 2, Nr = 6 gives 4, Nr = 20 gives 10. Above 24 no case matches, and
            ' NcminDPR keeps the value from the previous row count.
            Select Case Nr
                Case Is <= 4
                    NcminDPR = 4 / 2
                Case Is <= 8
                    NcminDPR = 8 / 2
                Case Is <= 12
                    NcminDPR = 12 / 2
                Case Is <= 16
                    NcminDPR = 16 / 2
                Case Is <= 20
                    NcminDPR = 20 / 2
                Case Is <= 24
                    NcminDPR = 24 / 2
            End Select

            ' Total tubes over all rows, rounded by CInt (round half to even). Example: 41 tubes
            ' per row times 3 rows gives 123.
            N1 = CInt(NcmaxDPR * Nr)

            ' Forces an even start by dropping one from an odd total, so 123 becomes 122. The
            ' group size then steps down through even numbers only.
            N1 = IIf(N1 Mod 2 = 0, N1, N1 - 1)

            ' Group sizes run from the even total down to NcminDPR in steps of 2. Each size is one
            ' candidate way of splitting the tubes.
            For Ncmin4 = N1 To NcminDPR Step -2

                ' Ne is how many whole groups of Ncmin4 fit into the fractional total. With 120
                ' tubes: 120 gives 1, 60 gives 2, 58 gives 2, 40 gives 3, 30 gives 4.
                Ne = Int(NcmaxDPR * Nr / Ncmin4)

                ' A group size is kept only if the leftover tubes are fewer than the rows and Ne
                ' differs from the last kept value. With 120 tubes over 3 rows: 118 (Ne 1 again)
                ' and 58 (Ne 2 again) are dropped, 60 and 40 are kept.
                If (NcmaxDPR * Nr) - Ne * Ncmin4 < Nr And Ne <> NeOld Then

                    ' The remainder left after Ne equal groups of Ncmin4, fewer than the rows.
                    ' Example: 41 tubes per row over 3 rows is 123; with Ncmin4 = 122, Ne = 1 and
                    ' 123 - 122 = 1 tube is skipped.
                    TubesSkipped = (NcmaxDPR * Nr) - (Ne * Ncmin4)

                    NeOld = Ne

                    ' Ne never decreases as the group size shrinks, so once it passes 84 no
                    ' smaller size could give fewer circuits. The rest of this row count is
                    ' skipped.
                    If (Ne > 84) Then Exit For

                    ' Every checked spacing is evaluated here, walking from 5.0 down to 1.4, so
                    ' results for one circuit option appear with the widest spacing first.
                    For CcrLoop = Ccr_max To Ccr Step -0.1

                        If ((cb50Dim.Checked And cb50Dim.Enabled And cb50Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb48Dim.Checked And cb48Dim.Enabled And cb48Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb45Dim.Checked And cb45Dim.Enabled And cb45Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb42Dim.Checked And cb42Dim.Enabled And cb42Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb40Dim.Checked And cb40Dim.Enabled And cb40Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb38Dim.Checked And cb38Dim.Enabled And cb38Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb36Dim.Checked And cb36Dim.Enabled And cb36Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb32Dim.Checked And cb32Dim.Enabled And cb32Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb30Dim.Checked And cb30Dim.Enabled And cb30Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb28Dim.Checked And cb28Dim.Enabled And cb28Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb25Dim.Checked And cb25Dim.Enabled And cb25Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb23Dim.Checked And cb23Dim.Enabled And cb23Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb21Dim.Checked And cb21Dim.Enabled And cb21Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb20Dim.Checked And cb20Dim.Enabled And cb20Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb19Dim.Checked And cb19Dim.Enabled And cb19Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb18Dim.Checked And cb18Dim.Enabled And cb18Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb17Dim.Checked And cb17Dim.Enabled And cb17Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb16Dim.Checked And cb16Dim.Enabled And cb16Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb15Dim.Checked And cb15Dim.Enabled And cb15Dim.Text = Format(CcrLoop, "0.0")) Or
                            (cb14Dim.Checked And cb14Dim.Enabled And cb14Dim.Text = Format(CcrLoop, "0.0"))) Then

                            ' First calculation pass, using Ste, which is 0 on the very first
                            ' candidate and the entered thickness afterwards. Its return value is
                            ' replaced by the second pass below. GeomDim, passed here, is read by
                            ' SetFinThicknessStd on the following lines.
                            Res = main.Calcola.CalcEVAP_Vallevan_ConAlfaI_e_KappaDPR_e_TEI(True, GeometryDim, TubeDim, Th, Tl,
                                                                                           Val(Format(CcrLoop, "0.0")),
                                                                                           Nr, CInt(Ne), CInt(TubesSkipped),
                                                                                           FinsDim, Ste,
                                                                                           Tbp, CInt(Tprs),
                                                                                           Val(cboAirFlowVelDim.Tag), Uv1Dimm,
                                                                                           SST, SDT, Tsub, Tsuc,
                                                                                           CInt(Val(cboRefrDim.Tag)), Altitude,
                                                                                           Uv20, Uv4, Dp6, Qt3, Qt4, FRS, Tbp_adj, Tibmin, NC, Tis,
                                                                                           GeomDim, NC_Est, A1Dim, 0, 0, Tev,
                                                                                           Rvi, Rvo, 0, 0)

                            ' Re-read at every candidate, so a thickness replaced by the pre-check
                            ' applies to the whole sweep.
                            Ste = Val(txtFinThicknessDim.Text)

                            ' Derives a fin value from the geometry, fin type, spacing rounded to
                            ' one decimal, and entered thickness. It is passed in the fin
                            ' thickness position of the calculation and stored as
                            ' Datiprezzo.FinsThickness.
                            FinPitch = SetFinThicknessStd(GeomDim, FinsDim, Val(Format(CcrLoop, "0.0")), Ste)

                            ' Second pass with the derived fin value. Its return code and output
                            ' values are the ones tested and listed.
                            Res = main.Calcola.CalcEVAP_Vallevan_ConAlfaI_e_KappaDPR_e_TEI(True, GeometryDim, TubeDim, Th, Tl,
                                                                                           Val(Format(CcrLoop, "0.0")),
                                                                                           Nr, CInt(Ne), CInt(TubesSkipped),
                                                                                           FinsDim, FinPitch,
                                                                                           Tbp, CInt(Tprs),
                                                                                           Val(cboAirFlowVelDim.Tag), Uv1Dimm,
                                                                                           SST, SDT, Tsub, Tsuc,
                                                                                           CInt(Val(cboRefrDim.Tag)), Altitude,
                                                                                           Uv20, Uv4, Dp6, Qt3, Qt4, FRS, Tbp_adj, Tibmin, NC, Tis,
                                                                                           GeomDim, NC_Est, A1Dim, 0, 0, Tev,
                                                                                           Rvi, Rvo, 0, 0)

                            ' -1 marks a completed calculation. Any other code identifies the
                            ' input to focus, and the sweep simply moves on to the next spacing.
                            If Res = -1 Then

                                ' Scales the pressure drop by a factor that depends on the fin
                                ' value and spacing, before the value is shown.
                                Dp6 = Dp6 * DPAKappaSpessoreAletta(FinPitch, Val(Format(CcrLoop, "0.0")))

                                ' A negative Qt4 is clamped to 0 so the listed pair never shows a
                                ' negative second value.
                                If (Qt4 < 0) Then Qt4 = 0

                                Select Case cboTuaQrDim.Tag

                                    Case 0
                                        ' Mode 0 accepts when FRS reaches at least 90% of the
                                        ' target and Tis stays below 50. Example: a target of 10
                                        ' accepts FRS of 9 or more.
                                        If (FRS >= Tfl * 0.9) And (Tis < 50) Then

                                            If Not RisultatoTrovato Then RisultatoTrovato = True

                                            ' Builds the listed configuration code. Example:
                                            ' GeomDim "1026", NC_Est 40, Nr 3, spacing 2.5, Tl
                                            ' 1200, Ne 4, FinsDim "S" gives "1026 EXX 40 03 25
                                            ' 1200 04S".
                                            ControlloPreventivoVallevan = GeomDim +
                                                                          " EXX " +
                                                                          Format(NC_Est, "00 ") +
                                                                          Format(Nr, "00 ") +
                                                                          Format(CcrLoop * 10, "00 ") +
                                                                          Format(Tl, "0000 ") +
                                                                          Format(Ne, "00") +
                                                                          FinsDim

                                            ' Every pricing input is written to the shared
                                            ' main.Datiprezzo record. PriceSingle reads these
                                            ' fields, and the list later shows several of them, so
                                            ' each accepted candidate overwrites the previous one.
                                            main.Datiprezzo.TipoRefr = cboRefrDim.Text
                                            main.Datiprezzo.Geom = GeomDim
                                            main.Datiprezzo.Funzionamento = "E"
                                            main.Datiprezzo.Flusso = "O1"
                                            main.Datiprezzo.TubiPerRango = NC_Est
                                            main.Datiprezzo.Ranghi = Nr
                                            main.Datiprezzo.TubiSaltati = TubesSkipped
                                            ' Spacing times ten as an integer, e.g. 2.5 becomes
                                            ' 25, matching the code string above.
                                            main.Datiprezzo.PassoAlette = CInt(CcrLoop * 10)
                                            main.Datiprezzo.Lunghezza = Tl
                                            main.Datiprezzo.Circuiti = Ne
                                            main.Datiprezzo.Circuitazioni = 1
                                            main.Datiprezzo.FinsType = FinsDim
                                            main.Datiprezzo.NumeroSpalle = 2
                                            main.Datiprezzo.NumeroCoperchi = 2
                                            main.Datiprezzo.NumeroConvogliatori = 0
                                            main.Datiprezzo.NumeroPiegheBatteria = 0
                                            main.Datiprezzo.Spezzoni = 0
                                            main.Datiprezzo.SpessoreCurvette = 0
                                            main.Datiprezzo.SpessoreTelaio = 2
                                            ' Shoulder and cover bend is 40 for the listed
                                            ' geometry codes (with or without R) and 30 for all
                                            ' others. Option Compare Text also matches lowercase
                                            ' codes.
                                            main.Datiprezzo.PiegaSpalla = IIf((GeomDim = "1026") Or (GeomDim = "1026R") Or (GeomDim = "1226") Or (GeomDim = "1226R") Or (GeomDim = "1235") Or (GeomDim = "1235R"), 40, 30)
                                            main.Datiprezzo.NumeroPiegheSpalle = 4
                                            main.Datiprezzo.PiegaCoperchio = IIf((GeomDim = "1026") Or (GeomDim = "1026R") Or (GeomDim = "1226") Or (GeomDim = "1226R") Or (GeomDim = "1235") Or (GeomDim = "1235R"), 40, 30)
                                            main.Datiprezzo.NumeroPiegheCoperchi = 4
                                            ' Maps the frame material choice: Fe to Z, Al to AL,
                                            ' Cu to CO, anything else to an empty code.
                                            main.Datiprezzo.MaterialeTelaio = IIf(cboMatDim.Text = "Fe", "Z", IIf(cboMatDim.Text = "Al", "AL", IIf(cboMatDim.Text = "Cu", "CO", "")))

                                            main.Datiprezzo.FinsThickness = FinPitch

                                            ' Prices the candidate from the Datiprezzo fields plus
                                            ' fixed arguments. The price is computed even when
                                            ' P_enabled is off, and only zeroed afterwards.
                                            ResPrice = main.CalcolaPrezzo.PriceSingle("ESTERO", 1.0, main.Datiprezzo.TipoRefr, "", "NO", "Gabbia", "AUTO",
                                                                                      120, main.Datiprezzo.Geom,
                                                                                      main.Datiprezzo.Funzionamento,
                                                                                      main.Datiprezzo.Flusso,
                                                                                      main.Datiprezzo.TubiPerRango,
                                                                                      main.Datiprezzo.Ranghi,
                                                                                      main.Datiprezzo.PassoAlette,
                                                                                      main.Datiprezzo.Lunghezza,
                                                                                      main.Datiprezzo.Circuiti,
                                                                                      main.Datiprezzo.Circuitazioni,
                                                                                      main.Datiprezzo.FinsType,
                                                                                      FinPitch,
                                                                                      main.Datiprezzo.NumeroSpalle,
                                                                                      main.Datiprezzo.NumeroCoperchi,
                                                                                      main.Datiprezzo.NumeroConvogliatori, 0, "S",
                                                                                      main.Datiprezzo.Spezzoni,
                                                                                      0,
                                                                                      main.Datiprezzo.SpessoreTelaio,
                                                                                      main.Datiprezzo.ProfonditaTelaio,
                                                                                      main.Datiprezzo.PiegaSpalla,
                                                                                      main.Datiprezzo.NumeroPiegheSpalle,
                                                                                      main.Datiprezzo.PiegaCoperchio,
                                                                                      main.Datiprezzo.NumeroPiegheCoperchi,
                                                                                      0, main.Datiprezzo.MaterialeTelaio,
                                                                                      "P", "P", "P",
                                                                                      "EMB", "No",
                                                                                      0, "NO", 0.15, "AUTO", 0, 0, 0,
                                                                                      1, "O", "M",
                                                                                      0.1, 0, 0, 0.15,
                                                                                      "", "", "", "", "", "", "", "", "", "",
                                                                                      main.Datiprezzo.CollIn, main.Datiprezzo.CollOut,
                                                                                      FrameType_str, main.Datiprezzo.FrameThickness,
                                                                                      TubeType_str, main.Datiprezzo.TubeThickness,
                                                                                      FinType_str, main.Datiprezzo.FinsThickness,
                                                                                      main.Datiprezzo.SE, main.Datiprezzo.VI, TubeQuantity)

                                            ''' insert calculation results into ListView

                                            If Not (P_enabled) Then ResPrice = 0

                                            ' The price is the first column, and the subitems
                                            ' follow the column order of lswDim. Both acceptance
                                            ' branches add subitems in the same order, so a column
                                            ' change must be made in both.
                                            Dim lviitem = New ListViewItem(Format(ResPrice, "0"))
                                            lviitem.SubItems.Add(ControlloPreventivoVallevan)
                                            lviitem.SubItems.Add(Format(Nr, "0"))
                                            lviitem.SubItems.Add(Format(CcrLoop, "0.0"))
                                            lviitem.SubItems.Add(Format(Ne, "0"))
                                            ' With the third air velocity mode selected, the
                                            ' entered velocity is shown. Otherwise the calculated
                                            ' Uv20 is shown.
                                            If (cboAirFlowVelDim.SelectedIndex = 2) Then
                                                lviitem.SubItems.Add(Format(Uv1Dimm, "0"))
                                            Else
                                                lviitem.SubItems.Add(Format(Uv20, "0"))
                                            End If
                                            lviitem.SubItems.Add(Format(Uv4, "0.00"))
                                            lviitem.SubItems.Add(Format(Dp6, "0"))
                                            ' Inlet condition shown as a pair, e.g. 27.0/50.
                                            lviitem.SubItems.Add(Format(Tbp, "0.0") + "/" + Format(Tprs, "0"))
                                            lviitem.SubItems.Add(Format(Qt3, "0.0") + "/" + Format(Qt4, "0"))
                                            lviitem.SubItems.Add(Format(FRS, "0.00"))
                                            lviitem.SubItems.Add(Format(Tbp_adj, "0.00"))
                                            lviitem.SubItems.Add(Format(SST, "0.0") + "/" + Format(Tsuc, "0"))
                                            lviitem.SubItems.Add(Format(SDT, "0.0") + "/" + Format(Tsub, "0"))
                                            lviitem.SubItems.Add(Format(NC, "0"))
                                            ' Tev is appended in brackets only when it is
                                            ' positive, e.g. "12[3.5K]".
                                            If (Tev <= 0) Then
                                                lviitem.SubItems.Add(Format(Tis, "0"))
                                            Else
                                                lviitem.SubItems.Add(Format(Tis, "0") + "[" + Format(Tev, "0.0K") + "]")
                                            End If
                                            ' These fields are read after PriceSingle, so they
                                            ' show whatever the record holds once pricing has run.
                                            lviitem.SubItems.Add(main.Datiprezzo.CollIn)
                                            lviitem.SubItems.Add(main.Datiprezzo.CollOut)
                                            lviitem.SubItems.Add(FrameType_str)
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.FrameThickness, "0.0"))
                                            lviitem.SubItems.Add(TubeType_str)
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.TubeThickness, "0.00"))
                                            lviitem.SubItems.Add(FinType_str)
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.FinsThickness, "0.00"))
                                            ' An empty format string gives the value's general
                                            ' text form.
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.SE, ""))
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.VI, ""))
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.ProfonditaTelaio, ""))
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.TubiSaltati, ""))

                                            lswDim.Items.AddRange(New ListViewItem() {lviitem})

                                            ' At least one result exists, so printing and copying
                                            ' are enabled at the end.
                                            ControlloSpessoreAlette = True

                                        End If

                                    ' Mode 1 accepts when Qt3 is at most 110% of the target and
                                    ' Tis stays below 50. Example: a target of 20 accepts Qt3 up
                                    ' to 22. The rest of this branch repeats mode 0, so edits must
                                    ' be mirrored.
                                    Case 1
                                        If (Qt3 <= Uqrh * 1.1) And (Tis < 50) Then

                                            If Not RisultatoTrovato Then RisultatoTrovato = True

                                            ControlloPreventivoVallevan = GeomDim +
                                                                          " EXX " +
                                                                          Format(NC_Est, "00 ") +
                                                                          Format(Nr, "00 ") +
                                                                          Format(CcrLoop * 10, "00 ") +
                                                                          Format(Tl, "0000 ") +
                                                                          Format(Ne, "00") +
                                                                          FinsDim

                                            main.Datiprezzo.TipoRefr = cboRefrDim.Text
                                            main.Datiprezzo.Geom = GeomDim
                                            main.Datiprezzo.Funzionamento = "E"
                                            main.Datiprezzo.Flusso = "O1"
                                            main.Datiprezzo.TubiPerRango = NC_Est
                                            main.Datiprezzo.Ranghi = Nr
                                            main.Datiprezzo.TubiSaltati = TubesSkipped
                                            main.Datiprezzo.PassoAlette = CInt(CcrLoop * 10)
                                            main.Datiprezzo.Lunghezza = Tl
                                            main.Datiprezzo.Circuiti = Ne
                                            main.Datiprezzo.Circuitazioni = 1
                                            main.Datiprezzo.FinsType = FinsDim
                                            main.Datiprezzo.NumeroSpalle = 2
                                            main.Datiprezzo.NumeroCoperchi = 2
                                            main.Datiprezzo.NumeroConvogliatori = 0
                                            main.Datiprezzo.NumeroPiegheBatteria = 0
                                            main.Datiprezzo.Spezzoni = 0
                                            main.Datiprezzo.SpessoreCurvette = 0
                                            main.Datiprezzo.SpessoreTelaio = 2
                                            main.Datiprezzo.PiegaSpalla = IIf((GeomDim = "1026") Or (GeomDim = "1026R") Or (GeomDim = "1226") Or (GeomDim = "1226R") Or (GeomDim = "1235") Or (GeomDim = "1235R"), 40, 30)
                                            main.Datiprezzo.NumeroPiegheSpalle = 4
                                            main.Datiprezzo.PiegaCoperchio = IIf((GeomDim = "1026") Or (GeomDim = "1026R") Or (GeomDim = "1226") Or (GeomDim = "1226R") Or (GeomDim = "1235") Or (GeomDim = "1235R"), 40, 30)
                                            main.Datiprezzo.NumeroPiegheCoperchi = 4
                                            main.Datiprezzo.MaterialeTelaio = IIf(cboMatDim.Text = "Fe", "Z", IIf(cboMatDim.Text = "Al", "AL", IIf(cboMatDim.Text = "Cu", "CO", "")))

                                            main.Datiprezzo.FinsThickness = FinPitch

                                            ResPrice = main.CalcolaPrezzo.PriceSingle("ESTERO", 1.0, main.Datiprezzo.TipoRefr, "", "NO", "Gabbia", "AUTO",
                                                                                      120, main.Datiprezzo.Geom,
                                                                                      main.Datiprezzo.Funzionamento,
                                                                                      main.Datiprezzo.Flusso,
                                                                                      main.Datiprezzo.TubiPerRango,
                                                                                      main.Datiprezzo.Ranghi,
                                                                                      main.Datiprezzo.PassoAlette,
                                                                                      main.Datiprezzo.Lunghezza,
                                                                                      main.Datiprezzo.Circuiti,
                                                                                      main.Datiprezzo.Circuitazioni,
                                                                                      main.Datiprezzo.FinsType,
                                                                                      FinPitch,
                                                                                      main.Datiprezzo.NumeroSpalle,
                                                                                      main.Datiprezzo.NumeroCoperchi,
                                                                                      main.Datiprezzo.NumeroConvogliatori, 0, "S",
                                                                                      main.Datiprezzo.Spezzoni,
                                                                                      0,
                                                                                      main.Datiprezzo.SpessoreTelaio,
                                                                                      main.Datiprezzo.ProfonditaTelaio,
                                                                                      main.Datiprezzo.PiegaSpalla,
                                                                                      main.Datiprezzo.NumeroPiegheSpalle,
                                                                                      main.Datiprezzo.PiegaCoperchio,
                                                                                      main.Datiprezzo.NumeroPiegheCoperchi,
                                                                                      0, main.Datiprezzo.MaterialeTelaio,
                                                                                      "P", "P", "P",
                                                                                      "EMB", "No",
                                                                                      0, "NO", 0.15, "AUTO", 0, 0, 0,
                                                                                      1, "O", "M",
                                                                                      0.1, 0, 0, 0.15,
                                                                                      "", "", "", "", "", "", "", "", "", "",
                                                                                      main.Datiprezzo.CollIn, main.Datiprezzo.CollOut,
                                                                                      FrameType_str, main.Datiprezzo.FrameThickness,
                                                                                      TubeType_str, main.Datiprezzo.TubeThickness,
                                                                                      FinType_str, main.Datiprezzo.FinsThickness,
                                                                                      main.Datiprezzo.SE, main.Datiprezzo.VI, TubeQuantity)

                                            ''' insert calculation results into ListView

                                            If Not (P_enabled) Then ResPrice = 0

                                            Dim lviitem = New ListViewItem(Format(ResPrice, "0"))
                                            lviitem.SubItems.Add(ControlloPreventivoVallevan)
                                            lviitem.SubItems.Add(Format(Nr, "0"))
                                            lviitem.SubItems.Add(Format(CcrLoop, "0.0"))
                                            lviitem.SubItems.Add(Format(Ne, "0"))
                                            If (cboAirFlowVelDim.SelectedIndex = 2) Then
                                                lviitem.SubItems.Add(Format(Uv1Dimm, "0"))
                                            Else
                                                lviitem.SubItems.Add(Format(Uv20, "0"))
                                            End If
                                            lviitem.SubItems.Add(Format(Uv4, "0.00"))
                                            lviitem.SubItems.Add(Format(Dp6, "0"))
                                            lviitem.SubItems.Add(Format(Tbp, "0.0") + "/" + Format(Tprs, "0"))
                                            lviitem.SubItems.Add(Format(Qt3, "0.0") + "/" + Format(Qt4, "0"))
                                            lviitem.SubItems.Add(Format(FRS, "0.00"))
                                            lviitem.SubItems.Add(Format(Tbp_adj, "0.00"))
                                            lviitem.SubItems.Add(Format(SST, "0.0") + "/" + Format(Tsuc, "0"))
                                            lviitem.SubItems.Add(Format(SDT, "0.0") + "/" + Format(Tsub, "0"))
                                            lviitem.SubItems.Add(Format(NC, "0"))
                                            If (Tev <= 0) Then
                                                lviitem.SubItems.Add(Format(Tis, "0"))
                                            Else
                                                lviitem.SubItems.Add(Format(Tis, "0") + "[" + Format(Tev, "0.0K") + "]")
                                            End If
                                            lviitem.SubItems.Add(main.Datiprezzo.CollIn)
                                            lviitem.SubItems.Add(main.Datiprezzo.CollOut)
                                            lviitem.SubItems.Add(FrameType_str)
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.FrameThickness, "0.0"))
                                            lviitem.SubItems.Add(TubeType_str)
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.TubeThickness, "0.00"))
                                            lviitem.SubItems.Add(FinType_str)
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.FinsThickness, "0.00"))
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.SE, ""))
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.VI, ""))
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.ProfonditaTelaio, ""))
                                            lviitem.SubItems.Add(Format(main.Datiprezzo.TubiSaltati, ""))

                                            lswDim.Items.AddRange(New ListViewItem() {lviitem})

                                            ControlloSpessoreAlette = True

                                        End If

                                End Select

                            Else

                                ' Each known error code moves focus to the input it concerns.
                                ' Codes not listed here move no focus. In every case the sweep
                                ' continues.
                                If Res = 0 Then cboAirFlowVelDim.Focus()

                                If Res = 1 Then cboTwuFlowVelDim.Focus()

                                If Res = 2 Then txtHDim.Focus()

                                If Res = 3 Then txtLDim.Focus()

                                If Res = 7 Then txtAirFlowVelDim.Focus()

                                If Res = 8 Then txtTwuFlowVelDim.Focus()

                                If Res = 9 Then txtTiaDim.Focus()

                                If Res = 10 Then txtGliDim.Focus()

                                If Res = 100 Then cmdCalcDim.Focus()

                            End If

                        End If

                    Next

                End If

            Next

        Next

        ' Printing and copying are offered only when the sweep added at least one row.
        If (ControlloSpessoreAlette = True) Then

            cboPrintLanguage.Enabled = True
            cmdSendToPrinterDim.Enabled = True
            cmdCopyDim.Enabled = True

        Else

            cboPrintLanguage.Enabled = False
            cmdSendToPrinterDim.Enabled = False
            cmdCopyDim.Enabled = False

        End If

        ' Restores the controls disabled before the sweep. This runs whether the sweep finished,
        ' was stopped by the user, or found nothing.
        cmdEndDim.Enabled = True
        cmdCalcDim.Enabled = True
        cmdCalcDim.Cursor = Cursors.Default
        ProgressBarDimVer.Visible = False
        cmdCalcDim.Focus()

    End Sub

End Class
