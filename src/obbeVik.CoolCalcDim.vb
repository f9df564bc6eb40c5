' Searches combinations of row count, circuit split and fin pitch for the unit described by the
' form. It runs main.Calcola.CalcCOOL_Vallevan on each combination and lists in lswDim, priced by
' main.CalcolaPrezzo.PriceSingle, every result that meets the Qr or Tua target within the
' MaxDPWCool water pressure drop. Inputs are read and normalised first, then one question compares
' the entered fin thickness with SetFinThicknessStd for the smallest checked pitch. The search
' nests three loops: rows from 1 to EspAltTub, even circuit counts from the per-row count down to
' a floor set by the rows, and checked pitches from 5.0 down to 1.4. Each accepted result
' overwrites the shared main.Datiprezzo fields before pricing, and once one exists the user is
' asked at each further row count whether to go on.
Option Compare Text

Imports System.Drawing.Printing

Imports Microsoft.VisualBasic.Conversion
Imports System.Math

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the Dim text boxes and combo tags plus form-level fields such as FinsDim, GeometryDim,
    ''' TubeDim, GeomDim, A1Dim, P_enabled and tsddbLanguage.Tag, and returns nothing. Its results
    ''' are the rows added to lswDim, the values left in main.Datiprezzo and the enabled state of
    ''' the print and copy controls. The calculate and end buttons stay disabled for the whole
    ''' search, so they cannot start it again while Application.DoEvents lets other events run.
    ''' </summary>
    Private Sub CalcCOOL_DIM_Vallevan()

        ' Becomes True at the first accepted result and stays True; from the next row count on, it
        ' makes the loop ask whether to continue.
        Dim ans As Boolean = False
        ' Holds the answer to that continue question as a number so it can be compared with vbNo;
        ' it keeps the last answer, and stays 0 if the language tag matches none of the four
        ' prompts.
        Dim AnsTxt As Single = 0
        Dim Esito As Single
        Dim TuaQr As Single
        Dim TuaQw As Single
        Dim InterasseTub As Single
        Dim A1 As Single
        Dim R As Single
        Dim NumCircuiti As Single
        Dim Ranghi As Single
        Dim PassoAlT1 As Single
        Dim EspAltTub As Single
        Dim L As Single
        Dim PassoAltT As Single
        Dim Est As String

        Dim Ma_Asp As Single
        Dim VelAria As Single
        Dim DPA As Single
        Dim Tua As Single
        Dim Uua As Single
        Dim Qr As Single
        Dim QSens As Single
        Dim QLat As Single
        Dim PortataW As Single
        Dim VW As Single
        Dim DPW As Single
        Dim Twu As Single

        Dim NumA1 As Integer
        Dim ErrorCalc As String = ""
        ' Count of tubes left over by the current circuit split, reported as TubiSaltati; it keeps
        ' its value between splits and is updated only for splits that pass the leftover test.
        Dim ANV As Single = 0
        ' PassoMin and PassoMax bound both pitch scans, so a checkbox whose caption lies outside
        ' 1.4 to 5.0 is never matched.
        Dim PassoMin As Single = 1.4
        Dim PassoMax As Single = 5
        Dim FinsThickness As Single = 0
        Dim PassoAletteStd As Single = 0
        Dim PRC1 As Integer
        Dim PRC As Integer
        ' Last accepted L; starting at 0 means the first split is never rejected as a repeat
        ' unless its L is 0.
        Dim PRCV As Integer
        Dim PrezzoDim As Single = 0
        Dim CollType As String = Nothing
        Dim TubeType As String = Nothing
        Dim FinsType As String = Nothing
        Dim NumP As Integer = 0
        ' Set once any row is listed; at the end it decides whether printing and copying are
        ' enabled.
        Dim PosizioneCellaOK As Boolean = False

        ' Cleared first so that a stop request from an earlier run does not end this one at its
        ' first row count; it is checked again at each row count.
        UscitaCalcoloDim = False

        ' Val reads the leading number of the text and gives 0 for text that does not start with
        ' one, so an empty box becomes 0 instead of raising an error.
        Dim H As Single = Val(txtHDim.Text)
        Dim L1 As Single = Val(txtLDim.Text)

        ' With fin type S, a length above 2500 ends the method here, before the list is cleared or
        ' any control is disabled, so earlier results stay shown; the only feedback is the focus
        ' moving to the length box.
        If FinsDim = "S" And L1 > 2500 Then
            txtLDim.Focus()
            Exit Sub
        End If

        Dim Tia As Single = Val(txtTiaDim.Text)
        Dim Uia As Single = Val(txtUiaDim.Text)
        Dim AFV As Single = Val(txtAirFlowVelDim.Text)

        ' The tag chooses the target: 0 treats the entered value as the Qr goal and 1 as the Tua
        ' goal, with the other set to 0. For any other tag both stay 0, and the acceptance Select
        ' further down matches no case, so nothing is listed.
        Select Case cboTuaQrDim.Tag
            Case 0
                TuaQr = Val(txtTuaQrDim.Text) : TuaQw = 0
            Case 1
                TuaQr = 0 : TuaQw = Val(txtTuaQrDim.Text)
        End Select

        Dim Altitude As Integer = Val(txtAltitudeDim.Text)

        Dim TwiCool As Single = Val(txtTwiCoolDim.Text)
        Dim TwuCool As Single = Val(txtTwuFlowVelCoolDim.Text)
        Dim TwuSelectionCool As Integer = Val(cboTwuFlowVelCoolDim.Tag)

        ' Choice 3 means the box holds a difference rather than a temperature: it is added to the
        ' inlet value and the choice is passed on as 0. For example, TwiCool 7 and an entry of 5
        ' give TwuCool 12.
        If TwuSelectionCool = 3 Then
            TwuSelectionCool = 0
            TwuCool = TwiCool + Val(txtTwuFlowVelCoolDim.Text)
        End If

        Dim GliCool As Single = Val(txtGliCoolDim.Text)
        Dim MaxDPWCool As Single = Val(txtMaxDPWCoolDim.Text)

        ' This pre-check runs before the search. It finds the first checked and enabled fin pitch
        ' in ascending order and compares the value in txtFinThicknessDim with the one
        ' SetFinThicknessStd returns. It runs for that one pitch only, because setting PassoAltT to
        ' PassoMax below makes Next step past the end.
        For PassoAltT = PassoMin To PassoMax Step 0.1
            If cb50Dim.Checked And cb50Dim.Enabled And cb50Dim.Text = Format(PassoAltT, "0.0") Or
            cb48Dim.Checked And cb48Dim.Enabled And cb48Dim.Text = Format(PassoAltT, "0.0") Or
            cb45Dim.Checked And cb45Dim.Enabled And cb45Dim.Text = Format(PassoAltT, "0.0") Or
            cb42Dim.Checked And cb42Dim.Enabled And cb42Dim.Text = Format(PassoAltT, "0.0") Or
            cb40Dim.Checked And cb40Dim.Enabled And cb40Dim.Text = Format(PassoAltT, "0.0") Or
            cb38Dim.Checked And cb38Dim.Enabled And cb38Dim.Text = Format(PassoAltT, "0.0") Or
            cb36Dim.Checked And cb36Dim.Enabled And cb36Dim.Text = Format(PassoAltT, "0.0") Or
            cb32Dim.Checked And cb32Dim.Enabled And cb32Dim.Text = Format(PassoAltT, "0.0") Or
            cb30Dim.Checked And cb30Dim.Enabled And cb30Dim.Text = Format(PassoAltT, "0.0") Or
            cb28Dim.Checked And cb28Dim.Enabled And cb28Dim.Text = Format(PassoAltT, "0.0") Or
            cb25Dim.Checked And cb25Dim.Enabled And cb25Dim.Text = Format(PassoAltT, "0.0") Or
            cb23Dim.Checked And cb23Dim.Enabled And cb23Dim.Text = Format(PassoAltT, "0.0") Or
            cb21Dim.Checked And cb21Dim.Enabled And cb21Dim.Text = Format(PassoAltT, "0.0") Or
            cb20Dim.Checked And cb20Dim.Enabled And cb20Dim.Text = Format(PassoAltT, "0.0") Or
            cb19Dim.Checked And cb19Dim.Enabled And cb19Dim.Text = Format(PassoAltT, "0.0") Or
            cb18Dim.Checked And cb18Dim.Enabled And cb18Dim.Text = Format(PassoAltT, "0.0") Or
            cb17Dim.Checked And cb17Dim.Enabled And cb17Dim.Text = Format(PassoAltT, "0.0") Or
            cb16Dim.Checked And cb16Dim.Enabled And cb16Dim.Text = Format(PassoAltT, "0.0") Or
            cb15Dim.Checked And cb15Dim.Enabled And cb15Dim.Text = Format(PassoAltT, "0.0") Or
            cb14Dim.Checked And cb14Dim.Enabled And cb14Dim.Text = Format(PassoAltT, "0.0") Then

                Dim FinSpacingCheck As Single = 0
                Dim Answer As Integer = 0

                GetGeometricCharacteristics(GeometryDim, InterasseTub, EspAltTub, Geom, A1, TubeDim)

                FinSpacingCheck = SetFinThicknessStd(Geom, FinsDim, PassoAltT, 0)

                ' Only an entry larger than the standard value triggers the question; an equal or
                ' smaller one passes silently. For example, a standard of 0.12 against an entry of
                ' 0.15 asks, and answering No puts 0.12 back into the box, which the search then
                ' reads as FinsThickness.
                If FinSpacingCheck < Val(txtFinThicknessDim.Text) Then
                    Select Case tsddbLanguage.Tag
                        Case "IT" : Answer = MsgBox("Spessore alette inserito non è quello standard!" & vbLf & vbLf & "Si vuole continuare?", MsgBoxStyle.YesNo)
                        Case "DE" : Answer = MsgBox("Eingesetzte Lamellenwandstärke ist nicht Standard!" & vbLf & vbLf & "Möchten Sie fortfahren?", MsgBoxStyle.YesNo)
                        Case "FR" : Answer = MsgBox("Epaisseur ailettes inséré n'est pas le standard!" & vbLf & vbLf & "Voulez-vous continuer?", MsgBoxStyle.YesNo)
                        Case "UK" : Answer = MsgBox("Fin spacing entered is not standard!" & vbLf & vbLf & "Do you want to continue?", MsgBoxStyle.YesNo)
                    End Select

                    If Answer = vbNo Then
                        txtFinThicknessDim.Text = FinSpacingCheck
                    End If

                End If

                PassoAltT = PassoMax

            End If
        Next

        ' The list is emptied only after the pre-check, so earlier results stay visible while that
        ' question is open.
        lswDim.Items.Clear()

        ' Called again so InterasseTub, EspAltTub and A1 hold their values for the search; the
        ' loops divide by InterasseTub and run up to EspAltTub.
        GetGeometricCharacteristics(GeometryDim, InterasseTub, EspAltTub, Geom, A1, TubeDim)

        PassoAlT1 = 1
        cmdEndDim.Enabled = False
        cmdCalcDim.Enabled = False
        cmdCalcDim.SendToBack()
        cmdCalcDim.Cursor = Cursors.WaitCursor
        ProgressBarDimVer.Visible = True
        ProgressBarDimVer.BringToFront()
        ProgressBarDimVer.Value = 0
        ProgressBarDimVer.Step = CInt(EspAltTub / 100)

        ' Row counts are whole numbers from 1 up to EspAltTub, so fewer rows are always tried
        ' before more.
        For Ranghi = PassoAlT1 To EspAltTub Step 1
            ' Lets the form repaint and handle queued events between row counts; a handler that
            ' sets UscitaCalcoloDim can stop the search at the check below.
            Application.DoEvents()

            ' The question is asked before the row count it names is calculated, and only once a
            ' result exists; answering No ends the search and keeps the rows already listed.
            If ans = True Then
                Select Case tsddbLanguage.Tag
                    Case "IT" : AnsTxt = MsgBox("Continue con " & Format(Ranghi, "0") & " ranghi?", MsgBoxStyle.YesNo)
                    Case "DE" : AnsTxt = MsgBox("Mit " & Format(Ranghi, "0") & " Rohrreihen weitergehen?", MsgBoxStyle.YesNo)
                    Case "FR" : AnsTxt = MsgBox("Continuer avec " & Format(Ranghi, "0") & " rangs?", MsgBoxStyle.YesNo)
                    Case "UK" : AnsTxt = MsgBox("Continue with " & Format(Ranghi, "0") & " rows?", MsgBoxStyle.YesNo)
                End Select
            End If

            If AnsTxt = vbNo Then UscitaCalcoloDim = True

            If UscitaCalcoloDim = True Then Exit For

            ' Percent of row counts reached; for example, row 3 of 12 sets 25.
            ProgressBarDimVer.Value = CInt(Ranghi / EspAltTub * 100)

            ' Provisional frame depth for this row count, rounded up to a multiple of 10: with A1
            ' 25 and 3 rows, 40 + 75 = 115 becomes 120. Each listed result replaces it with a
            ' depth worked out from the collector sizes.
            main.Datiprezzo.ProfonditaTelaio = Ceiling((40 + Ranghi * A1) / 10) * 10

            ' R is the height divided by the tube spacing and is not rounded here, so R * Ranghi
            ' below can carry a fraction.
            R = H / InterasseTub

            ' PRC1 is the smallest circuit count tried: 2 for up to 4 rows and 2 more for every
            ' further 4 rows, up to 12 at 21 to 24 rows. Above 24 rows no case matches, and PRC1
            ' keeps the 12 set on an earlier pass.
            Select Case Ranghi
                Case Is <= 4 : PRC1 = 2
                Case Is <= 8 : PRC1 = 4
                Case Is <= 12 : PRC1 = 6
                Case Is <= 16 : PRC1 = 8
                Case Is <= 20 : PRC1 = 10
                Case Is <= 24 : PRC1 = 12
            End Select

            ' CInt rounds half to even, so 32.5 gives 32 and 33.5 gives 34.
            PRC = CInt(R)

            ' The start is forced even so that the step of -2 visits only even counts: R 33.3
            ' gives 33 and then 32, while R 40 stays 40.
            PRC = IIf(PRC Mod 2 = 0, PRC, PRC - 1)

            ' Circuit counts run from PRC down to PRC1 by 2. When PRC is below PRC1 the loop body
            ' never runs; for example, R 3 gives PRC 2, and with 5 rows PRC1 is 4, so that row
            ' count lists nothing.
            For NumCircuiti = PRC To PRC1 Step -2

                ' L is R * Ranghi split into NumCircuiti equal parts and floored. With R 40 and 3
                ' rows, counts 40, 30, 24, 20, 12, 10, 8, 6, 4 and 2 pass the test below with L 3,
                ' 4, 5, 6, 10, 12, 15, 20, 30 and 60. Count 38 gives 3.16, floored to 3, a repeat
                ' of the previous L.
                L = Int(R * Ranghi / NumCircuiti)

                ' L <> PRCV skips a split whose L equals the last one tried, so two NumCircuiti
                ' values giving the same L are calculated only once; PRCV is not reset between row
                ' counts. A split is kept only when it leaves fewer tubes over than there are
                ' rows, and ANV holds them. For example, R 40, Ranghi 3 and NumCircuiti 14 give L
                ' = Int(120 / 14) = 8 and 120 - 112 = 8 left over, so that split is skipped.
                If ((R * Ranghi) - (L * NumCircuiti)) < Ranghi And L <> PRCV Then
                    ' Because L is floored, the leftover lies from 0 up to but below NumCircuiti
                    ' for positive inputs, and the test above has already kept it below Ranghi.
                    ANV = R * Ranghi - L * NumCircuiti

                    ' Recorded only for splits that pass, so a failing split does not change which
                    ' L counts as a repeat.
                    PRCV = CInt(L)

                    ' Every checked and enabled pitch is tried for this split, largest first.
                    ' PassoAltT steps in Single arithmetic, so it is compared and passed only
                    ' after formatting to one decimal.
                    For PassoAltT = PassoMax To PassoMin Step -0.1

                        ' And binds tighter than Or, so each line is one checkbox's own test.
                        ' Format uses the current culture, so a caption matches only if it uses
                        ' the same decimal separator.
                        If cb50Dim.Checked And cb50Dim.Enabled And cb50Dim.Text = Format(PassoAltT, "0.0") Or
                        cb48Dim.Checked And cb48Dim.Enabled And cb48Dim.Text = Format(PassoAltT, "0.0") Or
                        cb45Dim.Checked And cb45Dim.Enabled And cb45Dim.Text = Format(PassoAltT, "0.0") Or
                        cb42Dim.Checked And cb42Dim.Enabled And cb42Dim.Text = Format(PassoAltT, "0.0") Or
                        cb40Dim.Checked And cb40Dim.Enabled And cb40Dim.Text = Format(PassoAltT, "0.0") Or
                        cb38Dim.Checked And cb38Dim.Enabled And cb38Dim.Text = Format(PassoAltT, "0.0") Or
                        cb36Dim.Checked And cb36Dim.Enabled And cb36Dim.Text = Format(PassoAltT, "0.0") Or
                        cb32Dim.Checked And cb32Dim.Enabled And cb32Dim.Text = Format(PassoAltT, "0.0") Or
                        cb30Dim.Checked And cb30Dim.Enabled And cb30Dim.Text = Format(PassoAltT, "0.0") Or
                        cb28Dim.Checked And cb28Dim.Enabled And cb28Dim.Text = Format(PassoAltT, "0.0") Or
                        cb25Dim.Checked And cb25Dim.Enabled And cb25Dim.Text = Format(PassoAltT, "0.0") Or
                        cb23Dim.Checked And cb23Dim.Enabled And cb23Dim.Text = Format(PassoAltT, "0.0") Or
                        cb21Dim.Checked And cb21Dim.Enabled And cb21Dim.Text = Format(PassoAltT, "0.0") Or
                        cb20Dim.Checked And cb20Dim.Enabled And cb20Dim.Text = Format(PassoAltT, "0.0") Or
                        cb19Dim.Checked And cb19Dim.Enabled And cb19Dim.Text = Format(PassoAltT, "0.0") Or
                        cb18Dim.Checked And cb18Dim.Enabled And cb18Dim.Text = Format(PassoAltT, "0.0") Or
                        cb17Dim.Checked And cb17Dim.Enabled And cb17Dim.Text = Format(PassoAltT, "0.0") Or
                        cb16Dim.Checked And cb16Dim.Enabled And cb16Dim.Text = Format(PassoAltT, "0.0") Or
                        cb15Dim.Checked And cb15Dim.Enabled And cb15Dim.Text = Format(PassoAltT, "0.0") Or
                        cb14Dim.Checked And cb14Dim.Enabled And cb14Dim.Text = Format(PassoAltT, "0.0") Then

                            ' The first call runs with the previous FinsThickness (0 on the first
                            ' pass), before the standard thickness for this pitch is known.
                            ' SetFinThicknessStd below reads GeomDim, which this call receives as an
                            ' argument. Esito from this call is replaced by the second call.
                            Esito = main.Calcola.CalcCOOL_Vallevan(True, GeometryDim, TubeDim, H, L1, Ranghi, Val(Format(PassoAltT, "0.0")), L, ANV, FinsDim, FinsThickness, Tia, Uia, Val(cboAirFlowVelDim.Tag), AFV, TwiCool, TwuSelectionCool, TwuCool, GliCool, Altitude, Ma_Asp, VelAria, DPA, Tua, Uua, Qr, QSens, QLat, PortataW, VW, DPW, Twu, ErrorCalc, GeomDim, NumA1, A1Dim)

                            ' FinsThickness is read from the box again on each pass, so the next
                            ' first call uses the entered thickness.
                            FinsThickness = Val(txtFinThicknessDim.Text)

                            ' The standard value for this geometry, fin type and pitch.
                            ' PassoAletteStd is what the second calculation, the pressure-drop
                            ' factor, main.Datiprezzo.FinsThickness and the price receive in the
                            ' place of a fin thickness. Val of the formatted pitch gives the pitch
                            ' rounded to one decimal where the culture writes a period.
                            PassoAletteStd = SetFinThicknessStd(GeomDim, FinsDim, Val(Format(PassoAltT, "0.0")), FinsThickness)

                            ' Esito from this call alone decides below whether the result is
                            ' checked; the outputs Ma_Asp through Twu, ErrorCalc and NumA1 are
                            ' read as this call leaves them.
                            Esito = main.Calcola.CalcCOOL_Vallevan(True, GeometryDim, TubeDim, H, L1, Ranghi, Val(Format(PassoAltT, "0.0")), L, ANV, FinsDim, PassoAletteStd, Tia, Uia, Val(cboAirFlowVelDim.Tag), AFV, TwiCool, TwuSelectionCool, TwuCool, GliCool, Altitude, Ma_Asp, VelAria, DPA, Tua, Uua, Qr, QSens, QLat, PortataW, VW, DPW, Twu, ErrorCalc, GeomDim, NumA1, A1Dim)

                            ' -1 is the only code that leads to checking and listing; any other
                            ' code only moves focus, and the scan goes on with the next pitch.
                            If Esito = -1 Then
                                ' The air pressure drop is scaled by a factor from the standard
                                ' thickness and the pitch before it is listed.
                                DPA = DPA * DPAKappaSpessoreAletta(PassoAletteStd, Val(Format(PassoAltT, "0.0")))
                                ' A negative outlet humidity is shown as 0.
                                If Uua < 0 Then Uua = 0

                                Select Case cboTuaQrDim.Tag
                                    Case 0
                                        ' Qr target: a result is accepted when it reaches at least
                                        ' 90% of the goal and the water pressure drop is within
                                        ' MaxDPWCool; for example, a goal of 10 accepts Qr 9.0 and
                                        ' above.
                                        If Qr >= TuaQr * 0.9 And DPW <= MaxDPWCool Then
                                            ' From the next row count on, the continue question is
                                            ' asked.
                                            If ans = False Then ans = True

                                            ' Descriptor text built from fixed-width fields. With
                                            ' NumA1 20, 3 rows, pitch 2.5, length 1200, L 10 and
                                            ' FinsDim S, it reads " WXX 20 03 25 1200 10S" after
                                            ' GeomDim.
                                            Est = GeomDim & " WXX " & Format(NumA1, "00 ") & Format(Ranghi, "00 ") & Format(PassoAltT * 10, "00 ") & Format(L1, "0000 ") & Format(L, "00") & FinsDim

                                            ' The pricing inputs are written into the shared
                                            ' main.Datiprezzo before PriceSingle, which receives
                                            ' most of them as arguments. Spezzoni, FrameThickness,
                                            ' TubeThickness, SE and VI are passed and listed as
                                            ' they stand there, since this method does not set
                                            ' them.
                                            main.Datiprezzo.TipoRefr = "ALTRO"
                                            main.Datiprezzo.Geom = GeomDim
                                            main.Datiprezzo.Funzionamento = "W"
                                            main.Datiprezzo.Flusso = "O1"
                                            main.Datiprezzo.TubiPerRango = NumA1
                                            main.Datiprezzo.Ranghi = Ranghi
                                            main.Datiprezzo.TubiSaltati = ANV
                                            main.Datiprezzo.PassoAlette = CInt(PassoAltT * 10)
                                            main.Datiprezzo.Lunghezza = L1
                                            main.Datiprezzo.Circuiti = L
                                            main.Datiprezzo.Circuitazioni = 1
                                            main.Datiprezzo.FinsType = FinsDim
                                            main.Datiprezzo.NumeroSpalle = 2
                                            main.Datiprezzo.NumeroCoperchi = 2
                                            main.Datiprezzo.NumeroConvogliatori = 0
                                            main.Datiprezzo.NumeroPiegheBatteria = 0
                                            main.Datiprezzo.SpessoreCurvette = 0
                                            main.Datiprezzo.SpessoreTelaio = 2

                                            ' Collector size is picked from L by bands; for
                                            ' example, L 10 gives 28 and L 201 gives 146. Inlet
                                            ' and outlet use the same size.
                                            Select Case L
                                                Case Is <= 3 : main.Datiprezzo.CollIn = 16
                                                Case Is <= 8 : main.Datiprezzo.CollIn = 22
                                                Case Is <= 14 : main.Datiprezzo.CollIn = 28
                                                Case Is <= 21 : main.Datiprezzo.CollIn = 35
                                                Case Is <= 30 : main.Datiprezzo.CollIn = 42
                                                Case Is <= 50 : main.Datiprezzo.CollIn = 54
                                                Case Is <= 75 : main.Datiprezzo.CollIn = 67
                                                Case Is <= 110 : main.Datiprezzo.CollIn = 76
                                                Case Is <= 200 : main.Datiprezzo.CollIn = 108
                                                Case Is > 200 : main.Datiprezzo.CollIn = 146
                                            End Select

                                            main.Datiprezzo.CollOut = main.Datiprezzo.CollIn

                                            ' Frame depth from the rows after the first plus both
                                            ' collectors, rounded up to a multiple of 10: 3 rows,
                                            ' A1 25 and collectors of 28 give 50 + 56 = 106, so
                                            ' 110.
                                            main.Datiprezzo.ProfonditaTelaio = Ceiling(((Ranghi - 1) * A1 + Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut)) / 10) * 10
                                            If main.Datiprezzo.ProfonditaTelaio < (Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut)) Then main.Datiprezzo.ProfonditaTelaio = Ceiling((Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut) + 30) / 10) * 10

                                            ' Option Compare Text makes these comparisons ignore
                                            ' case, so 1026r also gets 40.
                                            main.Datiprezzo.PiegaSpalla = IIf(GeomDim = "1026" Or GeomDim = "1026R" Or GeomDim = "1226" Or GeomDim = "1226R" Or GeomDim = "1235" Or GeomDim = "1235R", 40, 30)
                                            main.Datiprezzo.NumeroPiegheSpalle = 4

                                            main.Datiprezzo.PiegaCoperchio = IIf(GeomDim = "1026" Or GeomDim = "1026R" Or GeomDim = "1226" Or GeomDim = "1226R" Or GeomDim = "1235" Or GeomDim = "1235R", 40, 30)
                                            main.Datiprezzo.NumeroPiegheCoperchi = 4

                                            ' Fe, Al and Cu map to Z, AL and CO; any other
                                            ' material text gives an empty code.
                                            main.Datiprezzo.MaterialeTelaio = IIf(cboMatDim.Text = "Fe", "Z", IIf(cboMatDim.Text = "Al", "AL", IIf(cboMatDim.Text = "Cu", "CO", "")))
                                            main.Datiprezzo.FinsThickness = PassoAletteStd

                                            ' CollType, TubeType, FinsType and NumP start as
                                            ' Nothing or 0 and are listed after this call as it
                                            ' leaves them.
                                            PrezzoDim = main.CalcolaPrezzo.PriceSingle("ESTERO", 1, main.Datiprezzo.TipoRefr, "", "NO", "Gabbia", "AUTO", 120, main.Datiprezzo.Geom, main.Datiprezzo.Funzionamento, main.Datiprezzo.Flusso, main.Datiprezzo.TubiPerRango, main.Datiprezzo.Ranghi, main.Datiprezzo.PassoAlette, main.Datiprezzo.Lunghezza, main.Datiprezzo.Circuiti, main.Datiprezzo.Circuitazioni, main.Datiprezzo.FinsType, PassoAletteStd, main.Datiprezzo.NumeroSpalle, main.Datiprezzo.NumeroCoperchi, main.Datiprezzo.NumeroConvogliatori, 0, "S", main.Datiprezzo.Spezzoni, 0, main.Datiprezzo.SpessoreTelaio, main.Datiprezzo.ProfonditaTelaio, main.Datiprezzo.PiegaSpalla, main.Datiprezzo.NumeroPiegheSpalle, main.Datiprezzo.PiegaCoperchio, main.Datiprezzo.NumeroPiegheCoperchi, 0, main.Datiprezzo.MaterialeTelaio, "P", "P", "P", "EMB", "No", 0, "NO", 0.15, "AUTO", 0, 0, 0, 1, "O", "M", 0.1, 0, 0, 0.15, "", "", "", "", "", "", "", "", "", "", main.Datiprezzo.CollIn, main.Datiprezzo.CollOut, CollType, main.Datiprezzo.FrameThickness, TubeType, main.Datiprezzo.TubeThickness, FinsType, main.Datiprezzo.FinsThickness, main.Datiprezzo.SE, main.Datiprezzo.VI, NumP)

                                            ' With prices disabled, the row is still listed and
                                            ' shows 0.
                                            If P_enabled = False Then PrezzoDim = 0
                                            ' The price is the first column, and the subitems
                                            ' follow in a fixed order that both acceptance
                                            ' branches repeat identically.
                                            Dim lvi As New ListViewItem(Format(PrezzoDim, "0"))
                                            With lvi
                                                .SubItems.Add(Est)
                                                .SubItems.Add(Format(Ranghi, "0"))
                                                .SubItems.Add(Format(PassoAltT, "0.0"))
                                                .SubItems.Add(Format(L, "0"))
                                                ' Index 2 shows the entered AFV; other choices show
                                                ' the computed Ma_Asp.
                                                If cboAirFlowVelDim.SelectedIndex = 2 Then
                                                    .SubItems.Add(Format(AFV, "0"))
                                                Else
                                                    .SubItems.Add(Format(Ma_Asp, "0"))
                                                End If
                                                .SubItems.Add(Format(VelAria, "0.00"))
                                                .SubItems.Add(Format(DPA, "0"))
                                                .SubItems.Add(Format(Tia, "0.0") & "/" & Format(Uia, "0"))
                                                .SubItems.Add(Format(Tua, "0.0") & "/" & Format(Uua, "0"))
                                                .SubItems.Add(Format(Qr, "0.00"))
                                                .SubItems.Add(Format(QSens, "0.00"))
                                                .SubItems.Add(Format(TwiCool, "0.0") & "/" & Format(Twu, "0.0"))
                                                .SubItems.Add(Format(PortataW, "0"))
                                                .SubItems.Add(Format(VW, "0.00"))
                                                .SubItems.Add(Format(DPW, "0"))
                                                .SubItems.Add(main.Datiprezzo.CollIn)
                                                .SubItems.Add(main.Datiprezzo.CollOut)
                                                .SubItems.Add(CollType)
                                                .SubItems.Add(Format(main.Datiprezzo.FrameThickness, "0.0"))
                                                .SubItems.Add(TubeType)
                                                .SubItems.Add(Format(main.Datiprezzo.TubeThickness, "0.00"))
                                                .SubItems.Add(FinsType)
                                                .SubItems.Add(Format(main.Datiprezzo.FinsThickness, "0.00"))
                                                .SubItems.Add(Format(main.Datiprezzo.SE, ""))
                                                .SubItems.Add(Format(main.Datiprezzo.VI, ""))
                                                .SubItems.Add(Format(main.Datiprezzo.ProfonditaTelaio, ""))
                                                .SubItems.Add(Format(main.Datiprezzo.TubiSaltati, ""))
                                                .SubItems.Add(ErrorCalc)
                                            End With
                                            lswDim.Items.AddRange(New ListViewItem() {lvi})

                                            PosizioneCellaOK = True
                                        End If

                                    ' Tua target: a result is accepted when it is at most 10%
                                    ' above the goal and the water pressure drop is within
                                    ' MaxDPWCool; for example, a goal of 12 accepts Tua up to
                                    ' 13.2.
                                    Case 1
                                        If Tua <= TuaQw * 1.1 And DPW <= MaxDPWCool Then
                                            If ans = False Then ans = True

                                            ' From here the steps match case 0 line for line, so a
                                            ' change to the descriptor, pricing or list columns
                                            ' has to be made in both branches.
                                            Est = GeomDim & " WXX " & Format(NumA1, "00 ") & Format(Ranghi, "00 ") & Format(PassoAltT * 10, "00 ") & Format(L1, "0000 ") & Format(L, "00") & FinsDim

                                            main.Datiprezzo.TipoRefr = "ALTRO"
                                            main.Datiprezzo.Geom = GeomDim
                                            main.Datiprezzo.Funzionamento = "W"
                                            main.Datiprezzo.Flusso = "O1"
                                            main.Datiprezzo.TubiPerRango = NumA1
                                            main.Datiprezzo.Ranghi = Ranghi
                                            main.Datiprezzo.TubiSaltati = ANV
                                            main.Datiprezzo.PassoAlette = CInt(PassoAltT * 10)
                                            main.Datiprezzo.Lunghezza = L1
                                            main.Datiprezzo.Circuiti = L
                                            main.Datiprezzo.Circuitazioni = 1
                                            main.Datiprezzo.FinsType = FinsDim
                                            main.Datiprezzo.NumeroSpalle = 2
                                            main.Datiprezzo.NumeroCoperchi = 2
                                            main.Datiprezzo.NumeroConvogliatori = 0
                                            main.Datiprezzo.NumeroPiegheBatteria = 0
                                            main.Datiprezzo.SpessoreCurvette = 0
                                            main.Datiprezzo.SpessoreTelaio = 2

                                            Select Case L
                                                Case Is <= 3 : main.Datiprezzo.CollIn = 16
                                                Case Is <= 8 : main.Datiprezzo.CollIn = 22
                                                Case Is <= 14 : main.Datiprezzo.CollIn = 28
                                                Case Is <= 21 : main.Datiprezzo.CollIn = 35
                                                Case Is <= 30 : main.Datiprezzo.CollIn = 42
                                                Case Is <= 50 : main.Datiprezzo.CollIn = 54
                                                Case Is <= 75 : main.Datiprezzo.CollIn = 67
                                                Case Is <= 110 : main.Datiprezzo.CollIn = 76
                                                Case Is <= 200 : main.Datiprezzo.CollIn = 108
                                                Case Is > 200 : main.Datiprezzo.CollIn = 146
                                            End Select

                                            main.Datiprezzo.CollOut = main.Datiprezzo.CollIn

                                            main.Datiprezzo.ProfonditaTelaio = Ceiling(((Ranghi - 1) * A1 + Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut)) / 10) * 10
                                            If main.Datiprezzo.ProfonditaTelaio < (Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut)) Then main.Datiprezzo.ProfonditaTelaio = Ceiling((Val(main.Datiprezzo.CollIn) + Val(main.Datiprezzo.CollOut) + 30) / 10) * 10

                                            main.Datiprezzo.PiegaSpalla = IIf(GeomDim = "1026" Or GeomDim = "1026R" Or GeomDim = "1226" Or GeomDim = "1226R" Or GeomDim = "1235" Or GeomDim = "1235R", 40, 30)
                                            main.Datiprezzo.NumeroPiegheSpalle = 4

                                            main.Datiprezzo.PiegaCoperchio = IIf(GeomDim = "1026" Or GeomDim = "1026R" Or GeomDim = "1226" Or GeomDim = "1226R" Or GeomDim = "1235" Or GeomDim = "1235R", 40, 30)
                                            main.Datiprezzo.NumeroPiegheCoperchi = 4

                                            main.Datiprezzo.MaterialeTelaio = IIf(cboMatDim.Text = "Fe", "Z", IIf(cboMatDim.Text = "Al", "AL", IIf(cboMatDim.Text = "Cu", "CO", "")))
                                            main.Datiprezzo.FinsThickness = PassoAletteStd

                                            PrezzoDim = main.CalcolaPrezzo.PriceSingle("ESTERO", 1, main.Datiprezzo.TipoRefr, "", "NO", "Gabbia", "AUTO", 120, main.Datiprezzo.Geom, main.Datiprezzo.Funzionamento, main.Datiprezzo.Flusso, main.Datiprezzo.TubiPerRango, main.Datiprezzo.Ranghi, main.Datiprezzo.PassoAlette, main.Datiprezzo.Lunghezza, main.Datiprezzo.Circuiti, main.Datiprezzo.Circuitazioni, main.Datiprezzo.FinsType, PassoAletteStd, main.Datiprezzo.NumeroSpalle, main.Datiprezzo.NumeroCoperchi, main.Datiprezzo.NumeroConvogliatori, 0, "S", main.Datiprezzo.Spezzoni, 0, main.Datiprezzo.SpessoreTelaio, main.Datiprezzo.ProfonditaTelaio, main.Datiprezzo.PiegaSpalla, main.Datiprezzo.NumeroPiegheSpalle, main.Datiprezzo.PiegaCoperchio, main.Datiprezzo.NumeroPiegheCoperchi, 0, main.Datiprezzo.MaterialeTelaio, "P", "P", "P", "EMB", "No", 0, "NO", 0.15, "AUTO", 0, 0, 0, 1, "O", "M", 0.1, 0, 0, 0.15, "", "", "", "", "", "", "", "", "", "", main.Datiprezzo.CollIn, main.Datiprezzo.CollOut, CollType, main.Datiprezzo.FrameThickness, TubeType, main.Datiprezzo.TubeThickness, FinsType, main.Datiprezzo.FinsThickness, main.Datiprezzo.SE, main.Datiprezzo.VI, NumP)

                                            If P_enabled = False Then PrezzoDim = 0
                                            Dim lvi As New ListViewItem(Format(PrezzoDim, "0"))
                                            With lvi
                                                .SubItems.Add(Est)
                                                .SubItems.Add(Format(Ranghi, "0"))
                                                .SubItems.Add(Format(PassoAltT, "0.0"))
                                                .SubItems.Add(Format(L, "0"))
                                                If cboAirFlowVelDim.SelectedIndex = 2 Then
                                                    .SubItems.Add(Format(AFV, "0"))
                                                Else
                                                    .SubItems.Add(Format(Ma_Asp, "0"))
                                                End If
                                                .SubItems.Add(Format(VelAria, "0.00"))
                                                .SubItems.Add(Format(DPA, "0"))
                                                .SubItems.Add(Format(Tia, "0.0") & "/" & Format(Uia, "0"))
                                                .SubItems.Add(Format(Tua, "0.0") & "/" & Format(Uua, "0"))
                                                .SubItems.Add(Format(Qr, "0.00"))
                                                .SubItems.Add(Format(QSens, "0.00"))
                                                .SubItems.Add(Format(TwiCool, "0.0") & "/" & Format(Twu, "0.0"))
                                                .SubItems.Add(Format(PortataW, "0"))
                                                .SubItems.Add(Format(VW, "0.00"))
                                                .SubItems.Add(Format(DPW, "0"))
                                                .SubItems.Add(main.Datiprezzo.CollIn)
                                                .SubItems.Add(main.Datiprezzo.CollOut)
                                                .SubItems.Add(CollType)
                                                .SubItems.Add(Format(main.Datiprezzo.FrameThickness, "0.0"))
                                                .SubItems.Add(TubeType)
                                                .SubItems.Add(Format(main.Datiprezzo.TubeThickness, "0.00"))
                                                .SubItems.Add(FinsType)
                                                .SubItems.Add(Format(main.Datiprezzo.FinsThickness, "0.00"))
                                                .SubItems.Add(Format(main.Datiprezzo.SE, ""))
                                                .SubItems.Add(Format(main.Datiprezzo.VI, ""))
                                                .SubItems.Add(Format(main.Datiprezzo.ProfonditaTelaio, ""))
                                                .SubItems.Add(Format(main.Datiprezzo.TubiSaltati, ""))
                                                .SubItems.Add(ErrorCalc)
                                            End With
                                            lswDim.Items.AddRange(New ListViewItem() {lvi})

                                            PosizioneCellaOK = True
                                        End If

                                End Select
                            Else
                                ' A failed calculation only moves focus to the field tied to its
                                ' code, with no message, and the scan continues. With several
                                ' failures, focus ends on the field of the last one; codes not
                                ' listed here change nothing.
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
                    Next PassoAltT
                End If
            Next NumCircuiti
        Next Ranghi

        ' Print language, printing and copying are enabled only when at least one row was listed,
        ' including when the user stopped early.
        If PosizioneCellaOK = True Then
            cboPrintLanguage.Enabled = True
            cmdSendToPrinterDim.Enabled = True
            cmdCopyDim.Enabled = True
        Else
            cboPrintLanguage.Enabled = False
            cmdSendToPrinterDim.Enabled = False
            cmdCopyDim.Enabled = False
        End If

        ' Controls are restored whether the search ran to EspAltTub or was stopped at the
        ' question.
        cmdEndDim.Enabled = True
        cmdCalcDim.Enabled = True
        cmdCalcDim.Cursor = Cursors.Default
        ProgressBarDimVer.Visible = False
        cmdCalcDim.Focus()

    End Sub

End Class
