' Sizes a condenser coil by exhaustive search. It first validates the flags, temperatures, covers
' and altitude, then walks tube diameters, tube groups, row counts, circuit counts and fin
' spacings, and rates each candidate with CalcCOND_Vallevan_ConAlfaI_e_KappaDPR. A candidate that
' rates successfully has its coil length or unit length adjusted by allowances that depend on
' capacity. It is then rated again and accepted when capacity, or the computed TSA2, reaches
' QtotTua within the refrigerant pressure-drop limit. Only the first accepted candidate is copied
' to the ByRef outputs, and the function returns -1 on success and 0 otherwise, with InfoError
' giving the reason. Option Compare Text makes every string comparison here case-insensitive, so
' Fins "a" matches "A".
Option Compare Text

Partial Public Class obbeVikDLL

    ''' <summary>
    ''' With FlagHtotLtot True, Htot and Ltot are overall unit sizes, and the covers are subtracted
    ''' to get the coil. With it False they are coil sizes, and unit sizes are built by adding
    ''' covers and allowances. Coil sizes are divided by 1000 for the pitch arithmetic and
    ''' multiplied back when compared with the geometry limits.
    ''' </summary>
    Function CalcCOND_DIM_Vallevan(P_enabled As Single, TipoCliente As String, Geometria As String, Fins As String, FsMin As Single, FsMax As Single, InputFinThickness As Single, FlagHtotLtot As Boolean, Htot As Single, Ltot As Single, CopSup As Single, CopInf As Single, FrameMaterial As String, FlagQtotTua As Single, QtotTua As Single,
                                   TSA1 As Single, FlagQaVa As Single, QaVa As Single, Tc As Single, Tsub As Single, Te As Single, Tsur As Single, FlagRefr As Single, MaxDPR As Single, Altitude As Integer, ByRef Qa1_ As Single, ByRef Va_ As Single, ByRef DPA_ As Single, ByRef TSA2_ As Single,
                                   ByRef PT1_ As Single, ByRef QR_ As Single, ByRef DPR_ As Single, ByRef Geom_ As String, ByRef Tpr1_ As Integer, ByRef NR_ As Integer, ByRef FinSpa_ As Single, ByRef NC_ As Integer, ByRef SpallaCurve_ As Single, ByRef SpallaForcine_ As Single, ByRef CoperchioSup_ As Single, ByRef CoperchioInf_ As Single, ByRef A1_ As Integer, ByRef L_ As Single, ByRef Ttot_ As Single, ByRef X1_ As Single,
                                   ByRef Y1_ As Single, ByRef X2_ As Single, ByRef Y2_ As Single, ByRef DiaIn_ As String, ByRef DiaOut_ As String, ByRef Sigla_ As String, ByRef InfoError As String,
                                   ByRef FrameType As String, ByRef FrameThickness As Single, ByRef TubeType As String, ByRef TubeThickness As Single, ByRef FinsType As String, ByRef FinsThickness As Single, ByRef SinglePriceBest As Single) As Integer

        'testata principale

        InfoError = Nothing
        ' Starts high so that the first accepted candidate beats it. Fine resets it to 0 on every
        ' path, so the caller always gets 0 back.
        SinglePriceBest = 999999
        'testata principale


        Dim ReturnVALUE As Single
        Dim Esito As Single
        ' Only indices 1 and up are filled; index 0 stays empty, and both search loops start at
        ' LBound + 1 to skip it.
        Dim TubesDiamArr(6) As String
        Dim GeometryArr(11) As String
        Dim IdxDiam As Integer
        Dim IdxGeom As Integer
        Dim Tubicello As String
        Dim TubeGroup As String
        Dim TubesGeometry As String
        Dim Tubicello_best As String
        Dim TubeGroup_best As String

        Dim Refr As String
        Dim Geom As String
        Dim Sigla As String

        'OUTPUT
        Dim TSA2 As Single
        Dim Qa1 As Single
        Dim Va1 As Single
        Dim DPA As Single
        Dim DPR As Single
        Dim PT1 As Single
        Dim QR As Single
        Dim Tpr1 As Integer
        Dim NR1 As Integer


        'variabili graficare
        Dim DiatuboInt As String
        Dim DiamTuboEst As String
        Dim PassoRit As Single
        Dim PassoTub As Single

        'limiti geometria
        Dim NRmax As Single
        Dim HminCoil As Single
        Dim HmaxCoil As Single
        Dim LminCoil As Single
        Dim LmaxCoil As Single
        Dim FinsSpaMax As Single
        Dim FinsSpaMin As Single

        'dimensioni
        Dim Hcoil As Single
        Dim HtotUnit As Single
        Dim Lcoil As Single
        Dim Lcoil_best As Single
        Dim LtotUnit As Single
        Dim L2 As Single
        Dim TtotFunzTubeRow As Single
        Dim ColPhGroup As Single
        Dim TubiCirc As Single
        Dim SupCoper As Single
        Dim InfCoper As Single
        Dim CoperchioMedio As Single
        Dim SpallaCurva As Single
        Dim SinglePrice_ As Single
        Dim FinSpa As Single
        Dim FsSTART As Single
        Dim FsEND As Single
        Dim PCalc As Single

        Dim TubeRow As Integer
        Dim NCirc As Integer
        Dim NCircPrec As Integer
        Dim SupCopHPR As Integer
        Dim InfCopHPR As Integer
        Dim FullunitBypass As Integer

        'variabili logiche
        Dim EsciGruppo As Boolean
        Dim EsciGeo As Boolean


        'carico diametri tubi
        TubesDiamArr(1) = "12"
        TubesDiamArr(2) = "17"
        TubesDiamArr(3) = "22"
        TubesDiamArr(4) = "25"
        TubesDiamArr(5) = "26"
        TubesDiamArr(6) = "35"

        'carico geometrie
        GeometryArr(1) = "05"
        GeometryArr(2) = "05R"
        GeometryArr(3) = "07"
        GeometryArr(4) = "07R"
        GeometryArr(5) = "08"
        GeometryArr(6) = "08R"
        GeometryArr(7) = "10"
        GeometryArr(8) = "10R"
        GeometryArr(9) = "12"
        GeometryArr(10) = "12R"
        GeometryArr(11) = "12S"

        'costanti coil
        Dim PortataAriaM3Vent As Single

        ' FlagQaVa is a Single, so any value other than exactly 0, 1 or 2 (for example 0.5) is
        ' rejected. Cases 0 and 2 read QaVa as an hourly flow and divide it by 3600. Case 1 reads
        ' QaVa as a velocity and seeds Va1, which goes into every rating call.
        Select Case FlagQaVa
            Case 0
                PortataAriaM3Vent = QaVa / 3600
                Va1 = 0
            Case 1
                PortataAriaM3Vent = 0
                Va1 = QaVa
            Case 2
                PortataAriaM3Vent = QaVa / 3600
                Va1 = 0
            Case Else
                Esito = 0
                InfoError = "Value of Flag Air flow or Air velocity are uncorrect"
                GoTo Fine
        End Select

        ' Accepts only whole values 0 to 19; anything else, including fractions, ends the run with
        ' an error. The rating calls receive FlagRefr itself, not this name.
        Select Case FlagRefr
            Case 0
                Refr = "1234yf"
            Case 1
                Refr = "1234ze"
            Case 2
                Refr = "R134a"
            Case 3
                Refr = "R152a"
            Case 4
                Refr = "R22"
            Case 5
                Refr = "R290"
            Case 6
                Refr = "R32"
            Case 7
                Refr = "R404A"
            Case 8
                Refr = "R407C"
            Case 9
                Refr = "R410A"
            Case 10
                Refr = "R448A"
            Case 11
                Refr = "R449A"
            Case 12
                Refr = "R450A"
            Case 13
                Refr = "R452B"
            Case 14
                Refr = "R454B"
            Case 15
                Refr = "R454C"
            Case 16
                Refr = "R507"
            Case 17
                Refr = "R513A"
            Case 18
                Refr = "R515B"
            Case 19
                Refr = "R744"
            Case Else
                Esito = 0
                InfoError = "Value of Flag Refrigerant are uncorrect"
                GoTo Fine
        End Select

        ' Only checks membership; because of Option Compare Text, "al" or "z" also pass.
        Select Case FrameMaterial
            Case "Z"
            Case "AL"
            Case "CO"
            Case "IN"
            Case Else
                Esito = 0
                InfoError = "Value of frame material is uncorrect"
                GoTo Fine
        End Select

        ' An empty Geometria leaves both filters open. TubesGeometry then stays an unassigned
        ' String, which Visual Basic compares equal to "", so the group test in the loop skips
        ' nothing. A combined code is split into a diameter and a group: "0722R" gives diameter
        ' "22" and group "07R", and "2522" gives diameter "22" with group "10". Geometria is
        ' ByVal, so rewriting it stays local.
        Select Case Geometria
            Case ""
            Case "0517"
                Geometria = "17"
                TubesGeometry = "05"
            Case "0517R"
                Geometria = "17"
                TubesGeometry = "05R"
            Case "0722"
                Geometria = "22"
                TubesGeometry = "07"
            Case "0722R"
                Geometria = "22"
                TubesGeometry = "07R"
            Case "0822"
                Geometria = "22"
                TubesGeometry = "08"
            Case "0822R"
                Geometria = "22"
                TubesGeometry = "08R"
            Case "2522"
                Geometria = "22"
                TubesGeometry = "10"
            Case "2522R"
                Geometria = "22"
                TubesGeometry = "10R"
            Case "1026"
                Geometria = "26"
                TubesGeometry = "10"
            Case "1026R"
                Geometria = "26"
                TubesGeometry = "10R"
            Case "1226"
                Geometria = "26"
                TubesGeometry = "12"
            Case "1226R"
                Geometria = "26"
                TubesGeometry = "12R"
            Case "1235"
                Geometria = "35"
                TubesGeometry = "12"
            Case "1235R"
                Geometria = "35"
                TubesGeometry = "12R"
            Case "1235S"
                Geometria = "35"
                TubesGeometry = "12S"
            Case Else
                Esito = 0
                InfoError = "Values of geometry is uncorrect"
                GoTo Fine
        End Select

        ' Only validates the fin letter; the letter itself is passed on to
        ' GeometricCharacteristics, the rating calls and the end of Sigla.
        Select Case Fins
            Case "A"
            Case "C"
            Case "I"
            Case "K"
            Case "P"
            Case "T"
            Case Else
                Esito = 0
                InfoError = "Values of fins type are uncorrect"
                GoTo Fine
        End Select


        'controllo inserimento condensatore
        'Inserimento common tests

        If CopSup < 0 Then
            Esito = 0
            InfoError = "Value upper cover uncorrect"
            GoTo Fine
        End If

        ' Zero covers are allowed; only negative values are rejected.
        If CopInf < 0 Then
            Esito = 0
            InfoError = "Value bottom cover uncorrect"
            GoTo Fine
        End If

        ' Applies only when Htot is a unit height. The coil height left after the covers must be
        ' at least 100. For example, Htot 250 with covers of 80 and 80 leaves 90 and is rejected.
        If FlagHtotLtot And (Htot - CopSup - CopInf) < 100 Then

            Esito = 0
            InfoError = "Value total height - upper cover - bottom cover < 0"
            GoTo Fine

        End If


        ' FlagQtotTua picks the meaning of QtotTua. With 0 it is a capacity that PT1 must reach;
        ' with 1 it is the value that TSA2 must reach at the acceptance step.
        If FlagQtotTua <> 0 And FlagQtotTua <> 1 Then
            Esito = 0
            InfoError = "Value Flag requested capacity or requested input air temperature uncorrect"
            GoTo Fine
        End If

        If FlagQtotTua = 0 And QtotTua <= 0 Then
            Esito = 0
            InfoError = "Requested capacity <= 0"
            GoTo Fine
        End If

        ' In mode 1, the inlet air TSA1 may not exceed the subcooled condensing temperature Tc -
        ' Tsub.
        If FlagQtotTua = 1 And TSA1 > Tc - Tsub Then
            Esito = 0
            InfoError = "Air input temperature > condensing temperature"
            GoTo Fine
        End If

        ' For example, Tc 45, Tsub 5, Te 5 and Tsur 10 compare 40 against 15 and pass.
        If Tc - Tsub <= Te + Tsur Then
            Esito = 0
            InfoError = "Condensing temperature <= evaporation temperature"
            GoTo Fine

        End If

        If MaxDPR <= 0 Then
            Esito = 0
            InfoError = "Max. refrigerant pressure drop <=0"
            GoTo Fine
        End If


        ' Both ends are inclusive: 0 and 3000 are accepted.
        If Altitude < 0 Or Altitude > 3000 Then
            Esito = 0
            InfoError = "Altitude < 0m or > 3000m"
            GoTo Fine
        End If


        For IdxDiam = LBound(TubesDiamArr) + 1 To UBound(TubesDiamArr)

            Tubicello = TubesDiamArr(IdxDiam)

            ' Geometria holds the diameter mapped above, so a restricted request rates only the
            ' one matching diameter.
            If Geometria <> "" And Geometria <> Tubicello Then
                Continue For
            End If
            'multi tubo
            For IdxGeom = LBound(GeometryArr) + 1 To UBound(GeometryArr)

                TubeGroup = GeometryArr(IdxGeom)

                ' The same filter for tube groups; with a restricted Geometria, only one group out
                ' of the eleven survives.
                If TubesGeometry <> "" And TubesGeometry <> TubeGroup Then
                    Continue For
                End If

                ' Row counts ascend. The excluded values leave 15 candidates: 1-6, 8, 9, 10, 12,
                ' 14, 16, 18, 20 and 24.
                For TubeRow = 1 To 24

                    If TubeRow = 7 Or TubeRow = 11 Or TubeRow = 13 Or TubeRow = 15 Or TubeRow = 17 Or TubeRow = 19 Or TubeRow = 21 Or TubeRow = 22 Or TubeRow = 23 Then

                        GoTo NextTubeRow

                    End If

                    ' Fills the tube and row pitches, row maximum, height, length and fin-spacing
                    ' limits, Geom and the two exit flags for this diameter and group. Its
                    ' arguments do not include TubeRow.
                    GeometricCharacteristics(Tubicello, TubeGroup, Fins, Geom, PassoTub, PassoRit, NRmax, HminCoil, HmaxCoil, LminCoil, LmaxCoil, FinsSpaMax, FinsSpaMin, EsciGruppo, EsciGeo)

                    ' Exit For leaves the row loop and lands on NextTubeGroup, so the next group
                    ' is tried. EsciGeo below abandons every remaining group of this diameter.
                    If EsciGruppo = True Then
                        Exit For
                    End If

                    If EsciGeo = True Then
                        GoTo nextGeometricGroup
                    End If

                    ' Row counts only grow, so once TubeRow passes NRmax no later row count can
                    ' fit, and the whole group is skipped.
                    If TubeRow > NRmax Then
                        GoTo NextTubeGroup
                    End If

                    ' Hcoil and Lcoil are rebuilt from the inputs on every row iteration. This
                    ' undoes the pitch snapping below and the length allowance applied after a
                    ' successful rating in the previous iteration.
                    If FlagHtotLtot = True Then
                        Hcoil = (Htot - CopSup - CopInf) / 1000
                        Lcoil = Ltot / 1000
                    Else
                        Hcoil = Htot / 1000
                        HtotUnit = Htot + CopSup + CopInf
                        Lcoil = Ltot / 1000
                    End If

                    ' A range failure drops the whole group. InfoError records the latest reason
                    ' only while Esito is still 0, so once a candidate is accepted these messages
                    ' no longer change.
                    If Hcoil * 1000 < HminCoil Or Hcoil * 1000 > HmaxCoil Then
                        If Esito = 0 Then InfoError = "Coil height out of range"
                        GoTo NextTubeGroup
                    End If

                    If Lcoil * 1000 < LminCoil Or Lcoil * 1000 > LmaxCoil Then
                        If Esito = 0 Then InfoError = "Coil lenght out of range"
                        GoTo NextTubeGroup
                    End If

                    ' A requested fin-spacing range that reaches outside the group limits rejects
                    ' the group instead of being trimmed to it.
                    If FsMax > FinsSpaMax Then
                        If Esito = 0 Then InfoError = "Max. Fin spacing out of range"
                        GoTo NextTubeGroup
                    End If

                    If FsMin < FinsSpaMin Then
                        If Esito = 0 Then InfoError = "Min. Fin spacing out of range"
                        GoTo NextTubeGroup
                    End If

                    ' A hard error that ends the run. It is reached only after some group passes
                    ' the height, length and fin checks, so with every group out of range the run
                    ' ends with a range message instead.
                    If FsMax < FsMin Then
                        Esito = 0
                        InfoError = "Max. fin spacing < Min. fin spacing"
                        GoTo Fine
                    End If

                    ' Rounds up to the next multiple of 10. For example, TubeRow 4 with PassoRit
                    ' 22 gives (40 + 88) / 10 = 12.8, which becomes 13 and then 130.
                    TtotFunzTubeRow = Math.Ceiling(((40 + TubeRow * PassoRit) / 10)) * 10

                    ' Counts the whole tubes per row that fit the height. Hcoil is then snapped
                    ' down to that count times the pitch; for example, 0.51 with pitch 0.025 gives
                    ' 20 tubes and 0.5.
                    ColPhGroup = Int(Hcoil / PassoTub)
                    Hcoil = ColPhGroup * PassoTub

                    If FlagHtotLtot = True Then
                        ' The height lost to snapping is split evenly onto the two covers. For
                        ' example, Htot 600, covers 50 and 50 and a snapped coil of 490 leave 10,
                        ' so each cover becomes 55.
                        SupCoper = CopSup + ((Htot - Hcoil * 1000 - CopSup - CopInf) / 2)
                        InfCoper = CopInf + ((Htot - Hcoil * 1000 - CopSup - CopInf) / 2)
                    Else
                        SupCoper = CopSup + ((Htot - Hcoil * 1000) / 2)
                        InfCoper = CopInf + ((Htot - Hcoil * 1000) / 2)
                    End If

                    ' NCircPrec holds the last circuit count that passed the filters; it restarts
                    ' at 0 for each row count.
                    NCircPrec = 0
                    ' The total tube count is ColPhGroup * TubeRow, and the circuit count runs up
                    ' to half of it, so every circuit has at least two tubes; 80 tubes allow up to
                    ' 40 circuits.
                    For NCirc = 1 To Int(ColPhGroup * TubeRow / 2)

                        ' Tubes per circuit are rounded down to an even number.
                        TubiCirc = Int(ColPhGroup * TubeRow / NCirc / 2) * 2

                        ' Rejects splits whose leftover tubes exceed NCirc + 2, or are not fewer
                        ' than one circuit's tubes. With 80 tubes, NCirc 3 gives 26 per circuit
                        ' and a leftover of 2, which passes. NCirc 7 gives 10 per circuit and a
                        ' leftover of 10, which exceeds 9 and is skipped.
                        If ColPhGroup * TubeRow - TubiCirc * NCirc > NCirc + 2 Or TubiCirc <= ColPhGroup * TubeRow - TubiCirc * NCirc Then
                            Continue For
                        End If

                        ' Recomputed as the exact average, which may be fractional (80 / 3 =
                        ' 26.67).
                        TubiCirc = ColPhGroup * TubeRow / NCirc

                        ' Sets a minimum of tubes per circuit that grows with the row count: rows
                        ' 1-4 need 2, rows 5-8 need 4, rows 9-12 need 6 and 24 rows need 12.
                        If TubiCirc < ((TubeRow - 1) \ 4 + 1) * 2 Then
                            Continue For
                        End If

                        If NCircPrec = NCirc Then
                            Continue For
                        End If
                        NCircPrec = NCirc

                        ' Spacings are handled in tenths. FsMax 3 starts at 30 and FsMin 1.4 ends
                        ' at 14, and the loop counts down, so the widest spacing is tried first.
                        FsSTART = IIf(FsMax > FinsSpaMax, FinsSpaMax * 10, FsMax * 10)
                        FsEND = IIf(FsMin < FinsSpaMin, FinsSpaMin * 10, FsMin * 10)

                        ' FinSpa is a Single stepped by -1 from FsMax * 10. Only a whole start can
                        ' reach the listed values; FsMax 2.55 yields 25.5, 24.5 and so on, none of
                        ' which are in the list.
                        For FinSpa = FsSTART To FsEND Step -1

                            ' Only these spacings (in tenths) are rated; all others are skipped.
                            If Not FinSpa = 14 And Not FinSpa = 15 And Not FinSpa = 16 And Not FinSpa = 17 And Not FinSpa = 18 And Not FinSpa = 19 And Not FinSpa = 20 And Not FinSpa = 21 And Not FinSpa = 23 And Not FinSpa = 25 And Not FinSpa = 28 And Not FinSpa = 30 And Not FinSpa = 32 And Not FinSpa = 36 And Not FinSpa = 38 And Not FinSpa = 40 And Not FinSpa = 42 And Not FinSpa = 45 And Not FinSpa = 48 And Not FinSpa = 50 Then
                                Continue For
                            End If

                            ' The first rating uses the snapped height and the current length. It
                            ' overwrites Qa1, Va1, DPA, TSA2, PT1, QR, DPR, Geom, Tpr1 and NR1.
                            ' Only a return of -1 goes on to the length adjustment; any other
                            ' value moves to the next spacing.
                            ReturnVALUE = CalcCOND_Vallevan_ConAlfaI_e_KappaDPR(True, Tubicello, TubeGroup, Hcoil * 1000, Lcoil * 1000, TubeRow, FinSpa / 10, NCirc, PCalc, Fins, InputFinThickness, TSA1, FlagQaVa, QaVa, Tc, Te, Tsur, Tsub, FlagRefr, Altitude, Qa1, Va1, DPA, TSA2, PT1, QR, DPR, Geom, Tpr1, NR1, 0, 0, 0, 0)

                            If ReturnVALUE = -1 Then
                                If FlagHtotLtot = True Then
                                    ' PT1 from the first rating selects the allowance band, and
                                    ' the first matching Case wins. For example, PT1 30 falls in
                                    ' the 35 band: 40 + 70 + 40 = 150, so Ltot 2000 leaves a coil
                                    ' of 1850.
                                    Select Case PT1
                                        Case Is <= 4
                                            SupCopHPR = 40
                                            InfCopHPR = 60
                                            FullunitBypass = 20
                                            Lcoil = Ltot - SupCopHPR - InfCopHPR - FullunitBypass
                                        Case Is <= 10
                                            SupCopHPR = 40
                                            InfCopHPR = 60
                                            FullunitBypass = 30
                                            Lcoil = Ltot - SupCopHPR - InfCopHPR - FullunitBypass
                                        Case Is <= 35
                                            SupCopHPR = 40
                                            InfCopHPR = 70
                                            FullunitBypass = 40
                                            Lcoil = Ltot - SupCopHPR - InfCopHPR - FullunitBypass
                                        Case Is <= 60
                                            SupCopHPR = 40
                                            InfCopHPR = 70
                                            FullunitBypass = 50
                                            Lcoil = Ltot - SupCopHPR - InfCopHPR - FullunitBypass
                                        Case Is <= 85
                                            SupCopHPR = 40
                                            InfCopHPR = 80
                                            FullunitBypass = 60
                                            Lcoil = Ltot - SupCopHPR - InfCopHPR - FullunitBypass
                                        Case Is <= 110
                                            SupCopHPR = 40
                                            InfCopHPR = 80
                                            FullunitBypass = 70
                                            Lcoil = Ltot - SupCopHPR - InfCopHPR - FullunitBypass
                                        Case Else
                                            SupCopHPR = 40
                                            InfCopHPR = 100
                                            FullunitBypass = 80
                                            Lcoil = Ltot - SupCopHPR - InfCopHPR - FullunitBypass
                                    End Select
                                    ' Converts to metres. The reduced Lcoil stays in force for the
                                    ' first rating of any later spacing or circuit count in this
                                    ' row count, until the next row iteration rebuilds it.
                                    Lcoil = Lcoil / 1000
                                Else
                                    ' Here the coil keeps Ltot, and the allowances grow the unit
                                    ' length instead. For example, PT1 3 adds 40 + 60 + 20, so
                                    ' Ltot 1000 gives LtotUnit 1120, which later becomes L_
                                    ' through L2.
                                    Select Case PT1
                                        Case Is <= 4
                                            SupCopHPR = 40
                                            InfCopHPR = 60
                                            FullunitBypass = 20
                                            LtotUnit = Ltot + SupCopHPR + InfCopHPR + FullunitBypass
                                        Case Is <= 10
                                            SupCopHPR = 40
                                            InfCopHPR = 60
                                            FullunitBypass = 30
                                            LtotUnit = Ltot + SupCopHPR + InfCopHPR + FullunitBypass
                                        Case Is <= 35
                                            SupCopHPR = 40
                                            InfCopHPR = 70
                                            FullunitBypass = 40
                                            LtotUnit = Ltot + SupCopHPR + InfCopHPR + FullunitBypass
                                        Case Is <= 60
                                            SupCopHPR = 40
                                            InfCopHPR = 70
                                            FullunitBypass = 50
                                            LtotUnit = Ltot + SupCopHPR + InfCopHPR + FullunitBypass
                                        Case Is <= 85
                                            SupCopHPR = 40
                                            InfCopHPR = 80
                                            FullunitBypass = 60
                                            LtotUnit = Ltot + SupCopHPR + InfCopHPR + FullunitBypass
                                        Case Is <= 110
                                            SupCopHPR = 40
                                            InfCopHPR = 80
                                            FullunitBypass = 70
                                            LtotUnit = Ltot + SupCopHPR + InfCopHPR + FullunitBypass
                                        Case Else
                                            SupCopHPR = 40
                                            InfCopHPR = 100
                                            FullunitBypass = 80
                                            LtotUnit = Ltot + SupCopHPR + InfCopHPR + FullunitBypass
                                    End Select
                                    Lcoil = Ltot / 1000

                                End If

                                ' The second rating uses the adjusted length. Its return value is
                                ' not checked; acceptance below depends only on PT1 or TSA2 and on
                                ' DPR from this call.
                                ReturnVALUE = CalcCOND_Vallevan_ConAlfaI_e_KappaDPR(True, Tubicello, TubeGroup, Hcoil * 1000, Lcoil * 1000, TubeRow, FinSpa / 10, NCirc, PCalc, Fins, InputFinThickness, TSA1, FlagQaVa, QaVa, Tc, Te, Tsur, Tsub, FlagRefr, Altitude, Qa1, Va1, DPA, TSA2, PT1, QR, DPR, Geom, Tpr1, NR1, 0, 0, 0, 0)

                                Select Case FlagQtotTua

                                    Case 0
                                        ' In capacity mode the pressure-drop limit is inclusive
                                        ' (DPR <= MaxDPR), while mode 1 uses a strict comparison.
                                        If PT1 >= QtotTua And DPR <= MaxDPR Then
                                            ' Builds a code of the form Geom CXX, then tubes per
                                            ' row, rows, spacing in tenths, length and circuits,
                                            ' each zero-padded and followed by the fin letter. For
                                            ' example: "0722 CXX 20 04 25 1850 03A".
                                            Sigla = Geom & " CXX " & Format(Tpr1, "00 ") & Format(TubeRow, "00 ") & Format(FinSpa, "00 ") & Format(Lcoil * 1000, "0000 ") & Format(NCirc, "00") & Fins

                                            ' SpallaCurva is set only when P_enabled is nonzero:
                                            ' 40 for the 26 and 35 diameter geometries, 30
                                            ' otherwise. If P_enabled is zero, it keeps its
                                            ' earlier value, which starts at 0.
                                            If P_enabled <> 0 Then

                                                Select Case Geom
                                                    Case "1026", "1026R", "1226", "1226R", "1235", "1235R", "1235S"
                                                        SpallaCurva = 40
                                                    Case Else
                                                        SpallaCurva = 30
                                                End Select
                                                CoperchioMedio = (SupCoper + InfCoper) / 2
                                                ' SinglePrice_ is 0 in both branches, which drives
                                                ' the selection test below.
                                                SinglePrice_ = 0
                                            Else

                                                SinglePrice_ = 0

                                            End If

                                            ' Marks success; from now on the range checks leave
                                            ' InfoError alone, and Fine re-rates the stored
                                            ' candidate.
                                            Esito = -1

                                            ' With the price at 0, the first acceptance passes
                                            ' (999999 > 0) and sets SinglePriceBest to 0. After
                                            ' that, SinglePriceBest <> 0 is False, so later
                                            ' acceptances are never copied out.
                                            If SinglePriceBest <> 0 And SinglePriceBest > SinglePrice_ Then

                                                Sigla_ = Geom & " CXX " & Format(Tpr1, "00 ") & Format(TubeRow, "00 ") & Format(FinSpa, "00 ") & Format(Lcoil * 1000, "0000 ") & Format(NCirc, "00") & Fins
                                                SinglePriceBest = SinglePrice_
                                                Tubicello_best = Tubicello
                                                TubeGroup_best = TubeGroup
                                                Qa1_ = Qa1
                                                Va_ = Va1
                                                DPA_ = DPA
                                                TSA2_ = TSA2
                                                PT1_ = PT1
                                                QR_ = QR
                                                DPR_ = DPR
                                                Geom_ = Geom
                                                Tpr1_ = Tpr1
                                                NR_ = TubeRow
                                                FinSpa_ = FinSpa
                                                NC_ = NCirc
                                                Lcoil_best = Lcoil
                                                ' Rebuilds the coil height from Tpr1, the tube count
                                                ' returned by the rating, times the tube pitch,
                                                ' scaled by 1000 like Hcoil. Fine reuses it as the
                                                ' height for the last rating.
                                                A1_ = Tpr1_ * PassoTub * 1000
                                                SpallaCurve_ = SpallaCurva
                                                SpallaForcine_ = SpallaCurva
                                                CoperchioSup_ = SupCoper
                                                CoperchioInf_ = InfCoper
                                                ' LtotUnit is set only when FlagHtotLtot is False,
                                                ' so L2 carries the unit length for that mode.
                                                L2 = LtotUnit
                                                Ttot_ = TtotFunzTubeRow

                                                'variabili per curve

                                                If (NR_ - 1) * PassoRit < Val(DiamTuboEst) + Val(DiatuboInt) Then
                                                    ' Centres the bank of rows across the depth Ttot_.
                                                    ' When the bank spans less than the two diameters
                                                    ' combined, the offset is worked from the diameters
                                                    ' instead.
                                                    X1_ = (Ttot_ - Val(DiamTuboEst) - Val(DiatuboInt)) / 2 + Val(DiatuboInt) / 2
                                                Else
                                                    X1_ = (Ttot_ - (NR_ - 1) * PassoRit) / 2
                                                End If
                                                X2_ = X1_
                                                ' Places the first and last tube centres above the
                                                ' bottom cover and below the top cover, rounded up.
                                                Y1_ = Math.Ceiling(CoperchioInf_ + DiamTuboEst / 2)
                                                Y2_ = Math.Ceiling(CoperchioSup_ + DiatuboInt / 2)
                                                DiaIn_ = DiatuboInt
                                                DiaOut_ = DiamTuboEst


                                            End If

                                            ' After an acceptance, the rest of this group is
                                            ' skipped, whether or not it was stored, and the
                                            ' search goes on with the next group.
                                            GoTo NextTubeGroup
                                        End If

                                    Case 1
                                        ' In mode 1, the computed TSA2 must reach QtotTua;
                                        ' everything else mirrors the capacity case.
                                        If TSA2 >= QtotTua And DPR < MaxDPR Then
                                            Sigla = Geom & " CXX " & Format(Tpr1, "00 ") & Format(TubeRow, "00 ") & Format(FinSpa, "00 ") & Format(Lcoil * 1000, "0000 ") & Format(NCirc, "00") & Fins

                                            If P_enabled <> 0 Then

                                                Select Case Geom
                                                    Case "1026", "1026R", "1226", "1226R", "1235", "1235R", "1235S"
                                                        SpallaCurva = 40
                                                    Case Else
                                                        SpallaCurva = 30
                                                End Select
                                                CoperchioMedio = (SupCoper + InfCoper) / 2
                                                SinglePrice_ = 0
                                            Else
                                                SinglePrice_ = 0
                                            End If

                                            Esito = -1

                                            ' The same first-only selection as in the capacity
                                            ' case: only an acceptance made while SinglePriceBest
                                            ' is still nonzero is stored.
                                            If SinglePriceBest <> 0 And SinglePriceBest > SinglePrice_ Then

                                                Sigla_ = Geom & " CXX " & Format(Tpr1, "00 ") & Format(TubeRow, "00 ") & Format(FinSpa, "00 ") & Format(Lcoil * 1000, "0000 ") & Format(NCirc, "00") & Fins
                                                SinglePriceBest = SinglePrice_
                                                Tubicello_best = Tubicello
                                                TubeGroup_best = TubeGroup
                                                Qa1_ = Qa1
                                                Va_ = Va1
                                                DPA_ = DPA
                                                TSA2_ = TSA2
                                                PT1_ = PT1
                                                QR_ = QR
                                                DPR_ = DPR
                                                Geom_ = Geom
                                                Tpr1_ = Tpr1
                                                NR_ = TubeRow
                                                FinSpa_ = FinSpa
                                                NC_ = NCirc
                                                Lcoil_best = Lcoil
                                                A1_ = Tpr1_ * PassoTub * 1000
                                                SpallaCurve_ = SpallaCurva
                                                SpallaForcine_ = SpallaCurva
                                                L2 = LtotUnit
                                                CoperchioSup_ = SupCoper
                                                CoperchioInf_ = InfCoper
                                                Ttot_ = TtotFunzTubeRow

                                                'variabili per curve
                                                If (NR_ - 1) * PassoRit < Val(DiamTuboEst) + Val(DiatuboInt) Then
                                                    ' The same centring of the row bank as in the
                                                    ' capacity case.
                                                    X1_ = (Ttot_ - Val(DiamTuboEst) - Val(DiatuboInt)) / 2 + Val(DiatuboInt) / 2
                                                Else
                                                    X1_ = (Ttot_ - (NR_ - 1) * PassoRit) / 2
                                                End If
                                                X2_ = X1_
                                                Y1_ = Math.Ceiling(CoperchioInf_ + DiamTuboEst / 2)
                                                Y2_ = Math.Ceiling(CoperchioSup_ + DiatuboInt / 2)
                                                DiaIn_ = DiatuboInt
                                                DiaOut_ = DiamTuboEst

                                            End If

                                            ' Leaves this group after an acceptance, as in the
                                            ' capacity case.
                                            GoTo NextTubeGroup
                                        End If
                                End Select

                            End If

                        Next

                    Next

