' Searches coil configurations over rows, tubes per circuit and checked fin spacings, and lists
' every priced candidate that meets the entered target. CalcHEAT_Vallevan reads the inputs from
' the form and checks the entered fin thickness against the standard for the smallest checked
' spacing. It then rates each combination through main.Calcola.CalcHEAT_Vallevan. A candidate
' whose Q (or Tao) reaches 90% of the target, with DPW within MaxDropPadDim, is written into the
' shared main.Datiprezzo record, priced through main.CalcolaPrezzo.PriceSingle and added to
' lswDim. The form-level flag UscitaCalcoloDim is cleared at the start and checked once per row
' count, so setting it stops the search there.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form
#Region "Code"

    ''' <summary>
    ''' Runs on the UI thread and yields through Application.DoEvents once per row count. It depends
    ''' on form fields set elsewhere, such as GeometryDim, TubeDim, FinsDim, Geom, GeomDim, A1Dim
    ''' and P_enabled. It also depends on the check boxes cb14Dim to cb50Dim, whose text is matched
    ''' against a value formatted with one decimal, such as "2.1". Its output is the rows in lswDim
    ''' and the enabled state of the print and copy controls.
    ''' </summary>
    Private Sub CalcHEAT_DIM_Vallevan()


        ' Holds the last continue-prompt answer as a number. Starting at 0, which is not vbNo, the
        ' search runs on until the user answers No. A Yes leaves it different from No, so each
        ' later row count asks again.
        Dim Answer As Single = 0

        ' Result of the rating call: -1 lets the candidate be tested against the targets, and the
        ' other values handled near the end only move focus to an input.
        Dim Esito As Single
        Dim Hdim As Single
        Dim Ldim As Single
        Dim Tui As Single
        Dim AirFlowVelDim As Single
        ' Mode of TwuFlowVelDim, taken from the combo's Tag; mode 3 is rewritten to 0 below.
        Dim TwuFlowVelDimType As Integer
        Dim TwuFlowVelDim As Single
        Dim Qrequiredn As Single
        Dim Qrequiredo As Single
        Dim GliDim As Single
        Dim MaxDropPadDim As Single
        ' Val returns a Double, which is rounded to a whole number when stored here.
        Dim Altitude As Integer
        Dim A1 As Single
        Dim RowStep As Single
        Dim TubesPerFeetTubes As Single
        Dim Circ As Single
        Dim Tin As Single
        Dim CalcParametric As Single
        Dim Sigla As String
        ' This group (AirFlow through Tw) is filled by each rating call and then shown in the
        ' result row.
        Dim AirFlow As Single
        Dim AirVel As Single
        Dim DPA As Single
        Dim Tao As Single
        Dim Q As Single
        Dim MassFlowW As Single
        Dim WaterVel As Single
        Dim DPW As Single
        Dim Tw As Single
        Dim TubesPerRow As Integer
        ' Filled by the rating call and shown in the last column of each result row.
        Dim Msg As String = ""
        Dim Kappa As Single

        Dim SkippedTubes As Single = 0
        ' Both spacing loops scan from 1.4 to 5.0 in 0.1 steps, so a check box whose text lies
        ' outside that range is never matched.
        Dim FinSpacingMin As Single = 1.4
        Dim FinSpacingMax As Single = 5
        ' Entered fin thickness. It is 0 for the first rating call, then read from
        ' txtFinThicknessDim after each first call.
        Dim FinSpacing As Single = 0
        ' Standard thickness for the current geometry and spacing. It is used by the second
        ' rating, the DPA correction and the price.
        Dim Finsp As Single = 0

        ' TubesMin is the smallest tubes-per-circuit tried for the current row count, Tubes is the
        ' even per-row count the circuit search starts from, and Circuits is the circuit count of
        ' the last kept split.
        Dim TubesMin As Integer
        Dim Tubes As Integer
        Dim Circuits As Integer
        ' The row count loop variables are Single, so they are formatted with "0" or "00" wherever
        ' they are displayed or put into Sigla.
        Dim i, j As Single
        Dim SaltedTubes As Single

        Dim Prezzo As Single = 0

        Dim ResultG As String = Nothing
        Dim ResultW As String = Nothing
        Dim ResultA As String = Nothing
        Dim ResultR As String = Nothing
        Dim ResultP As String = Nothing
        Dim ResultCnt As String = Nothing
        Dim ResultPREa As String = Nothing
        Dim ResultEXP As String = Nothing
        Dim ResultFIS As String = Nothing
        Dim Price_ext_1 As String = Nothing
        Dim Price_ext_2 As String = Nothing
        Dim Price_ext_3 As String = Nothing
        Dim Price_ext_3B As String = Nothing

        ' Passed as the last argument of PriceSingle.
        Dim PriceMsg As Integer = 0

        ' Becomes True with the first accepted candidate; from then on, every new row count begins
        ' with a continue prompt.
        Dim EventuiDoppi As Boolean = False
        ' True once any row has been added; at the end it decides whether print and copy are
        ' enabled.
        Dim Trovato As Boolean = False

        ' Cleared here so that a stop left over from an earlier run does not end this one at its
        ' first row.
        UscitaCalcoloDim = False

        ' Val reads the leading number of each box and gives 0 for text that does not start with
        ' one, so an empty input reaches the calculation as 0 instead of raising an error.
        Hdim = Val(txtHDim.Text)
        Ldim = Val(txtLDim.Text)
        ' A length over 2500 with FinsDim "S" (either case, under Option Compare Text) stops
        ' before the list or any button is touched; only focus moves to the length box.
        If FinsDim = "S" And Ldim > 2500 Then
            txtLDim.Focus()
            Exit Sub
        End If
        Tui = Val(txtTiaDim.Text)
        AirFlowVelDim = Val(txtAirFlowVelDim.Text)
        ' With Tag 0 the entry is tested against Q, and with Tag 1 against Tao. Any other Tag
        ' leaves both targets at 0, and the acceptance Select below then adds no rows.
        Select Case cboTuaQrDim.Tag
            Case 0
                Qrequiredn = Val(txtTuaQrDim.Text)
                Qrequiredo = 0
            Case 1
                Qrequiredn = 0
                Qrequiredo = Val(txtTuaQrDim.Text)
        End Select
        Altitude = Val(txtAltitudeDim.Text)
        Tin = Val(txtTwiDim.Text)
        TwuFlowVelDim = Val(txtTwuFlowVelDim.Text)
        TwuFlowVelDimType = Val(cboTwuFlowVelDim.Tag)
        ' Mode 3 makes the entry relative to Tin. For example, with Tin 80 and an entry of 10, the
        ' calculation receives 70 in mode 0.
        If TwuFlowVelDimType = 3 Then
            TwuFlowVelDimType = 0
            TwuFlowVelDim = Tin - Val(txtTwuFlowVelDim.Text)
        End If
        GliDim = Val(txtGliDim.Text)
        ' Upper limit on DPW for a candidate to be accepted.
        MaxDropPadDim = Val(txtMaxDPWDim.Text)


        ' This pre-check loop scans upward and stops at the first checked, enabled box whose text
        ' equals Kappa formatted to one decimal. Formatting hides the drift from adding 0.1 to a
        ' Single, so a box reading "2.1" still matches. Setting Kappa to FinSpacingMax inside the
        ' branch makes Next step past the limit, so only the smallest selected value is checked.
        For Kappa = FinSpacingMin To FinSpacingMax Step 0.1

            If cb50Dim.Checked = True And cb50Dim.Enabled = True And cb50Dim.Text = Format(Kappa, "0.0") Or
                    cb48Dim.Checked = True And cb48Dim.Enabled = True And cb48Dim.Text = Format(Kappa, "0.0") Or
                    cb45Dim.Checked = True And cb45Dim.Enabled = True And cb45Dim.Text = Format(Kappa, "0.0") Or
                    cb42Dim.Checked = True And cb42Dim.Enabled = True And cb42Dim.Text = Format(Kappa, "0.0") Or
                    cb40Dim.Checked = True And cb40Dim.Enabled = True And cb40Dim.Text = Format(Kappa, "0.0") Or
                    cb38Dim.Checked = True And cb38Dim.Enabled = True And cb38Dim.Text = Format(Kappa, "0.0") Or
                    cb36Dim.Checked = True And cb36Dim.Enabled = True And cb36Dim.Text = Format(Kappa, "0.0") Or
                    cb32Dim.Checked = True And cb32Dim.Enabled = True And cb32Dim.Text = Format(Kappa, "0.0") Or
                    cb30Dim.Checked = True And cb30Dim.Enabled = True And cb30Dim.Text = Format(Kappa, "0.0") Or
                    cb28Dim.Checked = True And cb28Dim.Enabled = True And cb28Dim.Text = Format(Kappa, "0.0") Or
                    cb25Dim.Checked = True And cb25Dim.Enabled = True And cb25Dim.Text = Format(Kappa, "0.0") Or
                    cb23Dim.Checked = True And cb23Dim.Enabled = True And cb23Dim.Text = Format(Kappa, "0.0") Or
                    cb21Dim.Checked = True And cb21Dim.Enabled = True And cb21Dim.Text = Format(Kappa, "0.0") Or
                    cb20Dim.Checked = True And cb20Dim.Enabled = True And cb20Dim.Text = Format(Kappa, "0.0") Or
                    cb19Dim.Checked = True And cb19Dim.Enabled = True And cb19Dim.Text = Format(Kappa, "0.0") Or
                    cb18Dim.Checked = True And cb18Dim.Enabled = True And cb18Dim.Text = Format(Kappa, "0.0") Or
                    cb17Dim.Checked = True And cb17Dim.Enabled = True And cb17Dim.Text = Format(Kappa, "0.0") Or
                    cb16Dim.Checked = True And cb16Dim.Enabled = True And cb16Dim.Text = Format(Kappa, "0.0") Or
                    cb15Dim.Checked = True And cb15Dim.Enabled = True And cb15Dim.Text = Format(Kappa, "0.0") Or
                    cb14Dim.Checked = True And cb14Dim.Enabled = True And cb14Dim.Text = Format(Kappa, "0.0") Then

                ' Reset on each entry; Code stays 0 when no prompt is shown.
                Dim FinSpacingSTD As Single = 0
                Dim Code As Integer = 0
                ' This check uses the sizing tab's pattern, tube and fin type, as the sizing
                ' below does.
                GetGeometricCharacteristics(GeometryDim, A1, TubesPerFeetTubes, Geom, RowStep, TubeDim)
                ' The last argument is 0 here, where the sizing loop passes the entered thickness
                ' instead.
                FinSpacingSTD = SetFinThicknessStd(Geom, FinsDim, Kappa, 0)

                ' Only an entered thickness above the standard brings up the prompt; an equal or
                ' smaller one passes silently. A language tag other than the four listed shows
                ' nothing and leaves Code at 0, so the entered value is kept.
                If FinSpacingSTD < Val(txtFinThicknessDim.Text) Then
                    Select Case tsddbLanguage.Tag
                        Case "IT"
                            Code = MsgBox("Spessore alette inserito non è quello standard!" & vbLf & vbLf & "Si vuole continuare?", MsgBoxStyle.YesNo)
                        Case "DE"
                            Code = MsgBox("Eingesetzte Lamellenwandstärke ist nicht Standard!" & vbLf & vbLf & "Möchten Sie fortfahren?", MsgBoxStyle.YesNo)
                        Case "FR"
                            Code = MsgBox("Epaisseur ailettes inséré n'est pas le standard!" & vbLf & vbLf & "Voulez-vous continuer?", MsgBoxStyle.YesNo)
                        Case "UK"
                            Code = MsgBox("Fin spacing entered is not standard!" & vbLf & vbLf & "Do you want to continue?", MsgBoxStyle.YesNo)
                    End Select

                    ' No writes the standard value back into the box, which the sizing later reads
                    ' as FinSpacing; Yes keeps the entry.
                    If Code = vbNo Then
                        txtFinThicknessDim.Text = FinSpacingSTD
                    End If
                    ' Ends the pre-check after this value.
                    Kappa = FinSpacingMax
                Else
                    Kappa = FinSpacingMax
                End If
            End If

        Next

        ' Cleared before the search so the list holds only this run's candidates.
        lswDim.Items.Clear()

        ' A1 divides Hdim into tubes per row, TubesPerFeetTubes bounds the row count, and RowStep
        ' is used per row in ProfonditaTelaio.
        GetGeometricCharacteristics(GeometryDim, A1, TubesPerFeetTubes, Geom, RowStep, TubeDim)

        j = 1

        ' These stay disabled while the loop yields to DoEvents, so a click cannot start a second
        ' run or reach the end command mid-search. They are re-enabled after the loops, including
        ' when the user stops early.
        cmdEndDim.Enabled = False
        cmdCalcDim.Enabled = False
        cmdCalcDim.SendToBack()
        cmdCalcDim.Cursor = Cursors.WaitCursor

        ' The progress bar is brought in front of the calculate button, which was sent behind it
        ' above.
        ProgressBarDimVer.Visible = True
        ProgressBarDimVer.BringToFront()
        ProgressBarDimVer.Value = 0
        ProgressBarDimVer.Step = CInt(TubesPerFeetTubes / 100)

        ' Row counts run upward from 1, so rows are added to the list in rising row order.
        For i = j To TubesPerFeetTubes

            ' Lets the form repaint the progress bar and handle pending events once per row count.
            Application.DoEvents()

            ' After the first accepted candidate, each new row count asks whether to go on with i
            ' rows, in the language chosen by tsddbLanguage.Tag.
            If EventuiDoppi Then
                Select Case tsddbLanguage.Tag
                    Case "IT"
                        Answer = MsgBox("Continue con " & Format(i, "0") & " ranghi?", MsgBoxStyle.YesNo)
                    Case "DE"
                        Answer = MsgBox("Mit " & Format(i, "0") & " Rohrreihen weitergehen?", MsgBoxStyle.YesNo)
                    Case "FR"
                        Answer = MsgBox("Continuer avec " & Format(i, "0") & " rangs?", MsgBoxStyle.YesNo)
                    Case "UK"
                        Answer = MsgBox("Continue with " & Format(i, "0") & " rows?", MsgBoxStyle.YesNo)
                End Select
            End If
            If Answer = vbNo Then
                UscitaCalcoloDim = True
            End If
            ' The exit is taken before any work for row count i, so a No keeps the results already
            ' listed.
            If UscitaCalcoloDim Then Exit For

            ' Percent of the row range done; for example, i = 3 of 12 gives 25.
            ProgressBarDimVer.Value = CInt(i / TubesPerFeetTubes * 100)
            ' Provisional ProfonditaTelaio from the row count: with RowStep 25 and i = 3, (40 +
            ' 75) / 10 rounds up to 12, giving 120. Accepted candidates recompute it from CollIn
            ' and CollOut.
            main.Datiprezzo.ProfonditaTelaio = Math.Ceiling((40 + i * RowStep) / 10) * 10

            ' Not rounded: Hdim 610 and A1 25 give 24.4, and the circuit split below multiplies
            ' this value by i.
            CalcParametric = Hdim / A1
            ' TubesMin grows by 2 for every 4 rows, from 2 at 1 to 4 rows up to 12 at 21 to 24
            ' rows. Above 24 rows no case matches, so TubesMin keeps the 12 set on the earlier
            ' pass.
            Select Case i
                Case Is <= 4
                    TubesMin = 2
                Case Is <= 8
                    TubesMin = 4
                Case Is <= 12
                    TubesMin = 6
                Case Is <= 16
                    TubesMin = 8
                Case Is <= 20
                    TubesMin = 10
                Case Is <= 24
                    TubesMin = 12
            End Select
            ' Storing the Single in the Integer rounds to the nearest value, with halves going to
            ' the even number: 24.4 gives 24 and 24.6 gives 25. The next line then takes 1 off an
            ' odd count, so 25 becomes 24.
            Tubes = CalcParametric
            Tubes = IIf(Tubes Mod 2 = 0, Tubes, Tubes - 1)

            ' Tubes per circuit run from the even per-row count down to TubesMin in steps of 2, so
            ' the circuit count rises as the loop goes on. When Tubes is below TubesMin, nothing
            ' is tried for this row count.
            For SaltedTubes = Tubes To TubesMin Step -2
                ' Circuits are the whole number of SaltedTubes groups in the CalcParametric * i
                ' tubes of the coil. Example: 24 per row, 3 rows and 14 per circuit give Int(72 /
                ' 14) = 5 circuits.
                Circ = Int(CalcParametric * i / SaltedTubes)
                ' A split is kept only when the leftover tubes are fewer than the rows and Circ
                ' differs from the last kept count. Circuits is not reset between row counts, so a
                ' count equal to the one last kept in the previous row count is also skipped. With
                ' 72 tubes and 3 rows: 24 per circuit gives 3 circuits with 0 left and is kept, 22
                ' and 20 give 3 again and are skipped, and 18 gives 4 with 0 left and is kept.
                If (CalcParametric * i - Circ * SaltedTubes) < i And Not (Circ = Circuits) Then

                    ' Tubes left outside any circuit, fewer than the rows. In the example above
                    ' this is 72 - 5 * 14 = 2.
                    SkippedTubes = CalcParametric * i - Circ * SaltedTubes
                    Circuits = Circ
                    ' For each kept split, values are tried from the widest to the narrowest using
                    ' the same box match as the pre-check. Unlike the pre-check, this loop visits
                    ' every selected value.
                    For Kappa = FinSpacingMax To FinSpacingMin Step -0.1

                        If cb50Dim.Checked = True And cb50Dim.Enabled = True And cb50Dim.Text = Format(Kappa, "0.0") Or
                            cb48Dim.Checked = True And cb48Dim.Enabled = True And cb48Dim.Text = Format(Kappa, "0.0") Or
                            cb45Dim.Checked = True And cb45Dim.Enabled = True And cb45Dim.Text = Format(Kappa, "0.0") Or
                            cb42Dim.Checked = True And cb42Dim.Enabled = True And cb42Dim.Text = Format(Kappa, "0.0") Or
                            cb40Dim.Checked = True And cb40Dim.Enabled = True And cb40Dim.Text = Format(Kappa, "0.0") Or
                            cb38Dim.Checked = True And cb38Dim.Enabled = True And cb38Dim.Text = Format(Kappa, "0.0") Or
                            cb36Dim.Checked = True And cb36Dim.Enabled = True And cb36Dim.Text = Format(Kappa, "0.0") Or
                            cb32Dim.Checked = True And cb32Dim.Enabled = True And cb32Dim.Text = Format(Kappa, "0.0") Or
                            cb30Dim.Checked = True And cb30Dim.Enabled = True And cb30Dim.Text = Format(Kappa, "0.0") Or
                            cb28Dim.Checked = True And cb28Dim.Enabled = True And cb28Dim.Text = Format(Kappa, "0.0") Or
                            cb25Dim.Checked = True And cb25Dim.Enabled = True And cb25Dim.Text = Format(Kappa, "0.0") Or
                            cb23Dim.Checked = True And cb23Dim.Enabled = True And cb23Dim.Text = Format(Kappa, "0.0") Or
                            cb21Dim.Checked = True And cb21Dim.Enabled = True And cb21Dim.Text = Format(Kappa, "0.0") Or
                            cb20Dim.Checked = True And cb20Dim.Enabled = True And cb20Dim.Text = Format(Kappa, "0.0") Or
                            cb19Dim.Checked = True And cb19Dim.Enabled = True And cb19Dim.Text = Format(Kappa, "0.0") Or
                            cb18Dim.Checked = True And cb18Dim.Enabled = True And cb18Dim.Text = Format(Kappa, "0.0") Or
                            cb17Dim.Checked = True And cb17Dim.Enabled = True And cb17Dim.Text = Format(Kappa, "0.0") Or
                            cb16Dim.Checked = True And cb16Dim.Enabled = True And cb16Dim.Text = Format(Kappa, "0.0") Or
                            cb15Dim.Checked = True And cb15Dim.Enabled = True And cb15Dim.Text = Format(Kappa, "0.0") Or
                            cb14Dim.Checked = True And cb14Dim.Enabled = True And cb14Dim.Text = Format(Kappa, "0.0") Then

                            ' The Esito of this call is replaced by the next call. This call runs
                            ' before SetFinThicknessStd, which reads GeomDim, one of its arguments.
                            ' On the first pass FinSpacing is still 0.
                            Esito = main.Calcola.CalcHEAT_Vallevan(True, GeometryDim, TubeDim, Hdim, Ldim, i, Val(Format(Kappa, "0.0")), Circ, SkippedTubes, FinsDim, FinSpacing,
                                                                  Tui, Val(cboAirFlowVelDim.Tag), AirFlowVelDim, Tin, TwuFlowVelDimType, TwuFlowVelDim, GliDim, Altitude,
                                                                  AirFlow, AirVel, DPA, Tao, Q, MassFlowW, WaterVel, DPW, Tw, Msg, GeomDim, TubesPerRow, A1Dim)
                            ' Read after the first call, so the box value (possibly reset to the
                            ' standard by the pre-check) is the thickness standardized for this
                            ' Kappa.
                            FinSpacing = Val(txtFinThicknessDim.Text)
                            Finsp = SetFinThicknessStd(GeomDim, FinsDim, Val(Format(Kappa, "0.0")), FinSpacing)

                            ' This rating, made with the standard thickness, decides acceptance
                            ' and fills the values shown in the row.
                            Esito = main.Calcola.CalcHEAT_Vallevan(True, GeometryDim, TubeDim, Hdim, Ldim, i, Val(Format(Kappa, "0.0")), Circ, SkippedTubes, FinsDim, Finsp,
                                                                  Tui, Val(cboAirFlowVelDim.Tag), AirFlowVelDim, Tin, TwuFlowVelDimType, TwuFlowVelDim, GliDim, Altitude,
                                                                  AirFlow, AirVel, DPA, Tao, Q, MassFlowW, WaterVel, DPW, Tw, Msg, GeomDim, TubesPerRow, A1Dim)
                            ' On success, DPA is multiplied by the factor DPAKappaSpessoreAletta
                            ' returns for this thickness and Kappa before the targets are tested
                            ' and the row is shown.
                            If Esito = -1 Then
                                DPA = DPA * DPAKappaSpessoreAletta(Finsp, Val(Format(Kappa, "0.0")))

                                Select Case cboTuaQrDim.Tag
                                    Case 0
                                        ' Accepts down to 90% of the target with DPW within the
                                        ' limit; for example, with a target of 20, a Q of 18 or
                                        ' more passes.
                                        If Q >= Qrequiredn * 0.9 And DPW <= MaxDropPadDim Then
                                            ' Arms the continue prompt for the next row count.
                                            If EventuiDoppi = False Then EventuiDoppi = True
                                            ' Sigla is GeomDim, " WXX ", then tubes per row, rows,
                                            ' Kappa times ten, length and circuits as zero-padded
                                            ' numbers, then FinsDim. For example, "1026", 24
                                            ' tubes, 3 rows, 2.1, length 1200, 5 circuits and "S"
                                            ' give "1026 WXX 24 03 21 1200 05S".
                                            Sigla = GeomDim & " WXX " & Format(TubesPerRow, "00 ") & Format(i, "00 ") &
                                                Format(Kappa * 10, "00 ") & Format(Ldim, "0000 ") & Format(Circ, "00") & FinsDim
                                            ' main.Datiprezzo is shared and read by PriceSingle.
                                            ' Each field set here is overwritten for every
                                            ' accepted candidate, while fields not set here, such
                                            ' as Spezzoni, pass on whatever value they already
                                            ' hold.
                                            main.Datiprezzo.TipoRefr = "ALTRO"
                                            main.Datiprezzo.Geom = GeomDim
                                            main.Datiprezzo.Funzionamento = "W"
                                            main.Datiprezzo.Flusso = "O1"
                                            main.Datiprezzo.TubiPerRango = TubesPerRow
                                            main.Datiprezzo.Ranghi = i
                                            main.Datiprezzo.TubiSaltati = SkippedTubes
                                            main.Datiprezzo.PassoAlette = CInt(Kappa * 10)
                                            main.Datiprezzo.Lunghezza = Ldim
                                            main.Datiprezzo.Circuiti = Circ
                                            main.Datiprezzo.Circuitazioni = 1
                                            main.Datiprezzo.FinsType = FinsDim
                                            main.Datiprezzo.NumeroSpalle = 2
                                            main.Datiprezzo.NumeroCoperchi = 2
                                            main.Datiprezzo.NumeroConvogliatori = 0
                                            main.Datiprezzo.NumeroPiegheBatteria = 0
                                            main.Datiprezzo.SpessoreCurvette = 0
                                            main.Datiprezzo.SpessoreTelaio = 2
                                            ' CollIn depends on the circuit count: 5 circuits give
                                            ' 22, 14 give 28, and 201 give 146. CollOut is then
                                            ' set to the same value.
                                            Select Case Circ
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
                                            ' ProfonditaTelaio is rounded up to a multiple of 10:
                                            ' 3 rows at RowStep 25 with CollIn and CollOut of 22
                                            ' give 50 + 44 = 94, so 100. The next line replaces a
                                            ' result below CollIn plus CollOut with that sum plus
                                            ' 30, also rounded up to 10.
                                            main.Datiprezzo.ProfonditaTelaio = Math.Ceiling(((i - 1) * RowStep + Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut)) / 10) * 10
                                            If main.Datiprezzo.ProfonditaTelaio < Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut) Then main.Datiprezzo.ProfonditaTelaio = Math.Ceiling((Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut) + 30) / 10) * 10
                                            ' PiegaSpalla and PiegaCoperchio are 40 for the six
                                            ' listed GeomDim values and 30 otherwise. Option
                                            ' Compare Text makes "1026r" match as well.
                                            main.Datiprezzo.PiegaSpalla = IIf(GeomDim = "1026" Or GeomDim = "1026R" Or GeomDim = "1226" Or GeomDim = "1226R" Or _
                                                GeomDim = "1235" Or GeomDim = "1235R", 40, 30)
                                            main.Datiprezzo.NumeroPiegheSpalle = 4
                                            main.Datiprezzo.PiegaCoperchio = IIf(GeomDim = "1026" Or GeomDim = "1026R" Or GeomDim = "1226" Or GeomDim = "1226R" Or _
                                                GeomDim = "1235" Or GeomDim = "1235R", 40, 30)
                                            main.Datiprezzo.NumeroPiegheCoperchi = 4
                                            ' Fe gives Z, Al gives AL and Cu gives CO; any other
                                            ' cboMatDim text gives an empty MaterialeTelaio.
                                            main.Datiprezzo.MaterialeTelaio = IIf(cboMatDim.Text = "Fe", "Z", IIf(cboMatDim.Text = "Al", "AL", IIf(cboMatDim.Text = "Cu", "CO", "")))
                                            main.Datiprezzo.FinsThickness = Finsp
                                            ' Prices the candidate from the record plus fixed
                                            ' options. The row below shows Price_ext_2,
                                            ' Price_ext_3, Price_ext_3B and the record's
                                            ' thickness, SE and VI fields as they stand after this
                                            ' call.
                                            Prezzo = main.CalcolaPrezzo.PriceSingle("ESTERO", 1, main.Datiprezzo.TipoRefr, "", "NO", "Gabbia", "AUTO", 120, main.Datiprezzo.Geom, main.Datiprezzo.Funzionamento, main.Datiprezzo.Flusso, main.Datiprezzo.TubiPerRango, main.Datiprezzo.Ranghi, main.Datiprezzo.PassoAlette, main.Datiprezzo.Lunghezza, main.Datiprezzo.Circuiti, main.Datiprezzo.Circuitazioni, main.Datiprezzo.FinsType,
                                                                                      Finsp,
                                                                                      main.Datiprezzo.NumeroSpalle, main.Datiprezzo.NumeroCoperchi, main.Datiprezzo.NumeroConvogliatori, 0, "S", main.Datiprezzo.Spezzoni, 0, main.Datiprezzo.SpessoreTelaio, main.Datiprezzo.ProfonditaTelaio, main.Datiprezzo.PiegaSpalla, main.Datiprezzo.NumeroPiegheSpalle,
                                                                                      main.Datiprezzo.PiegaCoperchio, main.Datiprezzo.NumeroPiegheCoperchi, 0, main.Datiprezzo.MaterialeTelaio, "P", "P", "P",
                                                                                      "EMB", "No", 0, "NO", 0.15, "AUTO", 0, 0, 0, 1, "O", "M", 0.1, 0, 0, 0.15,
                                                                                      "", "", "", "", "", "", "", "", "", "", main.Datiprezzo.CollIn, main.Datiprezzo.CollOut, Price_ext_2, main.Datiprezzo.FrameThickness, Price_ext_3, main.Datiprezzo.TubeThickness, Price_ext_3B, main.Datiprezzo.FinsThickness, main.Datiprezzo.SE, main.Datiprezzo.VI, PriceMsg)
                                            ' Without P_enabled the row still appears, with a
                                            ' price of 0.
                                            If Not P_enabled Then Prezzo = 0
                                            ' The sub-item order fixes the column each value lands
                                            ' in. The Case 1 branch adds the same sequence, so a
                                            ' column change must be made in both branches.
                                            Dim Riga As New ListViewItem(Format(Prezzo, "0"))
                                            Riga.SubItems.Add(Sigla)
                                            Riga.SubItems.Add(Format(i, "0"))
                                            Riga.SubItems.Add(Format(Kappa, "0.0"))
                                            Riga.SubItems.Add(Format(Circ, "0"))
                                            ' At combo index 2 the row shows the entered
                                            ' AirFlowVelDim instead of the AirFlow returned by the
                                            ' rating.
                                            If cboAirFlowVelDim.SelectedIndex = 2 Then
                                                Riga.SubItems.Add(Format(AirFlowVelDim, "0"))
                                            Else
                                                Riga.SubItems.Add(Format(AirFlow, "0"))
                                            End If
                                            Riga.SubItems.Add(Format(AirVel, "0.00"))
                                            Riga.SubItems.Add(Format(DPA, "0"))
                                            Riga.SubItems.Add(Format(Tui, "0.0"))
                                            Riga.SubItems.Add(Format(Tao, "0.0"))
                                            Riga.SubItems.Add(Format(Q, "0.00"))
                                            Riga.SubItems.Add(Format(Tin, "0.0") & "/" & Format(Tw, "0.0"))
                                            Riga.SubItems.Add(Format(MassFlowW, "0"))
                                            Riga.SubItems.Add(Format(WaterVel, "0.00"))
                                            Riga.SubItems.Add(Format(DPW, "0"))
                                            ' An empty column that keeps CollIn and the later
                                            ' values in their positions.
                                            Riga.SubItems.Add("")
                                            Riga.SubItems.Add(main.Datiprezzo.CollIn)
                                            Riga.SubItems.Add(main.Datiprezzo.CollOut)
                                            Riga.SubItems.Add(Price_ext_2)
                                            Riga.SubItems.Add(Format(main.Datiprezzo.FrameThickness, "0.0"))
                                            Riga.SubItems.Add(Price_ext_3)
                                            Riga.SubItems.Add(Format(main.Datiprezzo.TubeThickness, "0.00"))
                                            Riga.SubItems.Add(Price_ext_3B)
                                            Riga.SubItems.Add(Format(main.Datiprezzo.FinsThickness, "0.00"))
                                            Riga.SubItems.Add(Format(main.Datiprezzo.SE))
                                            Riga.SubItems.Add(Format(main.Datiprezzo.VI))
                                            Riga.SubItems.Add(Format(main.Datiprezzo.ProfonditaTelaio))
                                            Riga.SubItems.Add(Format(main.Datiprezzo.TubiSaltati))
                                            Riga.SubItems.Add(Msg)
                                            lswDim.Items.AddRange(New ListViewItem() {Riga})
                                            Trovato = True

                                        End If
                                    ' Same record fill, pricing and row as Case 0; only the test
                                    ' differs, using Tao. For example, with a target of 40, a Tao
                                    ' of 36 or more passes.
                                    Case 1
                                        If Tao >= Qrequiredo * 0.9 And DPW <= MaxDropPadDim Then
                                            If EventuiDoppi = False Then EventuiDoppi = True
                                            Sigla = GeomDim & " WXX " & Format(TubesPerRow, "00 ") & Format(i, "00 ") &
                                                Format(Kappa * 10, "00 ") & Format(Ldim, "0000 ") & Format(Circ, "00") & FinsDim
                                            main.Datiprezzo.TipoRefr = "ALTRO"
                                            main.Datiprezzo.Geom = GeomDim
                                            main.Datiprezzo.Funzionamento = "W"
                                            main.Datiprezzo.Flusso = "O1"
                                            main.Datiprezzo.TubiPerRango = TubesPerRow
                                            main.Datiprezzo.Ranghi = i
                                            main.Datiprezzo.TubiSaltati = SkippedTubes
                                            main.Datiprezzo.PassoAlette = CInt(Kappa * 10)
                                            main.Datiprezzo.Lunghezza = Ldim
                                            main.Datiprezzo.Circuiti = Circ
                                            main.Datiprezzo.Circuitazioni = 1
                                            main.Datiprezzo.FinsType = FinsDim
                                            main.Datiprezzo.NumeroSpalle = 2
                                            main.Datiprezzo.NumeroCoperchi = 2
                                            main.Datiprezzo.NumeroConvogliatori = 0
                                            main.Datiprezzo.NumeroPiegheBatteria = 0
                                            main.Datiprezzo.SpessoreCurvette = 0
                                            main.Datiprezzo.SpessoreTelaio = 2
                                            Select Case Circ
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
                                            main.Datiprezzo.ProfonditaTelaio = Math.Ceiling(((i - 1) * RowStep + Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut)) / 10) * 10
                                            If main.Datiprezzo.ProfonditaTelaio < Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut) Then main.Datiprezzo.ProfonditaTelaio = Math.Ceiling((Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut) + 30) / 10) * 10
                                            main.Datiprezzo.PiegaSpalla = IIf(GeomDim = "1026" Or GeomDim = "1026R" Or GeomDim = "1226" Or GeomDim = "1226R" Or _
                                                GeomDim = "1235" Or GeomDim = "1235R", 40, 30)
                                            main.Datiprezzo.NumeroPiegheSpalle = 4
                                            main.Datiprezzo.PiegaCoperchio = IIf(GeomDim = "1026" Or GeomDim = "1026R" Or GeomDim = "1226" Or GeomDim = "1226R" Or _
                                                GeomDim = "1235" Or GeomDim = "1235R", 40, 30)
                                            main.Datiprezzo.NumeroPiegheCoperchi = 4
                                            main.Datiprezzo.MaterialeTelaio = IIf(cboMatDim.Text = "Fe", "Z", IIf(cboMatDim.Text = "Al", "AL", IIf(cboMatDim.Text = "Cu", "CO", "")))
                                            main.Datiprezzo.FinsThickness = Finsp
                                            Prezzo = main.CalcolaPrezzo.PriceSingle("ESTERO", 1, main.Datiprezzo.TipoRefr, "", "NO", "Gabbia", "AUTO", 120, main.Datiprezzo.Geom, main.Datiprezzo.Funzionamento, main.Datiprezzo.Flusso, main.Datiprezzo.TubiPerRango, main.Datiprezzo.Ranghi, main.Datiprezzo.PassoAlette, main.Datiprezzo.Lunghezza, main.Datiprezzo.Circuiti, main.Datiprezzo.Circuitazioni, main.Datiprezzo.FinsType,
                                                                                      Finsp,
                                                                                      main.Datiprezzo.NumeroSpalle, main.Datiprezzo.NumeroCoperchi, main.Datiprezzo.NumeroConvogliatori, 0, "S", main.Datiprezzo.Spezzoni, 0, main.Datiprezzo.SpessoreTelaio, main.Datiprezzo.ProfonditaTelaio, main.Datiprezzo.PiegaSpalla, main.Datiprezzo.NumeroPiegheSpalle,
                                                                                      main.Datiprezzo.PiegaCoperchio, main.Datiprezzo.NumeroPiegheCoperchi, 0, main.Datiprezzo.MaterialeTelaio, "P", "P", "P",
                                                                                      "EMB", "No", 0, "NO", 0.15, "AUTO", 0, 0, 0, 1, "O", "M", 0.1, 0, 0, 0.15,
                                                                                      "", "", "", "", "", "", "", "", "", "", main.Datiprezzo.CollIn, main.Datiprezzo.CollOut, Price_ext_2, main.Datiprezzo.FrameThickness, Price_ext_3, main.Datiprezzo.TubeThickness, Price_ext_3B, main.Datiprezzo.FinsThickness, main.Datiprezzo.SE, main.Datiprezzo.VI, PriceMsg)
                                            If Not P_enabled Then Prezzo = 0
                                            Dim Riga As New ListViewItem(Format(Prezzo, "0"))
                                            Riga.SubItems.Add(Sigla)
                                            Riga.SubItems.Add(Format(i, "0"))
                                            Riga.SubItems.Add(Format(Kappa, "0.0"))
                                            Riga.SubItems.Add(Format(Circ, "0"))
                                            If cboAirFlowVelDim.SelectedIndex = 2 Then
                                                Riga.SubItems.Add(Format(AirFlowVelDim, "0"))
                                            Else
                                                Riga.SubItems.Add(Format(AirFlow, "0"))
                                            End If
                                            Riga.SubItems.Add(Format(AirVel, "0.00"))
                                            Riga.SubItems.Add(Format(DPA, "0"))
                                            Riga.SubItems.Add(Format(Tui, "0.0"))
                                            Riga.SubItems.Add(Format(Tao, "0.0"))
                                            Riga.SubItems.Add(Format(Q, "0.00"))
                                            Riga.SubItems.Add(Format(Tin, "0.0") & "/" & Format(Tw, "0.0"))
                                            Riga.SubItems.Add(Format(MassFlowW, "0"))
                                            Riga.SubItems.Add(Format(WaterVel, "0.00"))
                                            Riga.SubItems.Add(Format(DPW, "0"))
                                            Riga.SubItems.Add("")
                                            Riga.SubItems.Add(main.Datiprezzo.CollIn)
                                            Riga.SubItems.Add(main.Datiprezzo.CollOut)
                                            Riga.SubItems.Add(Price_ext_2)
                                            Riga.SubItems.Add(Format(main.Datiprezzo.FrameThickness, "0.0"))
                                            Riga.SubItems.Add(Price_ext_3)
                                            Riga.SubItems.Add(Format(main.Datiprezzo.TubeThickness, "0.00"))
                                            Riga.SubItems.Add(Price_ext_3B)
                                            Riga.SubItems.Add(Format(main.Datiprezzo.FinsThickness, "0.00"))
                                            Riga.SubItems.Add(Format(main.Datiprezzo.SE))
                                            Riga.SubItems.Add(Format(main.Datiprezzo.VI))
                                            Riga.SubItems.Add(Format(main.Datiprezzo.ProfonditaTelaio))
                                            Riga.SubItems.Add(Format(main.Datiprezzo.TubiSaltati))
                                            Riga.SubItems.Add(Msg)
                                            lswDim.Items.AddRange(New ListViewItem() {Riga})
                                            Trovato = True
                                        End If
                                End Select
                            Else
                                ' A failed rating only moves focus to the input its Esito points
                                ' to. The loops go on, so later candidates are still rated and may
                                ' move focus again; values not listed here change nothing.
                                If Esito = 0 Then cboAirFlowVelDim.Focus()
                                If Esito = 1 Then cboTwuFlowVelDim.Focus()
                                If Esito = 2 Then txtHDim.Focus()
                                If Esito = 3 Then txtLDim.Focus()
                                If Esito = 7 Then txtAirFlowVelDim.Focus()
                                If Esito = 8 Then txtTwuFlowVelDim.Focus()
                                If Esito = 9 Then txtTiaDim.Focus()
                                If Esito = 10 Then txtGliDim.Focus()
                                If Esito = 100 Then cmdCalcDim.Focus()
                            End If
                        End If
                    Next

                End If

            Next

        Next

        ' The print language, print and copy controls are enabled only when at least one candidate
        ' was listed.
        If Trovato Then
            cboPrintLanguage.Enabled = True
            cmdSendToPrinterDim.Enabled = True
            cmdCopyDim.Enabled = True
        Else
            cboPrintLanguage.Enabled = False
            cmdSendToPrinterDim.Enabled = False
            cmdCopyDim.Enabled = False
        End If

        ' Restores the controls disabled at the start and hides the progress bar, whether the
        ' search ran to the end or was stopped.
        cmdEndDim.Enabled = True
        cmdCalcDim.Enabled = True
        cmdCalcDim.Cursor = Cursors.Default
        ProgressBarDimVer.Visible = False
        cmdCalcDim.Focus()

    End Sub
#End Region

End Class
