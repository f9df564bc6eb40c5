Option Compare Text

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Condenser sizing, twin of CalcEVAP_DIM_Vallevan: for each row count, circuit count and
    ''' checked fin spacing the coil is rated with CalcCOND_Vallevan_ConAlfaI_e_KappaDPR, as the
    ''' verification does, and every coil that meets the demand of cboTuaQrDim is priced and listed
    ''' in lswDim in the condenser layout (tabCondDim in tabEvapCondHeatCoolDim_Click).
    ''' </summary>
    Private Sub CalcCOND_DIM_Vallevan()

        ' Set by the first accepted coil and never cleared during the run. It turns on the
        ' per-row-count prompt below and decides at the end whether print and copy are enabled.
        Dim RisultatoTrovato As Boolean = False
        Dim Accettata As Boolean
        ' Starts at 0, so no stop can happen before a coil has been accepted. It only becomes 7
        ' when the user answers No (MsgBoxResult.No) to the rows prompt.
        Dim RispostaRanghi As Single = 0
        Dim Res, Th, Tl, Tbp, Uv1Dimm, Tc, Te, Tsub, Tsur As Single
        Dim Altitude As Integer
        Dim QTOTreq, TUAreq, Dpa, Dpr, NcmaxDPR, Ncmin4, Nr, Dpc, Ne, CcrLoop As Single
        Dim ControlloPreventivoVallevan As String
        Dim QA, VA, DPA_aria, TUA, QTOT, QR, DPR_refr, CondDeltaT As Single
        Dim NC_Est As Integer
        ' Number of tubes left outside whole circuits for the current circuit count. It is passed
        ' to the rating and stored in the price data as TubiSaltati.
        Dim TubesSkipped As Single = 0
        ' Ccr and Ccr_max bound the fin spacings scanned, 1.4 to 5.0 in steps of 0.1. A spacing is
        ' only used when a checked, enabled checkbox has exactly that formatted text.
        Dim Ccr As Single = 1.4
        Dim Ccr_max As Single = 5
        ' Fin thickness passed to the first rating call of each pass. It is 0 on the very first
        ' pass and the entered thickness afterwards.
        Dim Ste As Single = 0
        Dim FinPitch As Single = 0
        ' NeOld starts at 0, so the first circuit count found (at least 1) always differs from it
        ' and is used.
        Dim NcminDPR, N1, NeOld As Integer
        Dim ResPrice As Single = 0
        Dim FrameType_str As String = Nothing
        Dim TubeType_str As String = Nothing
        Dim FinType_str As String = Nothing
        Dim TubeQuantity As Integer = 0

        ' Cleared at the start so the loop below runs. It is set when the user declines more rows
        ' and is tested once per row count.
        UscitaCalcoloDim = False

        ' Val returns 0 for non-numeric text. With a height of 0 there are 0 tubes per row, so N1
        ' is 0 and the circuit loop never runs. No coil is listed and no message is shown.
        Th = Val(txtHDim.Text)
        Tl = Val(txtLDim.Text)

        ' With fin type S, a length above 2500 stops the run before anything is cleared or
        ' disabled. Only the length box gets focus, and no message is shown.
        If (FinsDim = "S" And Tl > 2500) Then
            txtLDim.Focus()
            Exit Sub
        End If

        Tbp = Val(txtTiaDim.Text)
        Uv1Dimm = Val(txtAirFlowVelDim.Text)

        ' Tag 0: potenza richiesta (kW); Tag 1: temperatura aria in uscita richiesta.
        Select Case cboTuaQrDim.Tag
            Case 0
                QTOTreq = Val(txtTuaQrDim.Text)
                TUAreq = 0
            Case 1
                QTOTreq = 0
                TUAreq = Val(txtTuaQrDim.Text)
        End Select

        ' Altitude and the four condenser temperatures below are passed unchanged to every rating
        ' call. The temperatures are also echoed in the list columns.
        Altitude = Val(txtAltitudeDim.Text)

        Tc = Val(txtTcCondDim.Text)
        Te = Val(txtTeCondDim.Text)
        Tsub = Val(txtTsubCondDim.Text)
        Tsur = Val(txtTsurCondDim.Text)

        ' Controllo spessore alette sul passo più piccolo scelto, come nei calcoli gemelli.
        For CcrLoop = Ccr To Ccr_max Step 0.1

            ' The match is on text, so a checkbox caption must read exactly as Format(CcrLoop,
            ' "0.0") gives it, including the culture's decimal separator. Option Compare Text
            ' makes the comparison case-insensitive.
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
                ' Geometry figures are read for the plain Geom here because the thickness check
                ' uses Geom and not GeomDim.
                GetGeometricCharacteristics(GeometryDim, Dpa, Dpc, Geom, Dpr, TubeDim)

                ' A spacing of 0 is passed as the last argument, which asks SetFinThicknessStd for
                ' the standard value at this spacing. The entered thickness is compared against it
                ' only when the standard is smaller.
                SteStd = SetFinThicknessStd(Geom, FinsDim, CcrLoop, 0)

                If (SteStd < Val(txtFinThicknessDim.Text)) Then

                    ' Only the four language tags prompt. With any other tag, RispostaSpessore
                    ' stays 0 and the entered thickness is kept.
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

                    ' Answering No replaces the entered thickness with the standard one. Yes keeps
                    ' the entered value, which Ste then carries into every rating.
                    If (RispostaSpessore = 7) Then txtFinThicknessDim.Text = SteStd

                End If

                ' Setting the loop variable to the upper bound makes Next step past it. The check
                ' therefore runs for the smallest checked spacing only, and the scan ends.
                CcrLoop = Ccr_max

            End If

        Next

        ' Results of any earlier run are discarded before the new search. The geometry is read
        ' again here so that Dpa, Dpc and Dpr are loaded for the sizing loops, whether or not the
        ' check above matched anything.
        lswDim.Items.Clear()
        GetGeometricCharacteristics(GeometryDim, Dpa, Dpc, Geom, Dpr, TubeDim)

        ' End and Calc stay disabled for the whole search, because DoEvents below lets the form
        ' handle clicks while the loops run. Both are re-enabled after the loops.
        cmdEndDim.Enabled = False
        cmdCalcDim.Enabled = False
        cmdCalcDim.SendToBack()
        cmdCalcDim.Cursor = Cursors.WaitCursor

        ProgressBarDimVer.Visible = True
        ProgressBarDimVer.BringToFront()
        ProgressBarDimVer.Value = 0
        ProgressBarDimVer.Step = CInt(Dpc / 100)

        ' Dpc is the row limit for this geometry, so row counts go from 1 up to it. Within each
        ' row count every circuit count and spacing is tried, giving the list its order: rows
        ' ascending, then circuits ascending, then spacing from widest to narrowest.
        For Nr = 1 To Dpc

            Application.DoEvents()

            ' After the first accepted coil, each further row count asks before going on.
            ' Answering No sets the exit flag, which ends the search at once and keeps what is
            ' already listed.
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

            If RispostaRanghi = 7 Then UscitaCalcoloDim = True

            If UscitaCalcoloDim Then Exit For

            ' Progress is the share of row counts started. For example, with Dpc 8 and Nr 2 the
            ' bar shows CInt(25) = 25, and it reaches 100 at Nr = Dpc.
            ProgressBarDimVer.Value = CInt(Nr / Dpc * 100)

            ' Frame depth is 40 plus rows times row pitch, rounded up to the next multiple of 10.
            ' For example, Nr 3 and Dpr 22 give 106, then Ceiling(10.6) * 10 = 110. It is set per
            ' row count, before any coil is priced.
            main.Datiprezzo.ProfonditaTelaio = CInt(Math.Ceiling((40 + Nr * Dpr) / 10) * 10)

            ' Tubes per row are the height over the tube pitch and can be fractional. For example,
            ' Th 500 and Dpa 25 give 20.
            NcmaxDPR = Th / Dpa

            ' Minimum tubes per circuit is half of the row count rounded up to a multiple of 4. So
            ' 1–4 rows give 2, 5–8 give 4, and so on up to 21–24 giving 12. Above 24 no case
            ' matches and the previous value stays.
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

            ' N1 is the total tube count, rounded by CInt and then made even. For example, 20
            ' tubes per row over 3 rows give 60, while a product of 61 becomes 60.
            N1 = CInt(NcmaxDPR * Nr)

            N1 = IIf(N1 Mod 2 = 0, N1, N1 - 1)

            ' Tries even tubes-per-circuit counts from all tubes in one circuit down to the
            ' minimum. If N1 is below NcminDPR the loop does not run for this row count.
            For Ncmin4 = N1 To NcminDPR Step -2

                ' Circuits are the whole number of groups that fit. Because Ncmin4 shrinks, Ne can
                ' only stay the same or grow from one step to the next.
                Ne = Int(NcmaxDPR * Nr / Ncmin4)

                ' A grouping is used only if fewer than Nr tubes are left over and the circuit
                ' count is new. For example, with 60 tubes and 3 rows: 60 per circuit gives Ne 1
                ' with 0 left and is used; 58 gives Ne 1 again and is skipped; 30 gives Ne 2 and
                ' is used; 20 gives Ne 3 and is used.
                If (NcmaxDPR * Nr) - Ne * Ncmin4 < Nr And Ne <> NeOld Then

                    ' The remainder uses the unrounded tube product, so a fractional tubes-per-row
                    ' value gives a fractional remainder. CInt rounds it at the rating call.
                    TubesSkipped = (NcmaxDPR * Nr) - (Ne * Ncmin4)

                    NeOld = Ne

                    ' Since Ne never decreases in this loop, passing 84 circuits ends the circuit
                    ' search for the current row count.
                    If (Ne > 84) Then Exit For

                    ' Checked spacings are tried from the widest (5.0) down to the narrowest (1.4)
                    ' for each circuit count. Every match is rated and may be listed.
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

                            ' Prima chiamata con lo spessore della passata precedente (0 alla
                            ' prima), poi con lo spessore standard per questo passo.
                            Res = main.Calcola.CalcCOND_Vallevan_ConAlfaI_e_KappaDPR(True, GeometryDim, TubeDim, Th, Tl, Nr,
                                                                                     Val(Format(CcrLoop, "0.0")),
                                                                                     CInt(Ne), CInt(TubesSkipped),
                                                                                     FinsDim, Ste,
                                                                                     Tbp, Val(cboAirFlowVelDim.Tag), Uv1Dimm,
                                                                                     Tc, Te, Tsur, Tsub,
                                                                                     CInt(Val(cboRefrCondDim.Tag)), Altitude,
                                                                                     QA, VA, DPA_aria, TUA, QTOT, QR, DPR_refr,
                                                                                     GeomDim, NC_Est, A1Dim, 0, 0, CondDeltaT, 0)

                            ' From here on, Ste is the entered thickness. This holds for this
                            ' spacing's second call and for the first call of every later pass.
                            Ste = Val(txtFinThicknessDim.Text)

                            ' FinPitch is what SetFinThicknessStd returns for GeomDim, this
                            ' spacing and the entered thickness. It feeds the second rating, the
                            ' air pressure-drop factor, the price call and the FinsThickness
                            ' column.
                            FinPitch = SetFinThicknessStd(GeomDim, FinsDim, Val(Format(CcrLoop, "0.0")), Ste)

                            Res = main.Calcola.CalcCOND_Vallevan_ConAlfaI_e_KappaDPR(True, GeometryDim, TubeDim, Th, Tl, Nr,
                                                                                     Val(Format(CcrLoop, "0.0")),
                                                                                     CInt(Ne), CInt(TubesSkipped),
                                                                                     FinsDim, FinPitch,
                                                                                     Tbp, Val(cboAirFlowVelDim.Tag), Uv1Dimm,
                                                                                     Tc, Te, Tsur, Tsub,
                                                                                     CInt(Val(cboRefrCondDim.Tag)), Altitude,
                                                                                     QA, VA, DPA_aria, TUA, QTOT, QR, DPR_refr,
                                                                                     GeomDim, NC_Est, A1Dim, 0, 0, CondDeltaT, 0)

                            ' Only -1 counts as a valid rating. Any other code skips this
                            ' candidate, may move focus to the offending input, and the search
                            ' goes on.
                            If Res = -1 Then

                                ' The air pressure drop from the rating is scaled by a factor that
                                ' depends on thickness and spacing. This happens before acceptance
                                ' and display, so the list shows the scaled value.
                                DPA_aria = DPA_aria * DPAKappaSpessoreAletta(FinPitch, Val(Format(CcrLoop, "0.0")))

                                ' Accettata con almeno il 90% della potenza (Tag 0) o della
                                ' temperatura aria in uscita (Tag 1) richiesta, e DPR sotto 50 kPa
                                ' come per l'evaporatore. Un Tag diverso non accetta nulla.
                                Select Case cboTuaQrDim.Tag
                                    Case 0
                                        ' For example, a demand of 20 kW accepts QTOT 18.0 but not
                                        ' 17.9, and either is rejected if DPR_refr is 50 or more.
                                        Accettata = (QTOT >= QTOTreq * 0.9) And (DPR_refr < 50)
                                    Case 1
                                        Accettata = (TUA >= TUAreq * 0.9) And (DPR_refr < 50)
                                    Case Else
                                        Accettata = False
                                End Select

                                If Accettata Then

                                    ' Accepted coils are listed in the order found, with no
                                    ' sorting and no limit on how many are listed.
                                    If Not RisultatoTrovato Then RisultatoTrovato = True

                                    ' Product code. With NC_Est 20, Nr 3, spacing 2.5, Tl 1200 and
                                    ' Ne 6, the text after GeomDim reads " CXX 20 03 25 1200 06",
                                    ' followed directly by FinsDim.
                                    ControlloPreventivoVallevan = GeomDim +
                                                                  " CXX " +
                                                                  Format(NC_Est, "00 ") +
                                                                  Format(Nr, "00 ") +
                                                                  Format(CcrLoop * 10, "00 ") +
                                                                  Format(Tl, "0000 ") +
                                                                  Format(Ne, "00") +
                                                                  FinsDim

                                    ' main.Datiprezzo is shared and is overwritten for each
                                    ' accepted coil. After the run it holds the last coil listed,
                                    ' plus the frame depth of the last row count reached.
                                    main.Datiprezzo.TipoRefr = cboRefrCondDim.Text
                                    main.Datiprezzo.Geom = GeomDim
                                    main.Datiprezzo.Funzionamento = "C"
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
                                    ' Side bend and cover bend are 40 for the six listed
                                    ' geometries (with or without R) and 30 otherwise. Option
                                    ' Compare Text makes these comparisons case-insensitive.
                                    main.Datiprezzo.PiegaSpalla = IIf((GeomDim = "1026") Or (GeomDim = "1026R") Or (GeomDim = "1226") Or (GeomDim = "1226R") Or (GeomDim = "1235") Or (GeomDim = "1235R"), 40, 30)
                                    main.Datiprezzo.NumeroPiegheSpalle = 4
                                    main.Datiprezzo.PiegaCoperchio = IIf((GeomDim = "1026") Or (GeomDim = "1026R") Or (GeomDim = "1226") Or (GeomDim = "1226R") Or (GeomDim = "1235") Or (GeomDim = "1235R"), 40, 30)
                                    main.Datiprezzo.NumeroPiegheCoperchi = 4
                                    ' Frame material maps Fe to Z, Al to AL and Cu to CO,
                                    ' case-insensitively. Any other text gives an empty code.
                                    main.Datiprezzo.MaterialeTelaio = IIf(cboMatDim.Text = "Fe", "Z", IIf(cboMatDim.Text = "Al", "AL", IIf(cboMatDim.Text = "Cu", "CO", "")))

                                    main.Datiprezzo.FinsThickness = FinPitch

                                    ' The list row below shows the same string, thickness
                                    ' and quantity variables that are passed here.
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

                                    ' When pricing is off, the coil is still listed, with a price
                                    ' of 0.
                                    If Not (P_enabled) Then ResPrice = 0

                                    ' Colonne come nel layout del condensatore: TC/TU e TE/TS in
                                    ' 11 e 12, DPR in 14 con [delta K] se positivo, 15 vuota.
                                    Dim lviitem = New ListViewItem(Format(ResPrice, "0"))
                                    lviitem.SubItems.Add(ControlloPreventivoVallevan)
                                    lviitem.SubItems.Add(Format(Nr, "0"))
                                    lviitem.SubItems.Add(Format(CcrLoop, "0.0"))
                                    lviitem.SubItems.Add(Format(Ne, "0"))
                                    ' With the third choice in cboAirFlowVelDim, the entered
                                    ' velocity is shown in place of the air flow QA.
                                    If (cboAirFlowVelDim.SelectedIndex = 2) Then
                                        lviitem.SubItems.Add(Format(Uv1Dimm, "0"))
                                    Else
                                        lviitem.SubItems.Add(Format(QA, "0"))
                                    End If
                                    lviitem.SubItems.Add(Format(VA, "0.00"))
                                    lviitem.SubItems.Add(Format(DPA_aria, "0"))
                                    lviitem.SubItems.Add(Format(Tbp, "0.0"))
                                    lviitem.SubItems.Add(Format(TUA, "0.0"))
                                    lviitem.SubItems.Add(Format(QTOT, "0.00"))
                                    lviitem.SubItems.Add(Format(Tc, "0.0") + "/" + Format(Tsub, "0"))
                                    lviitem.SubItems.Add(Format(Te, "0.0") + "/" + Format(Tsur, "0"))
                                    lviitem.SubItems.Add(Format(QR, "0"))
                                    ' The condensing temperature difference is appended only when
                                    ' positive. For example, DPR 35 and 1.24 K show as "35[1.2K]",
                                    ' since K is a literal in the format.
                                    If (CondDeltaT <= 0) Then
                                        lviitem.SubItems.Add(Format(DPR_refr, "0"))
                                    Else
                                        lviitem.SubItems.Add(Format(DPR_refr, "0") + "[" + Format(CondDeltaT, "0.0K") + "]")
                                    End If
                                    lviitem.SubItems.Add("")
                                    lviitem.SubItems.Add(main.Datiprezzo.CollIn)
                                    lviitem.SubItems.Add(main.Datiprezzo.CollOut)
                                    lviitem.SubItems.Add(FrameType_str)
                                    lviitem.SubItems.Add(Format(main.Datiprezzo.FrameThickness, "0.0"))
                                    lviitem.SubItems.Add(TubeType_str)
                                    lviitem.SubItems.Add(Format(main.Datiprezzo.TubeThickness, "0.00"))
                                    lviitem.SubItems.Add(FinType_str)
                                    lviitem.SubItems.Add(Format(main.Datiprezzo.FinsThickness, "0.00"))
                                    ' An empty format string gives the value's default text. The
                                    ' same applies to the last four columns.
                                    lviitem.SubItems.Add(Format(main.Datiprezzo.SE, ""))
                                    lviitem.SubItems.Add(Format(main.Datiprezzo.VI, ""))
                                    lviitem.SubItems.Add(Format(main.Datiprezzo.ProfonditaTelaio, ""))
                                    lviitem.SubItems.Add(Format(main.Datiprezzo.TubiSaltati, ""))

                                    lswDim.Items.AddRange(New ListViewItem() {lviitem})

                                End If

                            Else

                                ' Each failure code moves focus to the input tied to it, and 100
                                ' moves it to the Calc button. Other codes move nothing. Because
                                ' the search continues, the last failing candidate decides where
                                ' focus ends up.
                                If Res = 0 Then cboAirFlowVelDim.Focus()

                                If Res = 1 Then cboRefrCondDim.Focus()

                                If Res = 2 Then txtHDim.Focus()

                                If Res = 3 Then txtLDim.Focus()

                                If Res = 7 Then txtAirFlowVelDim.Focus()

                                If Res = 8 Then txtTeCondDim.Focus()

                                If Res = 9 Then txtTsurCondDim.Focus()

                                If Res = 10 Then txtTsubCondDim.Focus()

                                If Res = 11 Then txtTeCondDim.Focus()

                                If Res = 12 Then txtTcCondDim.Focus()

                                If Res = 100 Then cmdCalcDim.Focus()

                            End If

                        End If

                    Next

                End If

            Next

        Next

        ' Print language, print and copy are usable only when at least one coil was accepted in
        ' this run.
        If RisultatoTrovato Then

            cboPrintLanguage.Enabled = True
            cmdSendToPrinterDim.Enabled = True
            cmdCopyDim.Enabled = True

        Else

            cboPrintLanguage.Enabled = False
            cmdSendToPrinterDim.Enabled = False
            cmdCopyDim.Enabled = False

        End If

        ' The controls disabled before the search are restored whether the run finished, was
        ' stopped by the user, or found nothing.
        cmdEndDim.Enabled = True
        cmdCalcDim.Enabled = True
        cmdCalcDim.Cursor = Cursors.Default
        ProgressBarDimVer.Visible = False
        cmdCalcDim.Focus()

    End Sub

End Class
