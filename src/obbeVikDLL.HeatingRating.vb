' Rates a finned coil in which water heats air. It takes the air flow or velocity, the inlet
' temperatures, and either the water outlet temperature or the water flow or velocity, and solves
' for the missing water quantity. Outlet temperatures, heat and both pressure drops come back
' through ByRef arguments. Each rating function runs the same fixed order: decode the two input
' flags, fill geometry data with Caratteristiche, range-check, trim to whole tube pitches, resolve
' flows, call Coefficienti, compute the air-side coefficient once, then bisect for at most 20
' trials until water-side heat and surface heat agree within 0.1 %. Option Compare Text makes
' string tests here, such as Tube = "12S", ignore letter case.
Option Compare Text

Partial Public Class obbeVikDLL

    ''' <summary>
    ''' Returns 0 for a bad FlagQaVa and 1 for a bad FlagTuwQwVw. It returns 2 to 4 when A, L or NR
    ''' falls outside zero to the Ar, LTS or Nrags limit from Caratteristiche, and 5 when NC is zero
    ''' or exceeds the tube count. 6 means TS is out of range, 7 that QaVa is not positive, and 8 or
    ''' 9 that temperatures or the water input are out of order. 10 means Glic is outside 0 to 100
    ''' and 11 that Altitude is outside 0 to 3000. It returns 100 when the checks pass but no trial
    ''' converges, and -1 on convergence. A and L arrive in millimetres.
    ''' </summary>
    Public Function CalcHEAT_Vallevan(
ByVal flg_DIM As Boolean,
ByVal Geometry As String, ByVal Tube As String, ByVal A As Single, ByVal L As Single,
ByVal NR As Single, ByVal FinSpa As Single, ByVal NC As Integer, ByVal TS As Integer, ByVal Fins As String, ByRef FinThickness As Single, ByVal TSA1 As Single,
ByVal FlagQaVa As Single, ByVal QaVa As Single, ByVal TW1 As Single,
ByVal FlagTuwQwVw As Single, ByVal TuwQwVw As Single,
ByVal Glic As Integer,
ByVal Altitude As Integer,
ByRef QA As Single, ByRef VA As Single,
ByRef DPA As Single, ByRef TUA As Single, ByRef QTOT As Single,
ByRef QW As Single, ByRef VW As Single, ByRef DPW As Single, ByRef TUW As Single, ByRef Lamin As String, ByRef Geom As String,
ByRef Tpr1 As Single, ByRef A1 As Single) As Integer

        Dim Re As Single
        Dim VelW As Single
        Dim TenReal As Single
        Dim hfthick As Single
        Dim Nstafh As Single
        Dim Ar As Single
        Dim ATS As Single
        Dim LTS As Single
        Dim Nrags As Single
        Dim CALSPECwaf As Single
        Dim hf As Single
        Dim sINT As Single
        Dim sEST As Single
        Dim Nstafhcal As Single
        Dim NstafWcal As Single
        Dim fin_sp As Single
        Dim fin_ba As Single
        Dim DpCoef1 As Single
        Dim DpCoef2 As Single
        Dim CALSPECwar As Single
        Dim genb As Single
        Dim genc As Single
        Dim DENwar As Single
        Dim Alimpre As Single
        Dim dT As Single
        Dim Cptuwf2qw2 As Single
        Dim AlimpreW As Single
        Dim AlimpreH As Single
        Dim NU As Single
        Dim ReH As Single
        Dim DIT02W As Single
        Dim DIT02EQ As Single
        Dim ThetaEPrd As Single
        Dim Lat As Single
        Dim Rext As Single
        Dim sEXT As Single
        Dim dH As Single
        Dim dW As Single
        Dim diwInt As Single
        Dim Rp As Single
        Dim fin_n As Single
        Dim fin_npp As Single
        Dim fin_tin As Single
        Dim fin_tex As Single
        Dim fin_rext As Single
        Dim fin_int As Single
        Dim DpCoef3 As Single
        Dim DpCoef4 As Single
        Dim DpCoef5 As Single
        Dim H As Single

        Dim S1 As Single
        Dim ALFINETto As Single
        Dim ALFINETmed As Single
        Dim C1 As Single
        Dim Se As Single
        Dim Si As Single
        Dim FlagQW As Single
        Dim NRagsMem As Single
        Dim Roatt As Single
        Dim Patt As Single
        Dim DeltaTLog As Single
        Dim TuwM As Single
        Dim Tuwmed As Single
        Dim QwIn As Single
        Dim VISWMED As Single
        Dim CondWMED As Single
        Dim DENWMED As Single
        Dim CalSpecWMED As Single
        Dim PRANDLW As Single
        Dim Tausc As Single
        Dim QENDSTAF1W As Single
        Dim qexch As Single
        Dim qex As Single
        Dim a1tent As Single
        Dim a2tent As Single
        Dim AlfaeaL As Single
        Dim Alfai As Single
        Dim Kglobe As Single
        Dim conttent As Single
        Dim DELTAqw As Single
        Dim A1Mem As Single

        ' Convergence tolerance in percent: a trial is accepted once water-side heat differs from
        ' the surface heat by less than 0.1 % of the surface value.
        Dim PercErrQCalc As Single = 0.1
        ' QTOT is reported as the surface heat divided by this, so 12500 is reported as 12.5.
        Dim QDiv As Single = 1000
        ' These two fixed values go to AlfaIW on every call and never depend on the inputs.
        Dim PrandlWEXT As Single = 2
        Dim ReYYEXT As Single = 10000

        ' Set before any check, so CalcType reads "HEAT" even when an error code is returned.
        CalcType = "HEAT"

        ' A and L are ByVal, so the metre values stay local; the range checks below multiply by
        ' 1000 again to compare in millimetres.
        A = A / 1000          'm
        L = L / 1000          'm

        ' FlagQaVa fixes what QaVa means: 0 a flow per hour, 1 a velocity, 2 a flow later divided
        ' by PSpecA_Altitudine. The unused one of QA and VA is zeroed so the fallbacks after the
        ' geometry step can fill it. A value such as 0.5 falls to Case Else and returns 0.
        Select Case FlagQaVa
            Case 0
                QA = QaVa / 3600           'm3/s
                VA = 0
            Case 1
                QA = 0
                VA = QaVa
            Case 2
                'kg/h -> m3/s
                QA = QaVa / 3600           'm3/s
                VA = 0
            Case Else
                CalcHEAT_Vallevan = 0
                Exit Function
        End Select


        ' Value 0 means TuwQwVw is the water outlet temperature, which sets FlagQW = 1 and solves
        ' for the flow. Values 1 and 2 give a water flow or a velocity, which set FlagQW = 0 and
        ' solve for the outlet temperature. FlagQW therefore runs opposite to this flag.
        Select Case FlagTuwQwVw
            Case 0
                FlagQW = 1
                QwIn = 0
                VW = 0
                TuwM = TuwQwVw
            Case 1
                FlagQW = 0
                QwIn = TuwQwVw
                VW = 0
                TuwM = 0
            Case 2
                FlagQW = 0
                QwIn = 0
                VW = TuwQwVw
                TuwM = 0
            Case Else
                CalcHEAT_Vallevan = 1
                Exit Function
        End Select

        ' Fills the ByRef geometry and coefficient values before anything is checked, including
        ' the limits Ar, LTS and Nrags, the pitch TenReal, Alimpre, and dT, which serves below as
        ' the diameter of each circular water passage.
        Caratteristiche(Geometry, Tube,
                                    Geom,
                                    TenReal, hfthick,
                                    Nstafh, Nrags, Ar, ATS, LTS,
                                    flg_DIM, Fins, FinSpa, FinThickness,
                                    Nstafhcal, NstafWcal,
                                    fin_sp, fin_ba,
                                    DpCoef1, DpCoef2,
                                    CALSPECwaf, CALSPECwar,
                                    genb, genc,
                                    DENwar,
                                    Alimpre, dT,
                                    Cptuwf2qw2,
                                    AlimpreW, AlimpreH,
                                    NU,
                                    ReH, DIT02W, DIT02EQ,
                                    ThetaEPrd,
                                    Lat, Rext, Rp,
                                    fin_n, fin_npp, fin_tin, fin_tex, fin_rext, fin_int,
                                    DpCoef3, DpCoef4, DpCoef5,
                                    H,
                                    hf, sINT, sEST, sEXT,
                                    dH, dW, diwInt)

        'Variation 09/11/2015
        Select Case True
            ' Select Case True stops at the first true case, so with several bad inputs only the
            ' earliest code is returned.
            Case A * 1000 <= 0 Or A * 1000 > Ar
                CalcHEAT_Vallevan = 2
                Exit Function
            Case L * 1000 <= 0 Or L * 1000 > LTS
                CalcHEAT_Vallevan = 3
                Exit Function
            Case NR <= 0 Or NR > Nrags
                CalcHEAT_Vallevan = 4
                Exit Function
            ' NC = 0 is rejected because NC divides ALFINETmed and both water flow areas further
            ' down.
            Case NC = 0
                CalcHEAT_Vallevan = 5
                Exit Function
            ' Uses A before trimming to whole pitches: A = 0.61 m, pitch 0.025 m and NR = 4 allow
            ' TS up to 97.6.
            Case TS < 0 Or TS > A / TenReal * NR
                CalcHEAT_Vallevan = 6
                Exit Function
            Case QaVa <= 0
                CalcHEAT_Vallevan = 7
                Exit Function
        End Select

        ' With the outlet temperature given, the order must be strictly TSA1 < TuwM < TW1, so
        ' neither temperature difference starts at zero.
        Select Case FlagTuwQwVw
            Case 0
                If TuwM >= TW1 Then
                    CalcHEAT_Vallevan = 8
                    Exit Function
                End If
                If TSA1 >= TuwM Then
                    CalcHEAT_Vallevan = 9
                    Exit Function
                End If

            Case 1, 2
                ' For a given flow or velocity only negative values fail here; zero is accepted by
                ' this check.
                If TuwQwVw < 0 Then
                    CalcHEAT_Vallevan = 8
                    Exit Function
                End If
        End Select

        Select Case True
            Case Glic < 0 Or Glic > 100
                CalcHEAT_Vallevan = 10
                Exit Function

            Case Altitude < 0 Or Altitude > 3000
                CalcHEAT_Vallevan = 11
                Exit Function
        End Select

        ' The status stays 100 from here unless a trial converges; only an accepted trial writes
        ' -1.
        CalcHEAT_Vallevan = 100

        ' Cleared first so a laminar marker passed in by the caller is not returned unchanged.
        Lamin = ""

        ' Whole tube pitches in the height, in millimetres. Example: A = 0.61 m, TenReal =
        ' 0.025 m gives 610 / 25 = 24.4, which floors to 24.
        Tpr1 = Math.Floor(Math.Round(A * 1000, 3) / Math.Round(TenReal * 1000, 3))

        ' A1 is the height cut to whole pitches (24 × 0.025 = 0.6 m), and A is only ever lowered
        ' to it, so S1 and the tube counts use the trimmed value. Rounding both operands to three
        ' decimals before the floor keeps a quotient that sits just under a whole number from
        ' losing a pitch.
        A1 = Tpr1 * TenReal
        If A1 < A Then A = A1

        ' Face area in m²: A = 0.6 and L = 1.2 give 0.72. It is used for air velocity, the flow
        ' fallbacks and the surface heat.
        S1 = A * L

        ' ALFINETto is tubes per row times rows minus TS: 24 × 4 − 0 = 96. ALFINETmed divides that
        ' by NC (96 / 8 = 12), and C1 grows with it as the length factor in the water pressure
        ' drop.
        ALFINETto = A / TenReal * NR - TS
        ALFINETmed = ALFINETto / NC
        C1 = L * ALFINETmed + (ALFINETmed - 1) * Alimpre + 1
        ' NRagsMem keeps the given row count for PerdAria, while NR becomes ALFINETto / Tpr1. With
        ' TS = 4 that is 92 / 24 ≈ 3.83, a fractional row count that scales the air coefficient
        ' and the surface heat.
        NRagsMem = NR

        NR = ALFINETto / Tpr1

        ' Checked only now because ALFINETto needs the trimmed geometry; more circuits than tubes
        ' also returns code 5.
        If NC > ALFINETto Then
            CalcHEAT_Vallevan = 5
            Exit Function
        End If

        'kg/h -> m3/s
        If FlagQaVa = 2 Then QA = QA / PSpecA_Altitudine(TSA1, 0, Altitude)

        ' FlagQaVa zeroed exactly one of QA and VA, so only one of these two lines acts: VA = 2.5
        ' m/s on 0.72 m² gives QA = 1.8 m³/s.
        If QA <= 0 Then QA = VA * S1
        If VA <= 0 Then VA = QA / S1

        ' The water flow area is NC circles of diameter dT, and 3.6E+06 links m³/s with the QwIn
        ' scale. With dT = 0.01 and NC = 8 the area is 6.28e-4 m², so VW = 1 gives QwIn ≈ 2262.
        ' When the outlet temperature is given both stay 0 and QW is solved in the loop.
        If QwIn <= 0 Then QwIn = VW * (NC * Math.PI * (dT / 2) ^ 2) * 3.6E+06
        If VW <= 0 Then VW = QwIn / (NC * Math.PI * (dT / 2) ^ 2) / 3.6E+06

        ' Runs after all flows are resolved and before the air-side coefficient; both rating
        ' functions keep this order.
        Coefficienti()

        ' VA is taken again from QA so the velocity given to AlfaE_FinThickness matches the flow
        ' used in the heat balance.
        VA = QA / S1

        ' Air-side coefficient, computed once because it depends on air velocity, geometry and the
        ' effective NR, not on the water trials.
        AlfaeaL = AlfaE_FinThickness(Geom, NR, VA, Fins, FinSpa, fin_sp, fin_ba, fin_n, fin_npp, fin_tin, fin_tex, fin_rext, fin_int, FinThickness)

        '''*** Parameters AIR
        Patt = PSpecA_Altitudine(TSA1, 0, Altitude)
        ' Both are evaluated once at TSA1. QA·Patt·Roatt·1000 is the air-side divisor that turns a
        ' heat into an air temperature rise.
        Roatt = CalSpecA(TSA1)

        '*******************************************************************

        Select Case FlagQW
            ' Flow known: bisects the water outlet temperature TuwM between TSA1 and TW1. Each
            ' trial compares qexch, from the water temperature drop, with QENDSTAF1W, from
            ' K·ΔT·area, and halves the bracket toward where they match.
            Case 0

                '''*** Geometry WATER
                QW = QwIn / 3.6E+06F     'm3/s

                A1Mem = 0
                conttent = 0

                a1tent = TSA1
                a2tent = TW1

                ' The counter test comes before each trial, so at most 20 trials run, and a 60 K
                ' bracket shrinks to about 60 / 2^20 ≈ 0.00006 K. Leaving this way skips the reset
                ' block of the other branch: the status stays 100 and the ByRef outputs keep their
                ' current values, with QA and QW still in m³/s.
                Do
                    conttent = conttent + 1
                    If conttent > 20 Then
                        Exit Do
                    End If

                    ' Tuwmed, the mean of the water inlet and the trial outlet, is where the water
                    ' properties are read, so they are refreshed on every trial. Glic above 0
                    ' selects the Ag* variants.
                    TuwM = (a1tent + a2tent) / 2
                    Tuwmed = (TW1 + TuwM) / 2

                    If Glic > 0 Then
                        VISWMED = Agvisc(Tuwmed, Glic)
                        CondWMED = Agcond(Tuwmed, Glic)
                        DENWMED = AgDensW(Tuwmed, Glic)
                        CalSpecWMED = AgCalSpecW(Tuwmed, Glic)
                    Else
                        VISWMED = Visc(Tuwmed)
                        CondWMED = Cond(Tuwmed)
                        DENWMED = DensW(Tuwmed)
                        CalSpecWMED = CalSpecW(Tuwmed)
                    End If

                    ' Multiplying by 3600 and dividing by 3.6 scales the ratio cp·μ/k by 1000.
                    PRANDLW = CalSpecWMED * VISWMED * 3600 / (CondWMED * 3.6)

                    ' Water-side heat of this trial is flow × cp × density × 1000 × temperature
                    ' drop, so a lower TuwM releases more heat.
                    qexch = QW * CalSpecWMED * DENWMED * 1000 * (TW1 - TuwM)

                    ' Air outlet temperature from the air balance. The cap 0.01 below TW1 keeps
                    ' the warm-end difference TW1 − Tausc positive for DTMLOG when a trial would
                    ' overheat the air.
                    Tausc = qexch / (QA * Patt * Roatt * 1000) + TSA1
                    If Tausc >= TW1 Then Tausc = TW1 - 0.01
                    DeltaTLog = DTMLOG(TW1, TuwM, TSA1, Tausc)

                    ' A zero temperature difference leaves the surface heat at 0, which becomes
                    ' DELTAqw = -999 below and still moves the bracket.
                    If DeltaTLog = 0 Then
                        QENDSTAF1W = 0
                    Else
                        ' Velocity per tube is QW spread over NC bores: 0.001 m³/s over 6.28e-4 m²
                        ' is about 1.59 m/s. Lamin reflects only the last trial's Re.
                        VW = QW / (NC * Math.PI * (dT / 2) ^ 2)

                        Re = VW * dT * DENWMED / VISWMED
                        'Laminare
                        If Re < 2300 Then
                            Lamin = " L"
                        Else
                            Lamin = ""
                        End If

                        ' Tube-side coefficient from Re, the Prandtl number, the bore dT and the
                        ' length L, plus the two fixed values declared above.
                        Alfai = AlfaIW(ReYYEXT, Re, VelW, PRANDLW, dT, L, CondWMED, PrandlWEXT)

                        ' Se and Si depend only on Geom and FinSpa, so every trial gets the same
                        ' pair.
                        Se = Se_Sf(Geom, FinSpa)
                        Si = Se_Si(Geom, FinSpa)

                        ' Kglobe is Se over the series sum Si/Alfai + 1/AlfaeaL. For Tube "12S" a
                        ' further 0.000025 is added to that sum, which lowers Kglobe.
                        If Tube = "12S" Then
                            Kglobe = Se / (Si * 1 / Alfai + 1 / AlfaeaL + 0.000025)
                        Else
                            Kglobe = Se / (Si * 1 / Alfai + 1 / AlfaeaL)
                        End If


                        ' Surface heat is Kglobe × ΔT × face area × effective rows: 30 × 40 × 0.72
                        ' × 3.83 ≈ 3309.
                        QENDSTAF1W = Kglobe * DeltaTLog * S1 * NR
                    End If


                    ' DELTAqw is the percentage by which water-side heat falls short of surface
                    ' heat. 9950 against 10000 gives 0.5 and continues; 9995 gives 0.05 and is
                    ' accepted. A non-positive surface heat forces -999.
                    If QENDSTAF1W <= 0 Then
                        DELTAqw = -999
                    Else
                        DELTAqw = (1 - qexch / QENDSTAF1W) * 100
                    End If

                    ' On acceptance the air outlet is recomputed from the surface heat rather than
                    ' from qexch; the two differ by under 0.1 %.
                    If Math.Abs(DELTAqw) < PercErrQCalc Then
                        Tausc = TSA1 + QENDSTAF1W / (QA * 1000 * Patt * Roatt)

                        ' Water pressure drop is the Blasius factor 0.3164·Re^-0.25 times C1/dT
                        ' times VW²/2, with no density factor, using the accepted trial's Re and
                        ' VW.
                        DPW = 0.3164 / (Re ^ 0.25) * C1 / dT * VW ^ 2 / 2

                        ' Uses the rows as given (NRagsMem), not the fractional effective NR.
                        DPA = PerdAria(Geom, NRagsMem, VA, Fins, FinSpa, 1, DpCoef1, DpCoef2, DpCoef3, DpCoef4, DpCoef5)

                        ' Units change only here: QA goes to m³/h, QTOT becomes QENDSTAF1W / 1000,
                        ' QW is scaled by 3.6E+06 and TUW is the accepted trial outlet.
                        QA = QA * 3600               'm3/s -> m3/h
                        VA = VA
                        TUA = Tausc
                        QTOT = QENDSTAF1W / QDiv

                        QW = QW * 3.6E+06F               'm3/s -> kg/h

                        VW = VW
                        TUW = TuwM

                        CalcHEAT_Vallevan = -1 'True
                        Exit Function
                    End If

                    ' A positive DELTAqw means the water releases less than the surface can pass,
                    ' so the outlet must be colder and the upper bound drops to TuwM. Otherwise,
                    ' including -999, the lower bound rises.
                    If DELTAqw > 0 Then
                        a2tent = TuwM
                    Else
                        a1tent = TuwM
                    End If
                Loop

            ' Outlet temperature known: TuwM is fixed, so the water properties are read once and
            ' the bisection runs on the water flow QW.
            Case 1

                Tuwmed = (TW1 + TuwM) / 2

                '''*** WATER CARACTERISTICS
                If Glic > 0 Then
                    VISWMED = Agvisc(Tuwmed, Glic)
                    CondWMED = Agcond(Tuwmed, Glic)
                    DENWMED = AgDensW(Tuwmed, Glic)
                    CalSpecWMED = AgCalSpecW(Tuwmed, Glic)
                Else
                    VISWMED = Visc(Tuwmed)
                    CondWMED = Cond(Tuwmed)
                    DENWMED = DensW(Tuwmed)
                    CalSpecWMED = CalSpecW(Tuwmed)
                End If

                PRANDLW = CalSpecWMED * VISWMED * 3600 / (CondWMED * 3.6)

                ' The flow bracket comes from the air side. a2tent is the flow whose water heat
                ' would warm the air all the way to TW1; a1tent is the flow for a 1 K air rise.
                ' With an air divisor of 1200, a water product of 4.18e6, a 10 K water drop and
                ' TW1 − TSA1 = 60, a2tent ≈ 1200 × 60 / 4.18e7 ≈ 0.00172 and a1tent ≈ 2.9e-5.
                qex = QA * Patt * Roatt * 1000 * (TW1 - TSA1)
                a2tent = qex / (CalSpecWMED * DENWMED * 1000 * (TW1 - TuwM))
                qex = QA * Patt * Roatt * 1000 * (TSA1 + 1 - TSA1)
                a1tent = qex / (CalSpecWMED * DENWMED * 1000 * (TW1 - TuwM))

                '===================================================================
                '=====CALCOLO DI QW METODO DELLE PARTIZIONI
                conttent = 0
                A1Mem = 0
                ' The Until condition is never true, so the loop ends only on the 20-trial counter
                ' or on convergence.
                Do Until 1 = 2
                    QW = (a1tent + a2tent) / 2

                    conttent = conttent + 1
                    If conttent > 20 Then
                        Exit Do
                    End If

                    ' Same balance as the flow-known branch, with the trial flow now driving qexch
                    ' in direct proportion.
                    qexch = QW * CalSpecWMED * DENWMED * 1000 * (TW1 - TuwM)
                    Tausc = qexch / (QA * Patt * Roatt * 1000) + TSA1

                    If Tausc >= TW1 Then Tausc = TW1 - 0.01
                    DeltaTLog = DTMLOG(TW1, TuwM, TSA1, Tausc)

                    If DeltaTLog = 0 Then
                        QENDSTAF1W = 0
                    Else
                        VW = QW / (NC * Math.PI * (dT / 2) ^ 2)

                        Re = VW * dT * DENWMED / VISWMED

                        'Laminare
                        If Re < 2300 Then
                            Lamin = " L"
                        Else
                            Lamin = ""
                        End If

                        Alfai = AlfaIW(ReYYEXT, Re, VelW, PRANDLW, dT, L, CondWMED, PrandlWEXT)

                        Se = Se_Sf(Geom, FinSpa)
                        Si = Se_Si(Geom, FinSpa)

                        ' Unlike the flow-known branch, this sum carries no "12S" term.
                        Kglobe = Se / (Si * 1 / Alfai + 1 / AlfaeaL)

                        QENDSTAF1W = Kglobe * DeltaTLog * S1 * NR
                    End If

                    If QENDSTAF1W <= 0 Then
                        DELTAqw = -999
                    Else
                        DELTAqw = (1 - qexch / QENDSTAF1W) * 100
                    End If

                    ' An accepted trial is reported exactly as in the flow-known branch; Exit Do
                    ' then reaches the status test below with -1 set.
                    If Math.Abs(DELTAqw) < PercErrQCalc Then
                        Tausc = TSA1 + QENDSTAF1W / (QA * 1000 * Patt * Roatt)

                        DPW = 0.3164 / (Re ^ 0.25) * C1 / dT * VW ^ 2 / 2
                        DPA = PerdAria(Geom, NRagsMem, VA, Fins, FinSpa, 1, DpCoef1, DpCoef2, DpCoef3, DpCoef4, DpCoef5)

                        QA = QA * 3600               'm3/s -> m3/h
                        VA = VA
                        TUA = Tausc
                        QTOT = QENDSTAF1W / QDiv

                        QW = QW * 3.6E+06F               'm3/s -> kg/h
                        VW = VW
                        TUW = TuwM

                        CalcHEAT_Vallevan = -1 'True
                        Exit Do
                    End If

                    ' Here a positive DELTAqw means too little water heat, so more flow is needed
                    ' and the lower bound rises; otherwise the upper bound falls.
                    If DELTAqw > 0 Then
                        a1tent = QW
                    Else
                        a2tent = QW
                    End If
                Loop
                '===================================================================

                If CalcHEAT_Vallevan <> -1 Then

                    ' After 20 trials without convergence every numeric output is zeroed, and
                    ' Lamin, Geom, Tpr1 and A1 are set to Nothing (0 for the Single ones), while
                    ' the status stays 100.
                    QA = 0
                    VA = 0
                    DPA = 0
                    TUA = 0
                    QTOT = 0

                    QW = 0
                    VW = 0
                    DPW = 0
                    TUW = 0

                    Lamin = Nothing
                    Geom = Nothing

                    Tpr1 = Nothing
                    A1 = Nothing

                End If
        End Select
    End Function

    ''' <summary>
    ''' Same steps and codes as CalcHEAT_Vallevan, but with the _euVent variants of AlfaE, Se_Sf and
    ''' Se_Si and without the "12S" resistance term.
    ''' </summary>
    Private Function CalcHEAT_Vallevan_euVent(
ByVal flg_DIM As Boolean,
ByVal Geometry As String, ByVal Tube As String, ByVal A As Single, ByVal L As Single,
ByVal NR As Single, ByVal FinSpa As Single, ByVal NC As Integer, ByVal TS As Integer, ByVal Fins As String, ByRef FinThickness As Single, ByVal TSA1 As Single,
ByVal FlagQaVa As Single, ByVal QaVa As Single, ByVal TW1 As Single,
ByVal FlagTuwQwVw As Single, ByVal TuwQwVw As Single,
ByVal Glic As Integer,
ByVal Altitude As Integer,
ByRef QA As Single, ByRef VA As Single,
ByRef DPA As Single, ByRef TUA As Single, ByRef QTOT As Single,
ByRef QW As Single, ByRef VW As Single, ByRef DPW As Single, ByRef TUW As Single, ByRef Lamin As String, ByRef Geom As String,
ByRef Tpr1 As Single, ByRef A1 As Single) As Integer

        Dim Re As Single
        Dim VelW As Single
        Dim TenReal As Single
        Dim hfthick As Single
        Dim Nstafh As Single
        Dim Ar As Single
        Dim ATS As Single
        Dim LTS As Single
        Dim Nrags As Single
        Dim CALSPECwaf As Single
        Dim hf As Single
        Dim sINT As Single
        Dim sEST As Single
        Dim Nstafhcal As Single
        Dim NstafWcal As Single
        Dim fin_sp As Single
        Dim fin_ba As Single
        Dim DpCoef1 As Single
        Dim DpCoef2 As Single
        Dim CALSPECwar As Single
        Dim genb As Single
        Dim genc As Single
        Dim DENwar As Single
        Dim Alimpre As Single
        Dim dT As Single
        Dim Cptuwf2qw2 As Single
        Dim AlimpreW As Single
        Dim AlimpreH As Single
        Dim NU As Single
        Dim ReH As Single
        Dim DIT02W As Single
        Dim DIT02EQ As Single
        Dim ThetaEPrd As Single
        Dim Lat As Single
        Dim Rext As Single
        Dim sEXT As Single
        Dim dH As Single
        Dim dW As Single
        Dim diwInt As Single
        Dim Rp As Single
        Dim fin_n As Single
        Dim fin_npp As Single
        Dim fin_tin As Single
        Dim fin_tex As Single
        Dim fin_rext As Single
        Dim fin_int As Single
        Dim DpCoef3 As Single
        Dim DpCoef4 As Single
        Dim DpCoef5 As Single
        Dim H As Single

        Dim S1 As Single
        Dim ALFINETto As Single
        Dim ALFINETmed As Single
        Dim C1 As Single
        Dim Se As Single
        Dim Si As Single
        Dim FlagQW As Single
        Dim NRagsMem As Single
        Dim Roatt As Single
        Dim Patt As Single
        Dim DeltaTLog As Single
        Dim TuwM As Single
        Dim Tuwmed As Single
        Dim QwIn As Single
        Dim VISWMED As Single
        Dim CondWMED As Single
        Dim DENWMED As Single
        Dim CalSpecWMED As Single
        Dim PRANDLW As Single
        Dim Tausc As Single
        Dim QENDSTAF1W As Single
        Dim qexch As Single
        Dim qex As Single
        Dim a1tent As Single
        Dim a2tent As Single
        Dim AlfaeaL As Single
        Dim Alfai As Single
        Dim Kglobe As Single
        Dim conttent As Single
        Dim DELTAqw As Single
        Dim A1Mem As Single

        Dim PercErrQCalc As Single = 0.1
        Dim QDiv As Single = 1000
        Dim PrandlWEXT As Single = 2
        Dim ReYYEXT As Single = 10000

        CalcType = "HEAT"

        ' These are local copies, so the caller sees neither the metre values nor the trimmed A.
        A = A / 1000          'm
        L = L / 1000          'm

        Select Case FlagQaVa
            Case 0
                QA = QaVa / 3600           'm3/s
                VA = 0
            Case 1
                QA = 0
                VA = QaVa
            Case 2
                'kg/h -> m3/s
                QA = QaVa / 3600           'm3/s
                VA = 0
            Case Else
                CalcHEAT_Vallevan_euVent = 0
                Exit Function
        End Select


        Select Case FlagTuwQwVw
            Case 0
                FlagQW = 1
                QwIn = 0
                VW = 0
                TuwM = TuwQwVw
            Case 1
                FlagQW = 0
                QwIn = TuwQwVw
                VW = 0
                TuwM = 0
            Case 2
                FlagQW = 0
                QwIn = 0
                VW = TuwQwVw
                TuwM = 0
            Case Else
                CalcHEAT_Vallevan_euVent = 1
                Exit Function
        End Select

        Caratteristiche(Geometry, Tube,
                                    Geom,
                                    TenReal, hfthick,
                                    Nstafh, Nrags, Ar, ATS, LTS,
                                    flg_DIM, Fins, FinSpa, FinThickness,
                                    Nstafhcal, NstafWcal,
                                    fin_sp, fin_ba,
                                    DpCoef1, DpCoef2,
                                    CALSPECwaf, CALSPECwar,
                                    genb, genc,
                                    DENwar,
                                    Alimpre, dT,
                                    Cptuwf2qw2,
                                    AlimpreW, AlimpreH,
                                    NU,
                                    ReH, DIT02W, DIT02EQ,
                                    ThetaEPrd,
                                    Lat, Rext, Rp,
                                    fin_n, fin_npp, fin_tin, fin_tex, fin_rext, fin_int,
                                    DpCoef3, DpCoef4, DpCoef5,
                                    H,
                                    hf, sINT, sEST, sEXT,
                                    dH, dW, diwInt)

        'Variation 09/11/2015
        Select Case True
            Case A * 1000 <= 0 Or A * 1000 > Ar
                CalcHEAT_Vallevan_euVent = 2
                Exit Function
            Case L * 1000 <= 0 Or L * 1000 > LTS
                CalcHEAT_Vallevan_euVent = 3
                Exit Function
            Case NR <= 0 Or NR > Nrags
                CalcHEAT_Vallevan_euVent = 4
                Exit Function
            Case NC = 0
                CalcHEAT_Vallevan_euVent = 5
                Exit Function
            ' A is in metres here and not yet trimmed, so the TS bound uses the untrimmed tube
            ' count.
            Case TS < 0 Or TS > A / TenReal * NR
                CalcHEAT_Vallevan_euVent = 6
                Exit Function
            Case QaVa <= 0
                CalcHEAT_Vallevan_euVent = 7
                Exit Function
        End Select

        Select Case FlagTuwQwVw
            Case 0
                If TuwM >= TW1 Then
                    CalcHEAT_Vallevan_euVent = 8
                    Exit Function
                End If
                If TSA1 >= TuwM Then
                    CalcHEAT_Vallevan_euVent = 9
                    Exit Function
                End If

            Case 1, 2
                If TuwQwVw < 0 Then
                    CalcHEAT_Vallevan_euVent = 8
                    Exit Function
                End If
        End Select

        Select Case True
            Case Glic < 0 Or Glic > 100
                CalcHEAT_Vallevan_euVent = 10
                Exit Function

            Case Altitude < 0 Or Altitude > 3000
                CalcHEAT_Vallevan_euVent = 11
                Exit Function
        End Select

        CalcHEAT_Vallevan_euVent = 100

        Lamin = ""

        ' Whole tube pitches, as in CalcHEAT_Vallevan: 610 / 25 floors to 24.
        Tpr1 = Math.Floor(Math.Round(A * 1000, 3) / Math.Round(TenReal * 1000, 3))

        A1 = Tpr1 * TenReal
        If A1 < A Then A = A1

        S1 = A * L

        ALFINETto = A / TenReal * NR - TS
        ALFINETmed = ALFINETto / NC
        C1 = L * ALFINETmed + (ALFINETmed - 1) * Alimpre + 1
        NRagsMem = NR

        ' NR is fractional from here on, and NRagsMem keeps the given count for PerdAria.
        NR = ALFINETto / Tpr1

        If NC > ALFINETto Then
            CalcHEAT_Vallevan_euVent = 5
            Exit Function
        End If

        'kg/h -> m3/s
        If FlagQaVa = 2 Then QA = QA / PSpecA_Altitudine(TSA1, 0, Altitude)

        If QA <= 0 Then QA = VA * S1
        If VA <= 0 Then VA = QA / S1

        If QwIn <= 0 Then QwIn = VW * (NC * Math.PI * (dT / 2) ^ 2) * 3.6E+06
        If VW <= 0 Then VW = QwIn / (NC * Math.PI * (dT / 2) ^ 2) / 3.6E+06

        Coefficienti()

        VA = QA / S1

        AlfaeaL = AlfaE_FinThickness_euVent(Geom, NR, VA, Fins, FinSpa, fin_sp, fin_ba, fin_n, fin_npp, fin_tin, fin_tex, fin_rext, fin_int, FinThickness)

        '''*** Parameters AIR
        Patt = PSpecA_Altitudine(TSA1, 0, Altitude)
        Roatt = CalSpecA(TSA1)

        '*******************************************************************

        Select Case FlagQW
            Case 0

                '''*** Geometry WATER
                QW = QwIn / 3.6E+06F     'm3/s

                A1Mem = 0
                conttent = 0

                a1tent = TSA1
                a2tent = TW1

                ' The outlet temperature is bracketed by TSA1 and TW1, and the counter test
                ' precedes each trial, so at most 20 trials run.
                Do
                    conttent = conttent + 1
                    If conttent > 20 Then
                        Exit Do
                    End If

                    TuwM = (a1tent + a2tent) / 2
                    Tuwmed = (TW1 + TuwM) / 2

                    If Glic > 0 Then
                        VISWMED = Agvisc(Tuwmed, Glic)
                        CondWMED = Agcond(Tuwmed, Glic)
                        DENWMED = AgDensW(Tuwmed, Glic)
                        CalSpecWMED = AgCalSpecW(Tuwmed, Glic)
                    Else
                        VISWMED = Visc(Tuwmed)
                        CondWMED = Cond(Tuwmed)
                        DENWMED = DensW(Tuwmed)
                        CalSpecWMED = CalSpecW(Tuwmed)
                    End If

                    PRANDLW = CalSpecWMED * VISWMED * 3600 / (CondWMED * 3.6)

                    qexch = QW * CalSpecWMED * DENWMED * 1000 * (TW1 - TuwM)

                    Tausc = qexch / (QA * Patt * Roatt * 1000) + TSA1
                    If Tausc >= TW1 Then Tausc = TW1 - 0.01
                    DeltaTLog = DTMLOG(TW1, TuwM, TSA1, Tausc)

                    If DeltaTLog = 0 Then
                        QENDSTAF1W = 0
                    Else
                        VW = QW / (NC * Math.PI * (dT / 2) ^ 2)

                        Re = VW * dT * DENWMED / VISWMED
                        'Laminare
                        If Re < 2300 Then
                            Lamin = " L"
                        Else
                            Lamin = ""
                        End If

                        Alfai = AlfaIW(ReYYEXT, Re, VelW, PRANDLW, dT, L, CondWMED, PrandlWEXT)

                        Se = Se_Sf_euVent(Geom, FinSpa)
                        Si = Se_Si_euVent(Geom, FinSpa)

                        Kglobe = Se / (Si * 1 / Alfai + 1 / AlfaeaL)

                        QENDSTAF1W = Kglobe * DeltaTLog * S1 * NR
                    End If


                    If QENDSTAF1W <= 0 Then
                        DELTAqw = -999
                    Else
                        DELTAqw = (1 - qexch / QENDSTAF1W) * 100
                    End If

                    If Math.Abs(DELTAqw) < PercErrQCalc Then
                        Tausc = TSA1 + QENDSTAF1W / (QA * 1000 * Patt * Roatt)

                        DPW = 0.3164 / (Re ^ 0.25) * C1 / dT * VW ^ 2 / 2

                        DPA = PerdAria(Geom, NRagsMem, VA, Fins, FinSpa, 1, DpCoef1, DpCoef2, DpCoef3, DpCoef4, DpCoef5)

                        QA = QA * 3600               'm3/s -> m3/h
                        VA = VA
                        TUA = Tausc
                        QTOT = QENDSTAF1W / QDiv

                        QW = QW * 3.6E+06F               'm3/s -> kg/h

                        VW = VW
                        TUW = TuwM

                        CalcHEAT_Vallevan_euVent = -1 'True
                        Exit Function
                    End If

                    ' Lowering the upper bound after a water-heat shortfall pushes TuwM down,
                    ' which raises qexch on the next trial.
                    If DELTAqw > 0 Then
                        a2tent = TuwM
                    Else
                        a1tent = TuwM
                    End If
                Loop

            Case 1

                Tuwmed = (TW1 + TuwM) / 2

                '''*** WATER CARACTERISTICS
                If Glic > 0 Then
                    VISWMED = Agvisc(Tuwmed, Glic)
                    CondWMED = Agcond(Tuwmed, Glic)
                    DENWMED = AgDensW(Tuwmed, Glic)
                    CalSpecWMED = AgCalSpecW(Tuwmed, Glic)
                Else
                    VISWMED = Visc(Tuwmed)
                    CondWMED = Cond(Tuwmed)
                    DENWMED = DensW(Tuwmed)
                    CalSpecWMED = CalSpecW(Tuwmed)
                End If

                PRANDLW = CalSpecWMED * VISWMED * 3600 / (CondWMED * 3.6)

                qex = QA * Patt * Roatt * 1000 * (TW1 - TSA1)
                a2tent = qex / (CalSpecWMED * DENWMED * 1000 * (TW1 - TuwM))
                ' 1 K air rise gives the lower flow bound, as in CalcHEAT_Vallevan.
                qex = QA * Patt * Roatt * 1000 * (TSA1 + 1 - TSA1)
                a1tent = qex / (CalSpecWMED * DENWMED * 1000 * (TW1 - TuwM))

                '===================================================================
                '=====CALCOLO DI QW METODO DELLE PARTIZIONI
                conttent = 0
                A1Mem = 0
                ' Bisects QW between the 1 K flow and the full-rise flow computed just above.
                Do Until 1 = 2
                    QW = (a1tent + a2tent) / 2

                    conttent = conttent + 1
                    If conttent > 20 Then
                        Exit Do
                    End If

                    qexch = QW * CalSpecWMED * DENWMED * 1000 * (TW1 - TuwM)
                    Tausc = qexch / (QA * Patt * Roatt * 1000) + TSA1

                    If Tausc >= TW1 Then Tausc = TW1 - 0.01
                    DeltaTLog = DTMLOG(TW1, TuwM, TSA1, Tausc)

                    If DeltaTLog = 0 Then
                        QENDSTAF1W = 0
                    Else
                        VW = QW / (NC * Math.PI * (dT / 2) ^ 2)

                        Re = VW * dT * DENWMED / VISWMED

                        'Laminare
                        If Re < 2300 Then
                            Lamin = " L"
                        Else
                            Lamin = ""
                        End If

                        Alfai = AlfaIW(ReYYEXT, Re, VelW, PRANDLW, dT, L, CondWMED, PrandlWEXT)

                        Se = Se_Sf_euVent(Geom, FinSpa)
                        Si = Se_Si_euVent(Geom, FinSpa)

                        Kglobe = Se / (Si * 1 / Alfai + 1 / AlfaeaL)

                        QENDSTAF1W = Kglobe * DeltaTLog * S1 * NR
                    End If

                    If QENDSTAF1W <= 0 Then
                        DELTAqw = -999
                    Else
                        DELTAqw = (1 - qexch / QENDSTAF1W) * 100
                    End If

                    If Math.Abs(DELTAqw) < PercErrQCalc Then
                        Tausc = TSA1 + QENDSTAF1W / (QA * 1000 * Patt * Roatt)

                        DPW = 0.3164 / (Re ^ 0.25) * C1 / dT * VW ^ 2 / 2
                        DPA = PerdAria(Geom, NRagsMem, VA, Fins, FinSpa, 1, DpCoef1, DpCoef2, DpCoef3, DpCoef4, DpCoef5)

                        QA = QA * 3600               'm3/s -> m3/h
                        VA = VA
                        TUA = Tausc
                        QTOT = QENDSTAF1W / QDiv

                        QW = QW * 3.6E+06F               'm3/s -> kg/h
                        VW = VW
                        TUW = TuwM

                        CalcHEAT_Vallevan_euVent = -1 'True
                        Exit Do
                    End If

                    If DELTAqw > 0 Then
                        a1tent = QW
                    Else
                        a2tent = QW
                    End If
                Loop
                '===================================================================

                If CalcHEAT_Vallevan_euVent <> -1 Then

                    QA = 0
                    VA = 0
                    DPA = 0
                    TUA = 0
                    QTOT = 0

                    QW = 0
                    VW = 0
                    DPW = 0
                    TUW = 0

                    Lamin = Nothing
                    Geom = Nothing

                    Tpr1 = Nothing
                    A1 = Nothing

                End If
        End Select
    End Function


    ''' <summary>
    ''' Forwards every argument to CalcCOOL_Vallevan and returns its code unchanged. FinThickness is
    ''' ByVal here, so nothing done to it inside reaches the caller.
    ''' </summary>
    Private Function CalcCOOL_Vallevan_For_Customer(
    ByVal flg_DIM As Boolean,
    ByVal Geometry As String,
    ByVal Tube As String,
    ByVal A As Single,
    ByVal L As Single,
    ByVal NR As Single, ByVal FinSpa As Single, ByVal NC As Integer, ByVal TS As Integer, ByVal Fins As String, ByVal FinThickness As Single, ByVal TSA1 As Single, ByVal UMREL1 As Integer,
    ByVal FlagQaVa As Single, ByVal QaVa As Single, ByVal TW1 As Single,
    ByVal FlagTuwQwVw As Single, ByVal TuwQwVw As Single,
    ByVal Glic As Integer,
    ByVal Altitude As Integer,
    ByRef QA As Single, ByRef VA As Single,
    ByRef DPA As Single, ByRef TUA As Single, ByRef UUA As Single, ByRef QTOT As Single, ByRef QSEN As Single, ByRef Deum As Single,
    ByRef QW As Single, ByRef Vw As Single, ByRef DPW As Single, ByRef Tuw As Single,
    ByRef Lamin As String, ByRef Geom As String, ByRef Tpr1 As Single, ByRef A1 As Single) As Integer

        ' A, L and the other ByVal inputs are local copies here, so any change CalcCOOL_Vallevan
        ' makes to them stays inside this method.
        Dim c As Integer = CalcCOOL_Vallevan(
        flg_DIM,
        Geometry, Tube, A, L,
        NR, FinSpa, NC, TS, Fins, FinThickness, TSA1, UMREL1,
        FlagQaVa, QaVa, TW1,
        FlagTuwQwVw, TuwQwVw,
        Glic,
        Altitude,
        QA, VA,
        DPA, TUA, UUA, QTOT, QSEN, Deum,
        QW, Vw, DPW, Tuw,
        Lamin, Geom, Tpr1, A1)

        Return c
    End Function

End Class
