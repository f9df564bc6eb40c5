' Computes condenser coil performance from coil size, fin data, air flow and refrigerant
' temperatures, and returns the results through ByRef arguments with an integer status. The
' wrapper passes everything to an extended routine. The main routine first checks the inputs and
' trims the coil height to whole tube pitches. It then derives tube counts, air properties and the
' air-side coefficient, and bisects on refrigerant mass flow until the heat the flow carries
' matches the coil's UA-based capacity. Option Compare Text makes the Select Case RefName blocks
' match refrigerant names without regard to case.
Option Compare Text

Partial Public Class obbeVikDLL
    ''' <summary>
    ''' Returns whatever status code CalcCOND_Vallevan_ConAlfaI_e_KappaDPR returns, unchanged, and
    ''' shares the same ByRef outputs.
    ''' </summary>
    Private Function CalcCOND_Vallevan_For_Customer(ByVal flg_DIM As Boolean, ByVal Geometry As String,
                                              ByVal Tube As String, ByVal A As Single, ByVal L As Single,
                                              ByVal NR As Single, ByVal FinSpa As Single, ByVal NC As Integer,
                                              ByVal TS As Integer, ByVal Fins As String, ByVal FinThickness As Single,
                                              ByVal TSA1 As Single,
                                              ByVal FlagQaVa As Single, ByVal QaVa As Single, ByVal Tcon As Single,
                                              ByVal Te2 As Single, ByVal Tsur As Single, ByVal Tsub As Single,
                                              ByVal FlagRefr As Integer, ByVal Altitude As Integer,
                                              ByRef QA As Single, ByRef VA As Single, ByRef DPA As Single,
                                              ByRef TUA As Single, ByRef QTOT As Single, ByRef Qrefr As Single,
                                              ByRef DPR As Single, ByRef Geom As String, ByRef Tpr1 As Single, ByRef A1 As Single) As Integer

        'flg_DIM = True mm o False in
        'FlagRefr= 0 '1234yf
        'FlagRefr= 1 '1234ze
        'FlagRefr= 2 'R134a
        'FlagRefr= 3 'R152a
        'FlagRefr= 4 'R22
        'FlagRefr= 5 'R290
        'FlagRefr= 6 'R32
        'FlagRefr= 7 'R404A
        'FlagRefr= 8 'R407C
        'FlagRefr= 9 'R410A
        'FlagRefr= 10 'R448A
        'FlagRefr= 11 'R449A
        'FlagRefr= 12 'R450A
        'FlagRefr= 13 'R452B
        'FlagRefr= 14 'R454B
        'FlagRefr= 15 'R454C
        'FlagRefr= 16 'R507
        'FlagRefr= 17 'R513A
        'FlagRefr= 18 'R515B
        'FlagRefr= 19 'R744

        Dim Dummy1 As Single, Dummy2 As Single, Dummy3 As Single

        ' Dummy1 to Dummy3 take three extra outputs of the extended routine, and this wrapper
        ' throws them away. The trailing 0 is passed as it stands.
        Return CalcCOND_Vallevan_ConAlfaI_e_KappaDPR(flg_DIM, Geometry, Tube, A, L, NR, FinSpa, NC, TS, Fins, FinThickness,
                                                    TSA1, FlagQaVa, QaVa, Tcon, Te2, Tsur, Tsub, FlagRefr,
                                                    Altitude, QA, VA, DPA, TUA, QTOT, Qrefr, DPR, Geom, Tpr1, A1,
                                                    Dummy1, Dummy2, Dummy3, 0)
    End Function

    ''' <summary>
    ''' Return codes: 0 is a bad FlagQaVa, 1 an unknown FlagRefr, and 2 to 12 and 14 are failed
    ''' input checks. 100 means the iteration did not converge, and -1 means success. A Return exits
    ''' at once, so only the end of the loop zeroes the outputs; QA and VA may already have been
    ''' changed.
    ''' </summary>
    Private Function CalcCOND_Vallevan_euVent(ByVal flg_DIM As Boolean, ByVal Geometry As String,
                                              ByVal Tube As String, ByVal A As Single, ByVal L As Single,
                                              ByVal NR As Single, ByVal FinSpa As Single, ByVal NC As Integer,
                                              ByVal TS As Integer, ByVal Fins As String, ByVal FinThickness As Single,
                                              ByVal TSA1 As Single,
                                              ByVal FlagQaVa As Single, ByVal QaVa As Single, ByVal Tcon As Single,
                                              ByVal Te2 As Single, ByVal Tsur As Single, ByVal Tsub As Single,
                                              ByVal FlagRefr As Integer, ByVal Altitude As Integer,
                                              ByRef QA As Single, ByRef VA As Single, ByRef DPA As Single,
                                              ByRef TUA As Single, ByRef QTOT As Single, ByRef Qrefr As Single,
                                              ByRef DPR As Single, ByRef Geom As String, ByRef Tpr1 As Single, ByRef A1 As Single) As Integer

        ' dlts is the limit, in percent, that the residual RES must fall under for a bisection
        ' step to be accepted.
        Dim dlts As Single = 0.1
        Dim moltiplicatore_portata As Single = 0.95
        Dim fattore_conversione_pressione As Single = 1000
        'flg_DIM = True mm o False in
        'FlagRefr= 0 '1234yf
        'FlagRefr= 1 '1234ze
        'FlagRefr= 2 'R134a
        'FlagRefr= 3 'R152a
        'FlagRefr= 4 'R22
        'FlagRefr= 5 'R290
        'FlagRefr= 6 'R32
        'FlagRefr= 7 'R404A
        'FlagRefr= 8 'R407C
        'FlagRefr= 9 'R410A
        'FlagRefr= 10 'R448A
        'FlagRefr= 11 'R449A
        'FlagRefr= 12 'R450A
        'FlagRefr= 13 'R452B
        'FlagRefr= 14 'R454B
        'FlagRefr= 15 'R454C
        'FlagRefr= 16 'R507
        'FlagRefr= 17 'R513A
        'FlagRefr= 18 'R515B
        'FlagRefr= 19 'R744
        Dim FinSpacing As Single, NRTPR As Single
        Dim De As Single, Df As Single
        Dim RefName As String
        Dim TSA10 As Single, SurAre As Single, PrUn As Single, A_mn As Single
        Dim LT As Single, NCMax As Single, NRMax As Single, AMax As Single, LMin As Single, LMax As Single
        Dim LtuMin As Single, TTor As Single, LtorMin As Single, LtorMax As Single, FinThickness_ref As Single

        Dim L_Tor As Single, lp_fila As Single, SViden As Single, sp As Single
        Dim PU As Single, delta As Single, gamma As Single, sigma As Single, alfa As Single, beta As Single
        Dim CPerd As Single, EspPerd As Single, EspDen As Single, EspRe As Single
        Dim F_R410A As Single, F_R134A As Single, fattore_correttivo_pressione As Single
        Dim XRef As Single, XR32 As Single, XRef_HP As Single, XR32_HP As Single

        Dim Dfin As Single, AreaTor As Single
        Dim SpU As Single, SpL As Single
        Dim CoeffLoss As Single, DiP As Single, LTP As Single, DfE As Single

        Dim SupTub As Single, NT As Single, ntor As Single, NTT As Single, Rfatt As Single, SupTor As Single
        Dim SeSf As Single, SeSi As Single, Pr As Single, Ntimes As Single, EntalpiavapSg As Single
        Dim CP As Single, SpAlF As Single, EntalpiaItot As Single, hlvi As Single, hlmc As Single, tlcm As Single
        Dim DTML As Single, tcol As Single, humL As Single, PsV As Single, TsatV As Single, Te As Single
        Dim humv As Single, EntalpevapS As Single, Press As Single, Re As Single, ff As Single
        Dim ConGas As Single, DenLiq As Single, DenVapSur As Single, CpLiq As Single, ConLiq As Single, VisLiq As Single
        Dim kk1 As Single, kk4 As Single, TAout As Single, UA1 As Single, UMM As Single, QTC As Single, QTL As Single
        Dim UMIN As Single, UMAX As Single, AlfaE As Single, AlfaI As Single, ri As Single
        Dim icc As Single, SumRes As Single, RES As Single

        ' A and L arrive in millimetres and are used in metres from here on. The AMax and LMax
        ' checks multiply them back by 1000 to compare in millimetres.
        A /= 1000 : L /= 1000

        ' Mode 0 turns an hourly air flow into a per-second flow, and mode 1 takes QaVa as face
        ' velocity. Mode 2 is per hour and is later divided by the PSpecA_Altitudine value.
        Select Case FlagQaVa
            Case Is = 0 : QA = QaVa / 3600 : VA = 0
            Case Is = 1 : QA = 0 : VA = QaVa
            Case Is = 2 : QA = QaVa / 3600 : VA = 0
            Case Else : Return 0
        End Select

        ' Every refrigerant-dependent call below takes this name, so an index outside 0 to 19
        ' returns 1 before any calculation.
        Select Case FlagRefr
            Case Is = 0 : RefName = "1234yf"
            Case Is = 1 : RefName = "1234ze"
            Case Is = 2 : RefName = "R134a"
            Case Is = 3 : RefName = "R152a"
            Case Is = 4 : RefName = "R22"
            Case Is = 5 : RefName = "R290"
            Case Is = 6 : RefName = "R32"
            Case Is = 7 : RefName = "R404A"
            Case Is = 8 : RefName = "R407C"
            Case Is = 9 : RefName = "R410A"
            Case Is = 10 : RefName = "R448A"
            Case Is = 11 : RefName = "R449A"
            Case Is = 12 : RefName = "R450A"
            Case Is = 13 : RefName = "R452B"
            Case Is = 14 : RefName = "R454B"
            Case Is = 15 : RefName = "R454C"
            Case Is = 16 : RefName = "R507"
            Case Is = 17 : RefName = "R513A"
            Case Is = 18 : RefName = "R515B"
            Case Is = 19 : RefName = "R744"
            Case Else : Return 1
        End Select

        ' LT, De, PU, the AMax/LMax/NRMax limits and the correlation exponents and factors are
        ' assigned nowhere else in this method. The call must therefore come before the input
        ' checks and all the calculations below.
        Caratteristiche(Geometry, Tube, Geom, LT, Df, NCMax, NRMax, AMax, LMin, LMax, flg_DIM, Fins, FinSpa, FinThickness, TTor,
                        PU, delta, gamma, CPerd, EspPerd, F_R410A, FinSpacing, fattore_correttivo_pressione, NRTPR, LtuMin, L_Tor, De,
                        sp, SViden, XRef, XR32, A_mn, FinThickness_ref, XRef_HP, XR32_HP, LtorMin, LtorMax, EspDen,
                        sigma, alfa, beta, SurAre, AreaTor, CoeffLoss, DiP, LTP, DfE, EspRe,
                        F_R134A, TSA10, PrUn, Dfin, lp_fila, SpU, SpL)

        'controllo input
        If A * 1000 <= 0 Or A * 1000 > AMax Then Return 2
        If L * 1000 <= 0 Or L * 1000 > LMax Then Return 3
        If NR <= 0 Or NR > NRMax Then Return 4
        If NC = 0 Then Return 5
        ' TS cannot exceed the total tube count. For example, A 0.5 m, LT 0.025 m and NR 4 allow
        ' at most 80.
        If TS < 0 Or TS > A / LT * NR Then Return 6
        If QaVa <= 0 Then Return 7
        If Te2 < -45 Then Return 8
        If Tsur < 0 Then Return 9
        If Tsub < 0 Then Return 10
        If Te2 + Tsur >= Tcon Then Return 11
        If (Tcon - Tsub) <= (Te2 + Tsur) Then Return 12
        ' Altitude must lie between 0 and 3000. Code 13 is not produced here.
        If Altitude < 0 Or Altitude > 3000 Then Return 14

        ' This is the default result. It becomes -1 only when the loop converges with TAout below
        ' Tcon.
        CalcCOND_Vallevan_euVent = 100

        ' Both sizes are taken in millimetres rounded to 0.001 mm, so Tpr1 counts whole tube pitches
        ' in the height. A 512 mm with LT 25 mm gives 20 and A1 0.5 m, and A is then trimmed to 0.5
        ' m. A is never raised.
        Tpr1 = Math.Floor(Math.Round(A * 1000, 3) / Math.Round(LT * 1000, 3)) : A1 = Tpr1 * LT

        If A1 < A Then A = A1

        SupTub = A * L
        ' For example, A 0.5 m, LT 0.025 m, NR 4 and TS 2 give NT 78, and NC 3 gives ntor 26. NTT
        ' adds L per tube plus L_Tor for each bend between tubes, plus 1.
        NT = A / LT * NR - TS
        ntor = NT / NC
        NTT = L * ntor + (ntor - 1) * L_Tor + 1
        ' Ntimes keeps the row count for PerdAria. NR becomes NT/Tpr1 (78/20 = 3.9 above), so TS
        ' lowers the effective rows used by AlfaE and UA1.
        Ntimes = NR
        NR = NT / Tpr1

        ' This check returns directly, so the outputs are not zeroed.
        If NC > NT Then Return 5

        ' Rfatt picks the XR32 and XR32_HP factors instead of XRef and XRef_HP.
        If InStr(Geom, "R") > 0 Then Rfatt = 1 Else Rfatt = 0

        If FlagQaVa = 2 Then QA /= PSpecA_Altitudine(TSA1, 0, Altitude)
        If QA <= 0 Then QA = VA * SupTub
        If VA <= 0 Then VA = QA / SupTub

        ' SupTor is the circular cross-section of diameter De. For example, De 0.0095 m gives
        ' about 7.09e-5 m².
        SupTor = (De / 2) ^ 2 * Math.PI
        Te = Te2 + Tsur
        ' The saturation pressure is taken at Te2, and the vapour enthalpy at Te = Te2 + Tsur
        ' under that pressure.
        PsV = RPVapSat(Te2, RefName)
        EntalpevapS = REntalpVap(Te, PsV, RefName)

        VA = QA / SupTub

        ' SpAlF and CP form the air heat-capacity product QA*SpAlF*CP*1000 that every air heat
        ' balance below uses.
        SpAlF = PSpecA_Altitudine(TSA1, 0, Altitude)
        CP = CalSpecA(TSA1)

        tcol = Tcon
        ' tcol starts at Tcon and is lowered inside the loop once the refrigerant pressure drop is
        ' known.
        TsatV = RPVapSat(Tcon, RefName)

        ' AlfaE is computed once, outside the loop, using the reduced NR.
        AlfaE = AlfaE_FinThickness_euVent(Geom, NR, VA, Fins, FinSpa, delta, gamma, sigma, alfa, beta, SurAre, AreaTor, CoeffLoss, FinThickness)

        icc = 0
        humL = Tcon - Tsub
        EntalpiavapSg = REntLiq(humL, RefName)
        ' QTL is the heat removed if the air leaves at Tcon. UMAX is the flow that carries QTL
        ' from the inlet vapour enthalpy down to the subcooled liquid. The bisection searches
        ' between 10% of UMAX and UMAX.
        QTL = QA * SpAlF * CP * 1000 * (Tcon - TSA1)
        UMAX = QTL / (1000 * (EntalpevapS - EntalpiavapSg))
        UMIN = UMAX * 0.1
        SumRes = 0

        ' After 20 passes without convergence the loop ends and the status stays 100.
        Do
            icc += 1
            If icc > 20 Then Exit Do
            UMM = (UMIN + UMAX) / 2
            ' Because EntalpiaItot scales with UMM, humv works out to EntalpevapS + 0.33Δh, which
            ' does not depend on UMM. QTC is then UMM*1000*1.33*Δh. For example, Δh 200 gives QTC
            ' = UMM*266000.
            EntalpiaItot = UMM * 1000 * (EntalpevapS - EntalpiavapSg) * 0.33
            humv = EntalpiaItot / (1000 * UMM) + EntalpevapS
            QTC = UMM * 1000 * (humv - EntalpiavapSg)
            TAout = QTC / (QA * SpAlF * CP * 1000) + TSA1
            hlvi = EntaMic(humv, TsatV, RefName, Te2)
            hlmc = (hlvi + humL) / 2
            ' The term simplifies to hlmc - 0.375*(humL - TSA1). For example, humL 40 and TSA1 30
            ' give hlmc - 3.75.
            tlcm = hlmc - 0.75 * (humL - (TSA1 + humL) / 2)
            ' The viscosity is scaled by 1e-6 and the specific heat by 1000 so that Pr is formed
            ' in consistent units.
            VisLiq = RVisLiq(tlcm, RefName) / 1000000
            ConGas = RConGas(tlcm, RefName)
            ConLiq = RConLiq(tlcm, RefName)
            DenLiq = RDenLS(tlcm, RefName)
            DenVapSur = RDenVapSur(tlcm, Bar, RefName)
            CpLiq = RCslq(tlcm, RefName) * 1000
            Pr = VisLiq * CpLiq / ConLiq

            ' The flow is split over NC circuits, each with cross-section SupTor, so Re is a
            ' per-circuit value.
            Re = De * UMM / (SupTor * VisLiq * NC)

            If Rfatt = 1 Then kk1 = XR32 Else kk1 = XRef
            ff = PU * Pr ^ 0.33 * (Re * (DenLiq / DenVapSur) ^ EspDen + Re) ^ EspRe * kk1

            ' Math.Log needs tcol > 0. For example, tcol 40 gives 4.4575 - 0.91125*3.689 ≈ 1.096.
            Press = 4.4575 - 0.91125 * Math.Log(tcol)

            ' Dividing by Log(10) gives log10, so DPR grows as (3600*UMM/NC)^1.599, the hourly
            ' flow per circuit. A per-circuit flow of 100 gives 10^(3.198 - 4.304) ≈ 0.0783 before
            ' the other factors.
            DPR = NTT * fattore_correttivo_pressione * 1.9 * 10 ^ (1.599 * Math.Log(3600 * UMM / NC) / Math.Log(10) - 4.304) * Press

            ' Only R134a, R404A, R410A and R507 change DPR; every other name leaves it as
            ' computed.
            Select Case RefName
                Case "1234yf" : DPR = DPR
                Case "1234ze" : DPR = DPR
                Case "R134a" : DPR = DPR * F_R134A
                Case "R152a" : DPR = DPR
                Case "R22" : DPR = DPR
                Case "R290" : DPR = DPR
                Case "R32" : DPR = DPR
                Case "R404A" : DPR = DPR * 1.1
                Case "R407C" : DPR = DPR
                Case "R410A" : DPR = DPR * F_R410A
                Case "R448A" : DPR = DPR
                Case "R449A" : DPR = DPR
                Case "R450A" : DPR = DPR
                Case "R452B" : DPR = DPR
                Case "R454B" : DPR = DPR
                Case "R454C" : DPR = DPR
                Case "R507" : DPR = DPR * 1.2
                Case "R513A" : DPR = DPR
                Case "R515B" : DPR = DPR
                Case "R744" : DPR = DPR
            End Select

            ' When the reduced pressure TsatV - DPR/100 is 9 or below, tcol keeps its previous
            ' value.
            If TsatV - DPR / 100 > 9 Then tcol = PresTemp(TsatV - DPR / 100, RefName)
            ' This keeps the air outlet below the inlet refrigerant temperature, so DTMLOG
            ' receives a positive approach on that side.
            If TAout >= Tcon Then TAout = Tcon - 0.01

            DTML = DTMLOG(Tcon, tcol, TSA1, TAout)
            AlfaI = ConGas * ff / De
            SeSf = Se_Sf_euVent(Geom, FinSpa)
            SeSi = Se_Si_euVent(Geom, FinSpa)
            ' ri combines the tube-side resistance weighted by SeSi with the fin-side resistance,
            ' scaled by SeSf. UA1 is the heat the coil can transfer at this flow.
            ri = SeSf / (SeSi * 1 / AlfaI + 1 / AlfaE)
            UA1 = ri * DTML * SupTub * NR
            ' A positive RES means the coil can reject more than this flow carries, so UMIN rises.
            ' For example, UA1 10000 and QTC 9000 give RES 10. The -999 case always lowers UMAX.
            If UA1 <= 0 Then
                RES = -999
            Else
                RES = (1 - QTC / UA1) * 100
            End If
            ' StepStop compares the previous and current residuals, and SumRes starts at 0. A
            ' result of -1 ends the search with status 100.
            If StepStop(SumRes, RES) = -1 Then Exit Do
            SumRes = RES
            If Math.Abs(RES) < dlts Then
                ' At convergence the outlet air temperature is recomputed from UA1 rather than
                ' QTC. Outputs are written only if it stays below Tcon.
                TAout = UA1 / (QA * SpAlF * CP * 1000) + TSA1
                If TAout < Tcon Then

                    Press = 4.4575 - 0.91125 * Math.Log(tcol)
                    If Rfatt = 1 Then kk4 = XR32_HP Else kk4 = XRef_HP
                    ' This is the same pressure-drop formula as in the loop, with the extra factor
                    ' kk4.
                    DPR = NTT * fattore_correttivo_pressione * 1.9 * 10 ^ (1.599 * Math.Log(3600 * UMM / NC) / Math.Log(10) - 4.304) * Press * kk4

                    Select Case RefName
                        Case "1234yf" : DPR = DPR
                        Case "1234ze" : DPR = DPR
                        Case "R134a" : DPR = DPR * F_R134A
                        Case "R152a" : DPR = DPR
                        Case "R22" : DPR = DPR
                        Case "R290" : DPR = DPR
                        Case "R32" : DPR = DPR
                        Case "R404A" : DPR = DPR * 1.1
                        Case "R407C" : DPR = DPR
                        Case "R410A" : DPR = DPR * F_R410A
                        Case "R448A" : DPR = DPR
                        Case "R449A" : DPR = DPR
                        Case "R450A" : DPR = DPR
                        Case "R452B" : DPR = DPR
                        Case "R454B" : DPR = DPR
                        Case "R454C" : DPR = DPR
                        Case "R507" : DPR = DPR * 1.2
                        Case "R513A" : DPR = DPR
                        Case "R515B" : DPR = DPR
                        Case "R744" : DPR = DPR
                    End Select

                    ' The air pressure drop uses the original row count Ntimes, not the TS-reduced
                    ' NR.
                    DPA = PerdAria(Geom, Ntimes, VA, Fins, FinSpa, 1, CPerd, EspPerd, DiP, LTP, DfE)
                    ' QA goes back to per-hour units to match the input in modes 0 and 2.
                    QA = QA * 3600 : VA = VA

                    ' The UA1/1000 division is a plain scale by 1000. R404A and R507 are then
                    ' divided by 0.96, which raises them by about 4.2%.
                    TUA = TAout : QTOT = UA1 / fattore_conversione_pressione

                    Select Case RefName
                        Case "1234yf" : QTOT = QTOT
                        Case "1234ze" : QTOT = QTOT
                        Case "R134a" : QTOT = QTOT
                        Case "R152a" : QTOT = QTOT
                        Case "R22" : QTOT = QTOT
                        Case "R290" : QTOT = QTOT
                        Case "R32" : QTOT = QTOT
                        Case "R404A" : QTOT = QTOT / 0.96
                        Case "R407C" : QTOT = QTOT
                        Case "R410A" : QTOT = QTOT
                        Case "R448A" : QTOT = QTOT
                        Case "R449A" : QTOT = QTOT
                        Case "R450A" : QTOT = QTOT
                        Case "R452B" : QTOT = QTOT
                        Case "R454B" : QTOT = QTOT
                        Case "R454C" : QTOT = QTOT
                        Case "R507" : QTOT = QTOT / 0.96
                        Case "R513A" : QTOT = QTOT
                        Case "R515B" : QTOT = QTOT
                        Case "R744" : QTOT = QTOT
                    End Select

                    Qrefr = UMM * 3600
                    CalcCOND_Vallevan_euVent = -1
                End If
                ' The loop ends here even when TAout is not below Tcon, in which case the status
                ' stays 100.
                Exit Do
            End If

            ' This is the bisection step: the bound on the side the residual points away from is
            ' moved to the midpoint.
            If RES > 0 Then UMIN = UMM Else UMAX = UMM
        Loop

        ' Every path that reaches this point without success clears all outputs, including Geom,
        ' Tpr1 and A1.
        If Not CalcCOND_Vallevan_euVent = -1 Then
            QA = 0 : VA = 0 : DPA = 0 : TUA = 0 : QTOT = 0 : Qrefr = 0 : DPR = 0
            Geom = Nothing : Tpr1 = 0 : A1 = 0
        End If
    End Function

End Class
