' Rates a finned water coil that cools air. It checks the geometry, flows and temperatures, then
' bisects on one unknown until the heat the water takes up matches the heat the coil can transfer.
' The unknown is the leaving water temperature when the water flow or velocity is given, or the
' water flow when the leaving temperature is given. Each solve starts with an enthalpy-driven
' model and can restart once with a temperature-driven model. Results return through the ByRef
' parameters, and the integer result is -1 on success, 100 when neither model converged, or an
' input error code.
Option Compare Text
Imports System.Math
Imports System.Windows.Forms
Partial Public Class obbeVikDLL


    ''' <summary>
    ''' Return codes: 0 unknown FlagQaVa, 1 unknown FlagTuwQwVw, 2 A, 3 L, 4 NR, 5 NC zero or above
    ''' the tube count, 6 TS, 7 UMREL1, 8 QaVa, 9 water temperature or flow, 11 Glic, 12 Altitude. A
    ''' and L arrive in millimetres. The outputs are zeroed only when a solve ran and did not
    ''' converge; on an input error they keep their incoming values, except QA, VA and Vw, which the
    ''' mode switches may already have set.
    ''' </summary>
    Private Function CalcCOOL_Vallevan_euVent(ByVal flg_DIM As Boolean,
                                  ByVal Geometry As String, ByVal Tube As String, ByVal A As Single, ByVal L As Single, ByVal NR As Single,
                                  ByVal FinSpa As Single, ByVal NC As Integer, ByVal TS As Integer, ByVal Fins As String, ByVal FinThickness As Single, ByVal TSA1 As Single, ByVal UMREL1 As Integer,
                                  ByVal FlagQaVa As Single, ByVal QaVa As Single, ByVal TW1 As Single, ByVal FlagTuwQwVw As Single, ByVal TuwQwVw As Single, ByVal Glic As Integer, ByVal Altitude As Integer,
                                  ByRef QA As Single, ByRef VA As Single, ByRef DPA As Single, ByRef TUA As Single, ByRef UUA As Single, ByRef QTOT As Single, ByRef QSEN As Single, ByRef Deum As Single,
                                  ByRef QW As Single, ByRef Vw As Single, ByRef DPW As Single, ByRef Tuw As Single,
                                  ByRef Lamin As String, ByRef Geom As String, ByRef Tpr1 As Single, ByRef A1 As Single) As Integer
        ' esce una stringa vuota o con " L" per acqua in regime laminare

        Dim SeSf, UmRelU, DTML, HaOut, flgMM, ReW, ParIW As Single
        Dim PassoT, PassoL, CarInt1, AMax, CarInt2, LMax, NRMax As Single
        Dim Car02, Car19, Car20, Car21, Car01, CarAlfa1, CarAlfa2, CarPerd1, CarPerd2, Car03, Car04, Car05, Car06, LCurva, Dint As Single
        Dim CoeffBypass, Car07, Car08, Car09, Car10, Car11, Car12, Car13, Car14, Car15, Car16, Car22, Car23, Car24, Car25, Car17 As Single
        Dim CarAlfa3, CarAlfa4, CarAlfa5, CarAlfa6, CarAlfa7, CarAlfa8, CarPerd3, CarPerd4, CarPerd5, Car18, TaUscita As Single
        Dim Voutput, AreaFrontale, NTubi, TubiCircuito, Lcircuito, SeSi, flgPerd, flg, NRorig, UrU, PesoSpecA, CpA, TbuIn, TbuU, HwIn, HwOut, HaIn, FattBypass, TuwCalc, TwMedia As Single
        Dim QwLh As Object
        Dim QwMin, QwMax, Regime, FattMM, ViscW, CondW, RhoW, CpW, PrW, Qsens, flgAletta As Single
        Dim QtotCalc, Qacqua, Qstima, LimInf, LimSup, AlfaEst, AlfaInt, Kglob, Iter, ErrPerc, ErrPrec As Single

        ' PAS_Ksi is the convergence tolerance on ErrPerc, in percent, and RapQVG is the
        ' sensible-to-total ratio that forces the temperature-driven model. CUA is the divisor for
        ' the returned capacities. The last two are only passed on to AlfaIW.
        Dim PAS_Ksi As Single = 0.1
        Dim RapQVG As Single = 0.95
        Dim CUA As Single = 1000
        Dim QlimiteemaxVdB As Single = 2
        Dim Coloreaciqua As Single = 10000

        ' Sets the class-level CalcType field, so other members can see that the last calculation
        ' was a cooling one.
        CalcType = "COOL"

        ' trasforma dim. in metri
        A = A / 1000
        ' From here on A and L are in metres, so the limit checks below multiply by 1000 to
        ' compare with AMax and LMax.
        L = L / 1000

        ' Calcolo della portata d'aria
        Select Case FlagQaVa
            ' Modes 0 and 2 take QaVa as an hourly flow and divide it by 3600 to get a per-second
            ' flow. Mode 1 takes QaVa as a face velocity. Mode 2 is later divided by the
            ' PSpecA_Altitudine value.
            Case 0
                QA = QaVa / 3600
                VA = 0
            Case 1
                QA = 0
                VA = QaVa
            Case 2
                QA = QaVa / 3600
                VA = 0
            Case Else
                Voutput = 0
                GoTo fine
        End Select

        ' Calcolo della portata d'acqua
        '    --------------------------------------------------------------------------------------------
        Select Case FlagTuwQwVw
            ' flg = 1 means the leaving water temperature is given and the water flow is solved
            ' for. flg = 0 (modes 1 and 2) means the flow in L/h or the tube velocity is given and
            ' the leaving temperature is solved for.
            Case 0
                flg = 1
                QwLh = 0
                Vw = 0
                TuwCalc = TuwQwVw
            Case 1
                flg = 0
                QwLh = TuwQwVw
                Vw = 0
                TuwCalc = 0
            Case 2
                flg = 0
                QwLh = 0
                Vw = TuwQwVw
                TuwCalc = 0
            Case Else
                Voutput = 1
                GoTo fine
        End Select

        ' Caratteristiche supplies everything the rest of the method reads about the coil:
        ' pitches, size limits, inner diameter Dint, bend length LCurva, the CarAlfa and CarPerd
        ' coefficient sets, and CoeffBypass.
        Caratteristiche(Geometry, Tube, Geom, PassoT, PassoL, CarInt1, NRMax, AMax, CarInt2, LMax, flg_DIM, Fins, FinSpa, FinThickness,
                        CoeffBypass, Car01, CarAlfa1, CarAlfa2, CarPerd1, CarPerd2, Car02, Car03, Car04, Car05, Car06, LCurva, Dint,
                        Car07, Car08, Car09, Car10, Car11, Car12, Car13, Car14, Car15, Car16, Car17,
                        CarAlfa3, CarAlfa4, CarAlfa5, CarAlfa6, CarAlfa7, CarAlfa8, CarPerd3, CarPerd4, CarPerd5, Car18,
                        Car19, Car20, Car21, Car22, Car23, Car24, Car25)

        ' Only the first failing check sets the code. For example, A = 0 with QaVa = 0 returns 2,
        ' not 8.
        If A * 1000 <= 0 Or A * 1000 > AMax Then
            Voutput = 2
        ElseIf L * 1000 <= 0 Or L * 1000 > LMax Then
            Voutput = 3
        ElseIf NR <= 0 Or NR > NRMax Then
            Voutput = 4
        ElseIf NC = 0 Then
            Voutput = 5
        ElseIf TS < 0 Or TS > A / PassoT * NR Then
            Voutput = 6
        ElseIf UMREL1 < 0 Then
            Voutput = 7
        ElseIf QaVa <= 0 Then
            Voutput = 8
        Else
            Select Case FlagTuwQwVw
                Case 0
                    ' A given leaving water temperature must lie strictly between TW1 and TSA1.
                    ' Both solves later divide by TuwCalc − TW1, so this check keeps that
                    ' difference positive.
                    If TuwCalc <= TW1 Then
                        Voutput = 9
                        GoTo fine
                    End If
                    If TSA1 <= TuwCalc Then
                        Voutput = 9
                        GoTo fine
                    End If
                Case 1, 2
                    ' A given flow or velocity only has to be non-negative; zero passes this
                    ' check.
                    If TuwQwVw < 0 Then
                        Voutput = 9
                        GoTo fine
                    End If
            End Select

            If Glic < 0 Or Glic > 100 Then
                Voutput = 11
            ElseIf Altitude < 0 Or Altitude > 3000 Then
                Voutput = 12
            Else
                ' 100 stays the result unless a solve loop reaches its success branch, which sets
                ' -1.
                Voutput = 100
                Lamin = ""

                ' Counts the whole transverse pitches in the width, rounding both sides to three
                ' decimals first. Example: A = 0.61 m and PassoT = 0.025 m give 610/25 = 24.4, so
                ' Tpr1 = 24 and A1 = 0.6 m.
                Tpr1 = Math.Floor(Math.Round(A * 1000, 3) / Math.Round(PassoT * 1000, 3))
                A1 = Tpr1 * PassoT
                ' This can only shrink A, so the face area and tube count both use whole pitches.
                If A1 < A Then A = A1

                AreaFrontale = A * L
                ' Total tubes minus the TS tubes. Example: 24 per row × 4 rows − 2 = 94 tubes, so
                ' NC = 4 gives TubiCircuito = 23.5; the value is a Single and is not rounded.
                NTubi = A / PassoT * NR - TS
                TubiCircuito = NTubi / NC
                ' Circuit length is the straight runs plus the bends between them, plus 1.
                ' Example: L = 1, LCurva = 0.05 and 23.5 tubes give 23.5 + 22.5·0.05 + 1 = 25.625.
                Lcircuito = L * TubiCircuito + (TubiCircuito - 1) * LCurva + 1
                NRorig = NR
                ' NR becomes the effective row count, 94/24 ≈ 3.92. NRorig keeps the entered count
                ' for the air pressure drop.
                NR = NTubi / Tpr1

                If NC > NTubi Then
                    Voutput = 5
                Else
                    ' Because of Option Compare Text, lowercase "i" and "k" also set flgAletta.
                    If Fins = "I" Or Fins = "K" Then
                        flgAletta = 1
                    Else
                        flgAletta = 0
                    End If

                    ' Only mode 2 divides QA by the PSpecA_Altitudine value at the inlet state.
                    ' PesoSpecA is taken from the same call just below.
                    If FlagQaVa = 2 Then QA = QA / PSpecA_Altitudine(TSA1, UMREL1, Altitude)
                    If QA <= 0 Then QA = VA * AreaFrontale
                    If VA <= 0 Then VA = QA / AreaFrontale
                    ' Fills whichever of the flow in L/h and the velocity was not given, using the
                    ' flow area NC·π·(Dint/2)². The factor 3,600,000 converts m³/s to L/h. When
                    ' the leaving temperature is given, both are zero and stay zero.
                    If QwLh <= 0 Then QwLh = Vw * (NC * Math.PI * (Dint / 2) ^ 2) * 3600000
                    If Vw <= 0 Then Vw = QwLh / (NC * Math.PI * (Dint / 2) ^ 2) / 3600000

                    Coefficienti()

                    ' UrU = 80 is the leaving relative humidity assumed when estimating the upper
                    ' flow bound in the flow solve.
                    UrU = 80
                    ' VA is always recomputed from QA over the final face area, even when a
                    ' velocity was given, because A may have been cut to whole pitches.
                    VA = QA / AreaFrontale
                    AlfaEst = AlfaE_FinThickness_euVent(Geom, NR, VA, Fins, FinSpa, CarAlfa1, CarAlfa2, CarAlfa3, CarAlfa4, CarAlfa5, CarAlfa6, CarAlfa7, CarAlfa8, FinThickness)
                    PesoSpecA = PSpecA_Altitudine(TSA1, UMREL1, Altitude)
                    CpA = CalSpecA(TSA1)

                    Select Case flg
                        Case 0
                            ' Converts the flow back to m³/s. The leaving water temperature is
                            ' then bisected between TW1 + 0.1 and TSA1 − 0.1.
                            QW = QwLh / 3600000
                            ErrPrec = 0
                            Iter = 0
                            LimInf = TW1 + 0.1
                            LimSup = TSA1 - 0.1
                            ErrPrec = 0
                            Regime = 0

                            Do
                                Iter += 1
                                ' After 20 steps without convergence, the search restarts once on
                                ' the full range [TW1, TSA1] with the temperature-driven model
                                ' (Regime 1). A second failure leaves the loop with the result
                                ' still 100.
                                If Iter > 20 Then
                                    If Regime = 1 Then Exit Do
                                    Regime = 1
                                    Iter = 0
                                    ErrPrec = 0
                                    LimInf = TW1
                                    LimSup = TSA1
                                Else
                                    TuwCalc = (LimInf + LimSup) / 2
                                    TwMedia = (TW1 + TuwCalc) / 2

                                    If flgMM = 1 Then
                                        FattMM = CalcMM(TwMedia)
                                    Else
                                        FattMM = CalcMM(TW1)
                                    End If

                                    If Glic > 0 Then
                                        ViscW = Agvisc(TwMedia, Glic)
                                        CondW = Agcond(TwMedia, Glic)
                                        RhoW = AgDensW(TwMedia, Glic)
                                        CpW = AgCalSpecW(TwMedia, Glic)
                                    Else
                                        ViscW = Visc(TwMedia)
                                        CondW = Cond(TwMedia)
                                        RhoW = DensW(TwMedia)
                                        CpW = CalSpecW(TwMedia)
                                    End If
                                    PrW = CpW * ViscW * 3600 / (CondW * 3.6)

                                    ' TbuIn, HwIn and HaIn do not change between steps; only HwOut
                                    ' follows the trial temperature. The water-side enthalpies
                                    ' call EntalpA with both arguments at the water temperature,
                                    ' so DTMLOGH compares them with the air enthalpies.
                                    TbuIn = TbuDaUr(TSA1, UMREL1)
                                    HwIn = EntalpA(TW1, TW1)
                                    HwOut = EntalpA(TuwCalc, TuwCalc)
                                    HaIn = EntalpA(TbuIn, TSA1)

                                    ' Heat taken up by the water for the trial leaving
                                    ' temperature: volume flow × Cp × density × 1000 × temperature
                                    ' rise.
                                    Qacqua = QW * CpW * RhoW * 1000 * (TuwCalc - TW1)

                                    Select Case Regime
                                        Case 0
                                            ' In the enthalpy model, the leaving air enthalpy
                                            ' follows from the energy balance. It is held 0.01
                                            ' above HwIn so that DTMLOGH gets a positive
                                            ' difference.
                                            HaOut = HaIn - Qacqua / (QA * PesoSpecA * 1000)
                                            If HaOut <= HwIn Then HaOut = HwIn + 0.01
                                            DTML = DTMLOGH(HwIn, HwOut, HaIn, HaOut)
                                        Case 1
                                            ' In the temperature model, the leaving air
                                            ' temperature follows from a sensible-only balance and
                                            ' is kept above TW1.
                                            TaUscita = TSA1 - Qacqua / (QA * PesoSpecA * CpA * 1000)
                                            If TaUscita <= TW1 Then TaUscita = TW1 + 0.01
                                            DTML = DTMLOG(TaUscita, TSA1, TuwCalc, TW1)
                                        Case 2
                                            If TaUscita <= TW1 Then TaUscita = TW1 + 0.01
                                            DTML = DTMLOG(TaUscita, TSA1, TuwCalc, TW1)
                                    End Select

                                    If DTML = 0 Then
                                        QtotCalc = 0
                                    Else
                                        ' Recomputes the tube velocity and the Reynolds number at
                                        ' each step. Lamin therefore reflects the last step
                                        ' evaluated.
                                        Vw = QW / (NC * 3.14 * (Dint / 2) ^ 2)
                                        ReW = Vw * Dint * RhoW / ViscW
                                        If ReW < 2300 Then
                                            Lamin = " L"
                                        Else
                                            Lamin = ""
                                        End If
                                        AlfaInt = AlfaIW(Coloreaciqua, ReW, ParIW, PrW, Dint, L, CondW, QlimiteemaxVdB)
                                        SeSf = Se_Sf_euVent(Geom, FinSpa)
                                        SeSi = Se_Si_euVent(Geom, FinSpa)
                                        ' In the enthalpy model, the air-side resistance is
                                        ' CpA/AlfaEst to match the enthalpy DTML, and the water
                                        ' side carries FattMM. The temperature model uses the
                                        ' plain resistances.
                                        If Regime = 0 Then
                                            Kglob = SeSf / (SeSi * FattMM / AlfaInt + CpA / AlfaEst)
                                        Else
                                            Kglob = SeSf / (SeSi * 1 / AlfaInt + 1 / AlfaEst)
                                        End If
                                        ' Coil capacity is the overall coefficient × DTML × face
                                        ' area × effective rows.
                                        QtotCalc = Kglob * DTML * AreaFrontale * NR
                                    End If

                                    If QtotCalc <= 0 Then
                                        ErrPerc = -999
                                    Else
                                        ' Positive when the coil can transfer more than the water
                                        ' takes up. Example: Qacqua = 9000 and QtotCalc = 10000
                                        ' give ErrPerc = 10. A zero capacity is marked with -999.
                                        ErrPerc = (1 - Qacqua / QtotCalc) * 100
                                    End If

                                    ' When StepStop reports -1, this is handled like running out
                                    ' of steps: restart once in Regime 1, otherwise exit
                                    ' unconverged.
                                    If StepStop(ErrPrec, ErrPerc) = -1 Then
                                        If Regime = 1 Then Exit Do
                                        Regime = 1
                                        Iter = 0
                                        ErrPrec = 0
                                        LimInf = TW1
                                        LimSup = TSA1
                                    Else
                                        ErrPrec = ErrPerc
                                        ' Converged within 0.1 %. The bypass factor mixes part of
                                        ' the inlet state into the leaving air temperature.
                                        If Abs(ErrPerc) < PAS_Ksi Then
                                            FattBypass = Bypass(NR, PesoSpecA, AlfaEst, SeSf, CpA, VA, CoeffBypass)
                                            If Regime = 0 Then
                                                TbuU = EntaBu(HaOut)
                                                ' Example: TbuU = 12, TSA1 = 27, TbuIn = 19 and
                                                ' FattBypass = 0.1 give TaUscita = 12 + 8·0.1 =
                                                ' 12.8.
                                                TaUscita = TbuU + (TSA1 - TbuIn) * FattBypass
                                                UmRelU = UrDatbu(TaUscita, TbuU) * 100
                                            End If
                                            Qsens = QA * CpA * PesoSpecA * 1000 * (TSA1 - TaUscita)

                                            ' If the sensible heat reaches 95 % of the total in
                                            ' the enthalpy model, the result is discarded and the
                                            ' search restarts in Regime 1. Example: QtotCalc =
                                            ' 10000 and Qsens = 9600 ≥ 9500 trigger the restart.
                                            If Qsens >= QtotCalc * RapQVG And Regime = 0 Then
                                                Regime = 1
                                                Iter = 0
                                                ErrPrec = 0
                                                LimInf = TW1
                                                LimSup = TSA1
                                            Else
                                                ' Uses the Blasius friction factor 0.3164·Re^-0.25
                                                ' in Darcy–Weisbach form over the circuit length. No
                                                ' density factor appears.
                                                DPW = 0.3164 / ReW ^ 0.25 * Lcircuito / Dint * Vw ^ 2 / 2

                                                flgPerd = 2
                                                If flgAletta <> 0 Then flgPerd = 3

                                                If Regime = 1 Then
                                                    ' In the temperature model, total capacity is set
                                                    ' equal to the sensible heat, and the leaving
                                                    ' humidity follows from the enthalpy left after the
                                                    ' sensible load.
                                                    HaOut = HaIn - Qsens / (QA * PesoSpecA * 1000)
                                                    TbuU = EntaBu(HaOut)
                                                    UmRelU = UrDatbu(TaUscita, TbuU) * 100
                                                    QtotCalc = Qsens
                                                    flgPerd = 1
                                                    ' Above 100 % humidity, the leaving air is set to
                                                    ' TbuU at 99.9 % and the sensible heat is recomputed
                                                    ' for that temperature.
                                                    If UmRelU > 100 Then
                                                        Regime = 2
                                                        TaUscita = TbuU
                                                        UmRelU = 99.9
                                                        Qsens = QA * CpA * PesoSpecA * 1000 * (TSA1 - TaUscita)
                                                    End If
                                                End If

                                                ' Air pressure drop uses the entered row count
                                                ' NRorig, not the effective NR.
                                                DPA = PerdAria(Geom, NRorig, VA, Fins, FinSpa, flgPerd, CarPerd1, CarPerd2, CarPerd3, CarPerd4, CarPerd5)

                                                ' Converts the flows back: air ×3600 (per hour) and
                                                ' water ×3,600,000 (L/h). The capacities are divided
                                                ' by CUA.
                                                QA = QA * 3600
                                                VA = VA
                                                TUA = TaUscita
                                                UUA = UmRelU
                                                QTOT = QtotCalc / CUA
                                                QSEN = Qsens / CUA
                                                QW = QW * 3600000
                                                Vw = Vw
                                                Tuw = TuwCalc
                                                ' The latent part, total minus sensible, is scaled
                                                ' by 1.43.
                                                Deum = (QTOT - QSEN) * 1.43

                                                Voutput = -1
                                                Exit Do
                                            End If
                                        Else
                                            ' Bisection step. A positive error means the water can
                                            ' take more heat, so the lower bound rises to the
                                            ' trial temperature.
                                            If ErrPerc > 0 Then
                                                LimInf = TuwCalc
                                            Else
                                                LimSup = TuwCalc
                                            End If
                                        End If
                                    End If
                                End If
                            Loop

                        Case 1
                            ' The leaving water temperature is given, so the water properties are
                            ' evaluated once here; only the flow is bisected.
                            TwMedia = (TW1 + TuwCalc) / 2

                            If flgMM = 1 Then
                                FattMM = CalcMM(TwMedia)
                            Else
                                FattMM = CalcMM(TW1)
                            End If

                            If Glic > 0 Then
                                ViscW = Agvisc(TwMedia, Glic)
                                CondW = Agcond(TwMedia, Glic)
                                RhoW = AgDensW(TwMedia, Glic)
                                CpW = AgCalSpecW(TwMedia, Glic)
                            Else
                                ViscW = Visc(TwMedia)
                                CondW = Cond(TwMedia)
                                RhoW = DensW(TwMedia)
                                CpW = CalSpecW(TwMedia)
                            End If
                            PrW = CpW * ViscW * 3600 / (CondW * 3.6)

                            Iter = 0
                            TbuIn = TbuDaUr(TSA1, UMREL1)
                            HwIn = EntalpA(TW1, TW1)
                            HwOut = EntalpA(TuwCalc, TuwCalc)
                            HaIn = EntalpA(TbuIn, TSA1)

                            ' Lower flow bound: the water flow that absorbs an air-side enthalpy
                            ' drop of 0.5 (QA·PesoSpecA·1000·0.5) at the given temperature rise.
                            Qstima = QA * PesoSpecA * 1000 * 0.5
                            QwMin = Qstima / (CpW * RhoW * 1000 * (TuwCalc - TW1))

                            ' Upper flow bound: cool the air to TW1 + 0.1 at humidity UrU, and
                            ' take the flow that absorbs the resulting enthalpy drop.
                            TaUscita = TW1 + 0.1
                            ' Example: inlet humidity 30 % uses 30 for the bound; inlet 60 % keeps
                            ' the assumed 80.
                            If UMREL1 < 40 Then UrU = UMREL1
                            TbuU = TbuDaUr(TaUscita, UrU)
                            HaOut = EntalpA(TbuU, TaUscita)
                            Qstima = QA * PesoSpecA * 1000 * (HaIn - HaOut)
                            QwMax = Qstima / (CpW * RhoW * 1000 * (TuwCalc - TW1))

                            LimInf = QwMin
                            LimSup = QwMax
                            ErrPrec = 0
                            Regime = 0

                            Do
                                ' Each step takes the midpoint of the current flow bounds.
                                QW = (LimInf + LimSup) / 2
                                Iter += 1
                                If Iter > 20 Then
                                    If Regime = 1 Then Exit Do
                                    Regime = 1
                                    Iter = 0
                                    ErrPrec = 0
                                    LimInf = QwMin
                                    ' For the temperature model, the upper bound is rebuilt from
                                    ' the largest sensible heat, QA·ρ·Cp·(TSA1 − TW1). The lower
                                    ' bound returns to QwMin.
                                    Qstima = QA * PesoSpecA * CpA * 1000 * (TSA1 - TW1)
                                    QwMax = Qstima / (CpW * RhoW * 1000 * (TuwCalc - TW1))
                                    LimSup = QwMax
                                    AlfaEst = AlfaE_FinThickness_euVent(Geom, NR, VA, Fins, FinSpa, CarAlfa1, CarAlfa2, CarAlfa3, CarAlfa4, CarAlfa5, CarAlfa6, CarAlfa7, CarAlfa8, FinThickness)
                                Else
                                    ' Each step evaluates the same balance, capacity and error as
                                    ' the temperature solve, with QW as the unknown.
                                    Qacqua = QW * CpW * RhoW * 1000 * (TuwCalc - TW1)

                                    Select Case Regime
                                        Case 0
                                            HaOut = HaIn - Qacqua / (QA * PesoSpecA * 1000)
                                            If HaOut <= HwIn Then HaOut = HwIn + 0.01
                                            DTML = DTMLOGH(HwIn, HwOut, HaIn, HaOut)
                                        Case 1
                                            TaUscita = TSA1 - Qacqua / (QA * PesoSpecA * CpA * 1000)
                                            If TaUscita <= TW1 Then TaUscita = TW1 + 0.01
                                            DTML = DTMLOG(TaUscita, TSA1, TuwCalc, TW1)
                                        Case 2
                                            If TaUscita <= TW1 Then TaUscita = TW1 + 0.01
                                            DTML = DTMLOG(TaUscita, TSA1, TuwCalc, TW1)
                                    End Select

                                    If DTML = 0 Then
                                        QtotCalc = 0
                                    Else
                                        Vw = QW / (NC * 3.14 * (Dint / 2) ^ 2)
                                        ReW = Vw * Dint * RhoW / ViscW
                                        If ReW < 2300 Then
                                            Lamin = " L"
                                        Else
                                            Lamin = ""
                                        End If
                                        AlfaInt = AlfaIW(Coloreaciqua, ReW, ParIW, PrW, Dint, L, CondW, QlimiteemaxVdB)
                                        SeSf = Se_Sf_euVent(Geom, FinSpa)
                                        SeSi = Se_Si_euVent(Geom, FinSpa)
                                        If Regime = 0 Then
                                            Kglob = SeSf / (SeSi * FattMM / AlfaInt + CpA / AlfaEst)
                                        Else
                                            Kglob = SeSf / (SeSi * 1 / AlfaInt + 1 / AlfaEst)
                                        End If
                                        QtotCalc = Kglob * DTML * AreaFrontale * NR
                                    End If

                                    If QtotCalc <= 0 Then
                                        ErrPerc = -999
                                    Else
                                        ErrPerc = (1 - Qacqua / QtotCalc) * 100
                                    End If

                                    If StepStop(ErrPrec, ErrPerc) = -1 Then
                                        If Regime = 1 Then Exit Do
                                        Regime = 1
                                        Iter = 0
                                        ErrPrec = 0
                                        LimInf = QwMin
                                        Qstima = QA * PesoSpecA * CpA * 1000 * (TSA1 - TW1)
                                        QwMax = Qstima / (CpW * RhoW * 1000 * (TuwCalc - TW1))
                                        LimSup = QwMax
                                        AlfaEst = AlfaE_FinThickness_euVent(Geom, NR, VA, Fins, FinSpa, CarAlfa1, CarAlfa2, CarAlfa3, CarAlfa4, CarAlfa5, CarAlfa6, CarAlfa7, CarAlfa8, FinThickness)
                                    Else
                                        ErrPrec = ErrPerc
                                        ' Finishing follows the same rules as in the temperature
                                        ' solve: bypass, the 95 % check, pressure drops, then unit
                                        ' conversion.
                                        If Abs(ErrPerc) < PAS_Ksi Then
                                            FattBypass = Bypass(NR, PesoSpecA, AlfaEst, SeSf, CpA, VA, CoeffBypass)
                                            If Regime = 0 Then
                                                TbuU = EntaBu(HaOut)
                                                TaUscita = TbuU + (TSA1 - TbuIn) * FattBypass
                                                UmRelU = UrDatbu(TaUscita, TbuU) * 100
                                            End If
                                            Qsens = QA * CpA * PesoSpecA * 1000 * (TSA1 - TaUscita)

                                            If Qsens >= QtotCalc * RapQVG And Regime = 0 Then
                                                Regime = 1
                                                Iter = 0
                                                ErrPrec = 0
                                                LimInf = QwMin
                                                Qstima = QA * PesoSpecA * CpA * 1000 * (TSA1 - TW1)
                                                QwMax = Qstima / (CpW * RhoW * 1000 * (TuwCalc - TW1))
                                                LimSup = QwMax
                                                AlfaEst = AlfaE_FinThickness_euVent(Geom, NR, VA, Fins, FinSpa, CarAlfa1, CarAlfa2, CarAlfa3, CarAlfa4, CarAlfa5, CarAlfa6, CarAlfa7, CarAlfa8, FinThickness)
                                            Else
                                                DPW = 0.3164 / ReW ^ 0.25 * Lcircuito / Dint * Vw ^ 2 / 2

                                                flgPerd = 2
                                                If flgAletta <> 0 Then flgPerd = 3

                                                If Regime = 1 Then
                                                    HaOut = HaIn - Qsens / (QA * PesoSpecA * 1000)
                                                    TbuU = EntaBu(HaOut)
                                                    UmRelU = UrDatbu(TaUscita, TbuU) * 100
                                                    QtotCalc = Qsens
                                                    flgPerd = 1
                                                    If UmRelU > 100 Then
                                                        Regime = 2
                                                        TaUscita = TbuU
                                                        UmRelU = 99.9
                                                        Qsens = QA * CpA * PesoSpecA * 1000 * (TSA1 - TaUscita)
                                                    End If
                                                End If

                                                DPA = PerdAria(Geom, NRorig, VA, Fins, FinSpa, flgPerd, CarPerd1, CarPerd2, CarPerd3, CarPerd4, CarPerd5)

                                                QA = QA * 3600
                                                VA = VA
                                                TUA = TaUscita
                                                UUA = UmRelU
                                                QTOT = QtotCalc / CUA
                                                QSEN = Qsens / CUA
                                                QW = QW * 3600000
                                                Vw = Vw
                                                Tuw = TuwCalc
                                                Deum = (QTOT - QSEN) * 1.43

                                                Voutput = -1
                                                Exit Do
                                            End If
                                        Else
                                            ' A positive error means the coil has spare capacity,
                                            ' so more flow is needed. Example: ErrPerc = 5 at QW =
                                            ' 0.0004 moves LimInf to 0.0004.
                                            If ErrPerc > 0 Then
                                                LimInf = QW
                                            Else
                                                LimSup = QW
                                            End If
                                        End If
                                    End If
                                End If
                            Loop

                    End Select

                    ' When neither model converged, every output is cleared so the caller does not
                    ' read trial values.
                    If Voutput <> -1 Then
                        QA = 0
                        VA = 0
                        DPA = 0
                        TUA = 0
                        UUA = 0
                        QTOT = 0
                        QSEN = 0
                        Deum = 0
                        QW = 0
                        Vw = 0
                        DPW = 0
                        Tuw = 0
                        Lamin = Nothing
                        Geom = Nothing
                        Tpr1 = 0
                        A1 = 0
                    End If
                End If
            End If
        End If

fine:
        ' Voutput is a Single holding whole codes, so CInt returns it unchanged.
        Return CInt(Voutput)
    End Function
End Class