' Target for excluded row counts; execution continues with the next row count.
NextTubeRow:
                Next

' Target for group rejections, acceptances and EsciGruppo; execution continues with the next tube
' group.
NextTubeGroup:
            Next

' Target for EsciGeo; execution continues with the next diameter.
nextGeometricGroup:
        Next

' Every exit comes through here, including rejected input. When a candidate was stored, it is
' evaluated once more, and its results overwrite the performance outputs.
Fine:

        ' SinglePriceBest is returned as 0 whatever the outcome.
        SinglePriceBest = 0

        ' Validation errors and searches with no acceptance return 0 here with InfoError as set.
        ' The performance and geometry outputs keep whatever the caller passed in.
        If Esito <> -1 Then Return Esito

        InfoError = Nothing
        ' Re-rates the stored candidate with A1_ as the height instead of the snapped Hcoil, and
        ' with the stored length in metres times 1000. FinSpa_ is kept in tenths, so it is divided
        ' by 10 again here.
        ReturnVALUE = CalcCOND_Vallevan_ConAlfaI_e_KappaDPR(True, Tubicello_best, TubeGroup_best, A1_, Lcoil_best * 1000, NR_, FinSpa_ / 10, NC_, PCalc, Fins, InputFinThickness, TSA1, FlagQaVa, QaVa, Tc, Te, Tsur, Tsub, FlagRefr, Altitude, Qa1, Va1, DPA, TSA2, PT1, QR, DPR, Geom, Tpr1, NR1, 0, 0, 0, 0)

        ' Only these performance outputs are refreshed from the final rating; the row count,
        ' spacing, circuit count, covers, offsets and Sigla_ keep the values stored at acceptance.
        Qa1_ = Qa1
        Va_ = Va1
        DPA_ = DPA
        TSA2_ = TSA2
        PT1_ = PT1
        QR_ = QR
        DPR_ = DPR
        Geom_ = Geom
        Tpr1_ = Tpr1


        'dati carcassa, tubi ed alettatura

        If FlagHtotLtot = True Then

            ' When the inputs were unit sizes, A1_ stays the coil height and L_ is the reduced
            ' coil length in the same units.
            A1_ = A1_
            L_ = Lcoil_best * 1000

        Else

            ' When the inputs were coil sizes, the outputs become unit sizes. For example, A1_ 500
            ' with covers of 55 and 55 gives 610, and L_ is the LtotUnit saved at acceptance.
            A1_ = A1_ + CoperchioSup_ + CoperchioInf_
            L_ = L2

        End If

        ' Written again from the same locals used at acceptance.
        DiaIn_ = DiatuboInt
        DiaOut_ = DiamTuboEst

        ' On success, Esito -1 converts to the Integer return value -1.
        Return Esito

    End Function

End Class
