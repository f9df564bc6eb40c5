' Rates a finned-tube evaporator. It takes the coil size, the inlet air state and the refrigerant
' conditions, and finds by bisection the refrigerant mass flow at which the heat the refrigerant
' carries equals the heat the coil can transfer. After checking the inputs and trimming the
' geometry, the search first runs in an enthalpy-based wet mode (ModoCalcolo 0), then falls back
' to a temperature-based sensible-only mode (ModoCalcolo 1). Results go out through the ByRef
' arguments. The return value is -1 on success and an error code otherwise. Option Compare Text
' makes every string test here case-insensitive, including the Select Case on Tube and
' Refrigerante and the InStr on Geom.
Option Compare Text
Imports System.Math
Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields
Imports System.Windows.Forms
Imports System.Drawing.Printing
Partial Public Class obbeVikDLL
    Public Function CalcEVAP_Vallevan_ConAlfaI_e_KappaDPR_e_TEI(ByVal flg_DIM As Boolean, ByVal Geometry As String, ByVal Tube As String, ByVal A As Single, ByVal L As Single, ByVal FinSpa As Single, ByVal NR As Single, ByVal NC As Integer, ByVal TS As Integer, ByVal Fins As String, ByVal FinThickness As Single, ByVal TSA1 As Single,
                                                          ByVal UMREL1 As Integer, ByVal FlagQaVa As Single, ByVal QaVa As Single, ByVal Te2 As Single, ByVal TuCond As Single, ByVal Tsub As Single, ByVal Tsur As Single, ByVal FlagRefr As Integer, ByVal Altitude As Integer, ByRef Qa As Single, ByRef VA As Single, ByRef DPA As Single,
                                                          ByRef TUA As Single, ByRef UUA As Single, ByRef QTOT As Single, ByRef QSEN As Single, ByRef Deum As Single, ByRef Qrefr As Single, ByRef DPR As Single, ByRef Geom As String, ByRef Tpr1 As Single, ByRef A1 As Single, ByRef AlfaInterno As Single, ByRef AlfaEsterno As Single, ByRef EvapDeltaT As Single,
                                                          ByVal ESPONENTE_5mm1 As Single, ByVal ESPONENTE_5mm2 As Single, ByVal KappaDPR As Single, ByRef Tei As Single) As Integer
        Dim Risultato As Single
        Dim AreaFrontale As Single, NumTubi As Single, TubiPerCircuito As Single, LunghCircuito As Single, FlagAletta As Single, FlagR As Single, SezioneTubo As Single
        Dim RapportoSeSf As Single, RapportoSeSi As Single, CondizioneAria As Single, NR_Orig As Single
        Dim HLiqIngresso As Single, CpAria As Single, RhoAria As Single, TbuIngresso As Single, HAriaIngresso As Single, HSatTe As Single, UmidTemp As Single, TbuUscita As Single, HAriaUscita As Single, HBase As Single, DeltaTML As Single
        Dim Refrigerante As String
        Dim TempIngresso As Single, TempMedia As Single, FattoreUmido As Single, PressSat As Single, TempSurr As Single, HVapUscita As Single, HLiqTe As Single
        Dim CorrTemp As Single, PortataSpecifica As Single, DeltaTitolo As Single, CondLiq As Single, ViscLiq As Single, LunghTubiCircuito As Single, KDpr As Single
        Dim TempUscita As Single, UmidUscita As Single, PotTotale As Single, PotSensibile As Single, PortataRefr As Single, PotRefr As Single, PotStima As Single
        Dim PortataMinIniz As Single, PortataMaxIniz As Single, PortataMin As Single, PortataMax As Single
        Dim AlfaEst As Single, AlfaInt As Single, KGlobale As Single, ContaCalcoli As Single, ContaIter As Single, ErrorePrec As Single, ModoCalcolo As Single, ErrorePerc As Single, ErroreIniziale As Single, FattoreBypass As Single, FlagTempMedia As Single
        Dim PassoTubi As Single, Car00 As Single, CarInt1 As Single, RanghiMax As Single, AltezzaMax As Single, CarInt4 As Single, LunghezzaMax As Single
        Dim CoeffAlfaE1 As Single, CoeffAlfaE2 As Single, CoeffAlfaE3 As Single, CoeffAlfaE4 As Single, CoeffAlfaE5 As Single, CoeffAlfaE6 As Single, CoeffAlfaE7 As Single, CoeffAlfaE8 As Single
        Dim CoeffPerdAria1 As Single, CoeffPerdAria2 As Single, CoeffPerdAria3 As Single, CoeffPerdAria4 As Single, CoeffPerdAria5 As Single
        Dim CoeffDPR As Single, CoeffDT As Single, LunghCurva As Single, DiamInterno As Single, CoeffBypass As Single, CorrAlfaI As Single, CorrAlfaI_R As Single, CorrDPR As Single, CorrDPR_R As Single, KDpr_R410A As Single, KDpr_R134a As Single
        Dim Car01 As Single, Car02 As Single, Car03 As Single, Car04 As Single, Car05 As Single, Car06 As Single, Car07 As Single, Car08 As Single, Car09 As Single
        Dim Car10 As Single, Car11 As Single, Car12 As Single, Car13 As Single, Car14 As Single, Car15 As Single, Car16 As Single, Car17 As Single
        Dim Tolleranza As Single = 0.1
        Dim LimiteSensibile As Single = 0.95
        Dim DivisoreKW As Single = 1000

        ' A and L arrive in millimetres and are used in metres from here on. The checks below
        ' multiply them back by 1000 so they can be compared with the millimetre limits from
        ' Caratteristiche.
        A = A / 1000
        L = L / 1000
        ' Modes 0 and 2 turn an hourly air quantity into a per-second one. Mode 1 takes QaVa as
        ' face velocity and derives the airflow later. Any other flag returns 0 before anything
        ' else is done, so no output is touched.
        Select Case FlagQaVa
            Case 0
                Qa = QaVa / 3600
                VA = 0
            Case 1
                Qa = 0
                VA = QaVa
            Case 2
                Qa = QaVa / 3600
                VA = 0
            Case Else
                Risultato = 0
                Return CInt(Risultato)
        End Select
        ' Maps the numeric refrigerant code to the name that the property routines and the later
        ' Select blocks match on. Only R290, R32 and R454B get a default pressure-drop multiplier,
        ' and only when the caller passes KappaDPR = 0. An unknown code returns 1.
        Select Case FlagRefr
            Case 0
                Refrigerante = "1234yf"
            Case 1
                Refrigerante = "1234ze"
            Case 2
                Refrigerante = "R134a"
            Case 3
                Refrigerante = "R152a"
            Case 4
                Refrigerante = "R22"
            Case 5
                Refrigerante = "R290"
                If KappaDPR = 0 Then KappaDPR = 1.3
            Case 6
                Refrigerante = "R32"
                If KappaDPR = 0 Then KappaDPR = 0.8
            Case 7
                Refrigerante = "R404A"
            Case 8
                Refrigerante = "R407C"
            Case 9
                Refrigerante = "R410A"
            Case 10
                Refrigerante = "R448A"
            Case 11
                Refrigerante = "R449A"
            Case 12
                Refrigerante = "R450A"
            Case 13
                Refrigerante = "R452B"
            Case 14
                Refrigerante = "R454B"
                If KappaDPR = 0 Then KappaDPR = 0.8
            Case 15
                Refrigerante = "R454C"
            Case 16
                Refrigerante = "R507"
            Case 17
                Refrigerante = "R513A"
            Case 18
                Refrigerante = "R515B"
            Case 19
                Refrigerante = "R744"
            Case Else
                Risultato = 1
                Return CInt(Risultato)
        End Select
        ' This call is the only place the pitch, the size limits, the tube inner diameter, the
        ' bend length and all the correction and correlation coefficients used below get their
        ' values.
        Caratteristiche(Geometry, Tube, Geom, PassoTubi, Car00, CarInt1, RanghiMax, AltezzaMax, CarInt4, LunghezzaMax, flg_DIM, Fins, FinSpa, FinThickness, CoeffBypass, Car01, CoeffAlfaE1, CoeffAlfaE2, CoeffPerdAria1, CoeffPerdAria2, Car02, CoeffDPR, Car03, Car04, CoeffDT, LunghCurva, DiamInterno, CorrAlfaI, CorrAlfaI_R, Car05, Car06, CorrDPR, CorrDPR_R, Car07, Car08, Car09, Car10, Car11, CoeffAlfaE3, CoeffAlfaE4, CoeffAlfaE5, CoeffAlfaE6, CoeffAlfaE7, CoeffAlfaE8, CoeffPerdAria3, CoeffPerdAria4, CoeffPerdAria5, Car12, Car13, Car14, Car15, KDpr_R410A, KDpr_R134a, Car16, Car17)
        ' The first failing check sets the code and the rest are skipped. Code 14 is never
        ' produced. TS counts tubes taken out of the full A/PassoTubi*NR grid, so it may not
        ' exceed that total.
        If A * 1000 <= 0 Or A * 1000 > AltezzaMax Then
            Risultato = 2
        ElseIf L * 1000 <= 0 Or L * 1000 > LunghezzaMax Then
            Risultato = 3
        ElseIf NR <= 0 Or NR > RanghiMax Then
            Risultato = 4
        ElseIf NC = 0 Then
            Risultato = 5
        ElseIf TS < 0 Or TS > A / PassoTubi * NR Then
            Risultato = 6
        ElseIf QaVa <= 0 Then
            Risultato = 7
        ElseIf UMREL1 < 0 Then
            Risultato = 8
        ElseIf Te2 < -45 Then
            Risultato = 9
        ElseIf Tsur < 0 Then
            Risultato = 10
        ElseIf Tsub < 0 Then
            Risultato = 11
        ElseIf TuCond - Tsub <= Te2 Then
            Risultato = 12
        ElseIf Te2 + Tsur >= TuCond - Tsub Then
            Risultato = 13
        ElseIf Altitude < 0 Or Altitude > 3000 Then
            Risultato = 15
        Else
            Risultato = 100
            ' Height and pitch are taken in millimetres rounded to 0.001 mm, so a Single product
            ' such as 4074.9998 for a 4075 mm height is not truncated: over a 25 mm pitch that gives
            ' 163 tubes per row, not 162. The height is then cut to whole pitches but never raised.
            Tpr1 = Math.Floor(Math.Round(A * 1000, 3) / Math.Round(PassoTubi * 1000, 3))
            A1 = Tpr1 * PassoTubi
            If A1 < A Then A = A1
            AreaFrontale = A * L
            ' With A already cut to whole pitches, A/PassoTubi equals Tpr1. Example: a 0.5 m
            ' height at a 0.025 m pitch, NR 4 and TS 2 gives 20*4-2 = 78 tubes. With NC 6 that is
            ' 13 tubes per circuit, and the circuit length is 13 straight lengths plus 12 bends
            ' plus a fixed 1.
            NumTubi = A / PassoTubi * NR - TS
            TubiPerCircuito = NumTubi / NC
            LunghCircuito = L * TubiPerCircuito + (TubiPerCircuito - 1) * LunghCurva + 1
            NR_Orig = NR
            ' From here NR is an effective row count that reflects the removed tubes, and it can
            ' be fractional (78/20 = 3.9). NR_Orig keeps the requested rows for the air pressure
            ' drop.
            NR = NumTubi / Tpr1
            ' Too many circuits for the tubes returns 5 right away. This path never reaches the
            ' output-clearing block at the end.
            If NC > NumTubi Then
                Risultato = 5
            Else
                If Fins = "I" Or Fins = "K" Then
                    FlagAletta = 1
                Else
                    FlagAletta = 0
                End If
                ' A geometry code containing R selects the _R internal-coefficient and
                ' pressure-drop corrections. Because of Option Compare Text, a lowercase r matches
                ' too.
                If InStr(Geom, "R") > 0 Then
                    FlagR = 1
                Else
                    FlagR = 0
                End If
                ' In mode 2 the hourly input is divided by the same air density used as RhoAria
                ' below, so it is read as a mass flow and becomes a volume flow.
                If FlagQaVa = 2 Then Qa = Qa / PSpecA_Altitudine(TSA1, UMREL1, Altitude)
                ' Whichever of airflow and face velocity is still zero is derived from the other
                ' over the trimmed frontal area. The next lines then recompute VA from Qa in every
                ' mode. Example: 2.5 m/s over 0.5 m x 1.0 m gives 1.25 m³/s.
                If Qa <= 0 Then Qa = VA * AreaFrontale
                If VA <= 0 Then VA = Qa / AreaFrontale
                SezioneTubo = (DiamInterno / 2) ^ 2 * Math.PI
                HLiqIngresso = REntLiq(TuCond, Refrigerante)
                VA = Qa / AreaFrontale
                CpAria = CalSpecA(TSA1)
                RhoAria = PSpecA_Altitudine(TSA1, UMREL1, Altitude)
                TbuIngresso = TbuDaUr(TSA1, UMREL1)
                HAriaIngresso = EntalpA(TbuIngresso, TSA1)
                TempMedia = (TempIngresso + Te2) / 2
                If FlagTempMedia = 1 Then
                    FattoreUmido = CalcMM(TempMedia)
                Else
                    FattoreUmido = CalcMM(Te2)
                End If
                PressSat = RPVapSat(Te2, Refrigerante)
                TempSurr = Te2 + Tsur
                HVapUscita = REntalpVap(TempSurr, PressSat, Refrigerante)
                HLiqTe = REntLiq(Te2, Refrigerante)
                ' Both arguments are Te2, so this is the saturated-air enthalpy at the evaporating
                ' temperature, one end of the enthalpy log-mean difference.
                HSatTe = EntalpA(Te2, Te2)
                ' Lower bracket of the search: the outlet air is taken as only 1% cooler and 1%
                ' drier than the inlet. That gives a small duty, and dividing by the refrigerant
                ' enthalpy rise turns it into a minimum flow. This is the inverse of the PotRefr
                ' formula used in the loop.
                UmidTemp = UMREL1 * 0.99
                TempUscita = TSA1 * 0.99
                TbuUscita = TbuDaUr(TempUscita, UmidTemp)
                HAriaUscita = EntalpA(TbuUscita, TempUscita)
                PotStima = Qa * RhoAria * 1000 * (HAriaIngresso - HAriaUscita)
                PortataMinIniz = PotStima / (1000 * (HVapUscita - HLiqIngresso))
                ' Upper bracket: the outlet air is brought almost to Te2 with humidity raised by
                ' half (capped at 99), which gives a large duty and the maximum flow. Example: for
                ' TSA1 27 and Te2 5 the outlet is taken at 5.05 instead of 26.73.
                UmidTemp = UMREL1 * 1.5
                If UmidTemp > 99 Then UmidTemp = 99
                TempUscita = Te2 * 1.01
                ' Keeps the outlet temperature off exactly zero when Te2 is 0.
                If TempUscita = 0 Then TempUscita = 0.01
                TbuUscita = TbuDaUr(TempUscita, UmidTemp)
                HAriaUscita = EntalpA(TbuUscita, TempUscita)
                PotStima = Qa * RhoAria * 1000 * (HAriaIngresso - HAriaUscita)
                PortataMaxIniz = PotStima / (1000 * (HVapUscita - HLiqIngresso))
                PortataMin = PortataMinIniz
                PortataMax = PortataMaxIniz
                ' The air-side coefficient depends only on geometry, rows, fins and face velocity,
                ' not on refrigerant flow, so it is computed once outside the search.
                AlfaEst = AlfaE_FinThickness(Geom, NR, VA, Fins, FinSpa, CoeffAlfaE1, CoeffAlfaE2, CoeffAlfaE3, CoeffAlfaE4, CoeffAlfaE5, CoeffAlfaE6, CoeffAlfaE7, CoeffAlfaE8, FinThickness)
                AlfaEsterno = AlfaEst
                ContaCalcoli += 1
                ContaIter = 0
                ErrorePrec = 0
                ModoCalcolo = 0
                ' Each mode gets at most 20 bisection steps. The 21st pass only switches mode:
                ' after mode 0 it restarts mode 1 with the initial bracket, and after mode 1 it
                ' leaves the loop with Risultato still at 100.
                Do
                    ContaIter += 1
                    If ContaIter > 20 Then
                        If ModoCalcolo = 1 Then Exit Do
                        ModoCalcolo = 1
                        ContaIter = 0
                        ErrorePrec = 0
                        PortataMin = PortataMinIniz
                        PortataMax = PortataMaxIniz
                    Else
                        ' Bisection midpoint. Example: a bracket of 0.02 to 0.10 kg/s tries 0.06.
                        PortataRefr = (PortataMin + PortataMax) / 2
                        If PortataRefr = 0 Then
                            ErrorePerc = ErroreIniziale
                        Else
                            PotRefr = PortataRefr * 1000 * (HVapUscita - HLiqIngresso)
                            Select Case ModoCalcolo
                                Case 0
                                    ' Mode 0 balances the total enthalpy drop of the air. Mode 1
                                    ' balances only a sensible temperature drop using CpAria.
                                    HAriaUscita = HAriaIngresso - PotRefr / (Qa * RhoAria * 1000)
                                Case 1
                                    TempUscita = TSA1 - PotRefr / (Qa * RhoAria * CpAria * 1000)
                            End Select
                            ' Temperature correction for the pressure-drop correlation: 1.194 at
                            ' Te2 = 0, about 0.825 at Te2 = 10.
                            CorrTemp = 1.194 * 2.7183 ^ (-0.03697 * Te2)
                            If FlagR = 1 Then
                                KDpr = CorrDPR_R
                            Else
                                KDpr = CorrDPR
                            End If
                            ' The refrigerant inlet sits above Te2 by a pressure-drop-driven rise.
                            ' That rise scales with (kg/h per circuit)^1.41 times 10^-3.234.
                            ' Example: 0.06 kg/s over 6 circuits is 36 kg/h, and 36^1.41*10^-3.234
                            ' ≈ 0.091, which is then multiplied by LunghCircuito, CoeffDT,
                            ' CorrTemp and KDpr. The zero-flow guard above keeps the logarithm
                            ' defined.
                            TempIngresso = Te2 + LunghCircuito * CoeffDT * 10 ^ (1.41 * (Math.Log(3600 * PortataRefr / NC) / Math.Log(10)) - 3.234) * CorrTemp * KDpr
                            If ModoCalcolo = 0 Then
                                HBase = EntalpA(TempIngresso, TempIngresso)
                                ' The outlet enthalpy, or temperature in mode 1, is nudged 0.01
                                ' above the refrigerant-inlet value so the log-mean difference
                                ' never takes the log of zero or a negative.
                                If HAriaUscita <= HBase Then HAriaUscita = HBase + 0.01
                                DeltaTML = DTMLOGHR(HBase, HSatTe, HAriaIngresso, HAriaUscita)
                            Else
                                If TempUscita <= TempIngresso Then TempUscita = TempIngresso + 0.01
                                DeltaTML = DTMLOG(TempUscita, TSA1, Te2, TempIngresso)
                            End If
                            If HAriaUscita < HBase Then
                                PotTotale = PotRefr / 2
                            Else
                                ' Mass flux per circuit through the tube bore.
                                PortataSpecifica = PortataRefr / (SezioneTubo * NC)
                                ' Example: liquid inlet 250, liquid at Te2 200 and vapour outlet
                                ' 400 give 1 - 50/200 = 0.75.
                                DeltaTitolo = 1 - (HLiqIngresso - HLiqTe) / (HVapUscita - HLiqTe)
                                CondLiq = RConLiq((TempIngresso + Te2) / 2, Refrigerante)
                                ViscLiq = RVisLiq((TempIngresso + Te2) / 2, Refrigerante) / 1000000
                                ' A/PassoTubi*NR equals NumTubi here, so this is the straight tube
                                ' length per circuit without bends. Example: 1.0 m * 78 / 6 = 13
                                ' m.
                                LunghTubiCircuito = L * A / PassoTubi * NR / NC
                                ' Zero means "use the default". The first exponent defaults to 1
                                ' for every tube code. The second depends on tube diameter, from
                                ' 1.6 for 05 down to 0.86 for 12. Any nonzero caller value is
                                ' kept.
                                If ESPONENTE_5mm1 = 0 Then
                                    Select Case Tube
                                        Case "05", "05R"
                                            ESPONENTE_5mm1 = 1
                                        Case "07", "07R"
                                            ESPONENTE_5mm1 = 1
                                        Case "08", "08R"
                                            ESPONENTE_5mm1 = 1
                                        Case "10", "10R"
                                            ESPONENTE_5mm1 = 1
                                        Case "12", "12R", "12S"
                                            ESPONENTE_5mm1 = 1
                                        Case Else
                                            ESPONENTE_5mm1 = 1
                                    End Select
                                End If
                                If ESPONENTE_5mm2 = 0 Then
                                    Select Case Tube
                                        Case "05", "05R"
                                            ESPONENTE_5mm2 = 1.6
                                        Case "07", "07R"
                                            ESPONENTE_5mm2 = 1.2
                                        Case "08", "08R"
                                            ESPONENTE_5mm2 = 1
                                        Case "10", "10R"
                                            ESPONENTE_5mm2 = 1
                                        Case "12", "12R", "12S"
                                            ESPONENTE_5mm2 = 0.86
                                        Case Else
                                            ESPONENTE_5mm2 = 1
                                    End Select
                                End If
                                ' Because ^ binds tighter than /, only
                                ' (LunghTubiCircuito*ESPONENTE_5mm1) is raised to ESPONENTE_5mm2.
                                ' It divides Re² times the 101.5095*Δh*Δx term, and the whole
                                ' quotient is raised to 0.4. AlfaInterno reports the value before
                                ' the geometry correction below.
                                AlfaInt = 0.0082 * CondLiq / DiamInterno * ((PortataSpecifica * DiamInterno / ViscLiq) ^ 2 * (101.5095 * (HVapUscita - HLiqIngresso) * DeltaTitolo) / (LunghTubiCircuito * ESPONENTE_5mm1) ^ ESPONENTE_5mm2) ^ 0.4
                                AlfaInterno = AlfaInt
                                If FlagR = 1 Then
                                    AlfaInt *= CorrAlfaI_R
                                Else
                                    AlfaInt *= CorrAlfaI
                                End If
                                RapportoSeSf = CSng(Se_Sf(Geom, FinSpa))
                                RapportoSeSi = CSng(Se_Si(Geom, FinSpa))
                                ' Mode 0 weights the internal resistance by FattoreUmido and the
                                ' external one by CpAria because it works on enthalpy differences.
                                ' Mode 1 uses plain resistances. Tube 12S adds a fixed extra
                                ' resistance of 0.000025 in both modes.
                                If Tube = "12S" Then
                                    If ModoCalcolo = 0 Then
                                        KGlobale = RapportoSeSf / (RapportoSeSi * FattoreUmido / AlfaInt + CpAria / AlfaEst + 0.000025)
                                    Else
                                        KGlobale = RapportoSeSf / (RapportoSeSi * 1 / AlfaInt + 1 / AlfaEst + 0.000025)
                                    End If
                                Else
                                    If ModoCalcolo = 0 Then
                                        KGlobale = RapportoSeSf / (RapportoSeSi * FattoreUmido / AlfaInt + CpAria / AlfaEst)
                                    Else
                                        KGlobale = RapportoSeSf / (RapportoSeSi * 1 / AlfaInt + 1 / AlfaEst)
                                    End If
                                End If
                                ' K is scaled by the area ratio, so multiplying by frontal area
                                ' and effective rows gives the coil capacity.
                                PotTotale = KGlobale * DeltaTML * AreaFrontale * NR
                            End If
                        End If
                        ' A positive error means the coil can move more heat than the trial flow
                        ' carries, so the lower bound rises. Example: PotRefr 9000 and PotTotale
                        ' 10000 give +10%. A non-positive capacity forces -999, which lowers the
                        ' upper bound.
                        If PotTotale <= 0 Then
                            ErrorePerc = -999
                        Else
                            ErrorePerc = (1 - PotRefr / PotTotale) * 100
                        End If
                        ' A -1 from StepStop on the previous and current error ends the current
                        ' mode the same way an exhausted iteration count does.
                        If StepStop(ErrorePrec, ErrorePerc) = -1 Then
                            If ModoCalcolo = 1 Then Exit Do
                            ModoCalcolo = 1
                            ContaIter = 0
                            ErrorePrec = 0
                            PortataMin = PortataMinIniz
                            PortataMax = PortataMaxIniz
                        Else
                            ErrorePrec = ErrorePerc
                            ' Converged when the refrigerant duty is within 0.1% of the coil
                            ' capacity.
                            If Math.Abs(ErrorePerc) < Tolleranza Then
                                FattoreBypass = Bypass(NR, RhoAria, AlfaEst, RapportoSeSf, CpAria, VA, CoeffBypass)
                                If ModoCalcolo = 0 Then
                                    ' The wet-mode outlet dry bulb is the outlet wet bulb plus the
                                    ' inlet wet-bulb depression scaled by the bypass factor.
                                    ' Example: 27 dry and 19.5 wet bulb in, a 12 wet bulb out and
                                    ' bypass 0.1 give 12.75.
                                    TbuUscita = EntaBu(HAriaUscita)
                                    TempUscita = TbuUscita + (TSA1 - TbuIngresso) * FattoreBypass
                                    UmidUscita = UrDatbu(TempUscita, TbuUscita) * 100
                                End If
                                PotSensibile = Qa * CpAria * RhoAria * 1000 * (TSA1 - TempUscita)
                                ' If sensible heat is at least 95% of the total in wet mode, the
                                ' result is discarded and the search restarts in sensible-only
                                ' mode. Example: 9.6 of 10 kW triggers the switch.
                                If PotSensibile >= PotTotale * LimiteSensibile And ModoCalcolo = 0 Then
                                    ModoCalcolo = 1
                                    ContaIter = 0
                                    ErrorePrec = 0
                                    PortataMin = PortataMinIniz
                                    PortataMax = PortataMaxIniz
                                Else
                                    If FlagR = 1 Then
                                        KDpr = CorrDPR_R
                                    Else
                                        KDpr = CorrDPR
                                    End If
                                    ' Same correlation and flow as the inlet-temperature rise, but
                                    ' with CoeffDPR. Afterwards only R134a, R290, R32, R404A,
                                    ' R410A, R454B and R507 are scaled.
                                    DPR = LunghCircuito * CoeffDPR * 10 ^ (1.41 * Math.Log(3600 * PortataRefr / NC) / Math.Log(10) - 3.234) * CorrTemp * KDpr
                                    Select Case Refrigerante
                                        Case "1234yf"
                                            DPR = DPR
                                        Case "1234ze"
                                            DPR = DPR
                                        Case "R134a"
                                            DPR = DPR * KDpr_R134a
                                        Case "R152a"
                                            DPR = DPR
                                        Case "R22"
                                            DPR = DPR
                                        Case "R290"
                                            DPR = DPR * KappaDPR
                                        Case "R32"
                                            DPR = DPR * KappaDPR
                                        Case "R404A"
                                            DPR = DPR * 1.1
                                        Case "R407C"
                                            DPR = DPR
                                        Case "R410A"
                                            DPR = DPR * KDpr_R410A
                                        Case "R448A"
                                            DPR = DPR
                                        Case "R449A"
                                            DPR = DPR
                                        Case "R450A"
                                            DPR = DPR
                                        Case "R452B"
                                            DPR = DPR
                                        Case "R454B"
                                            DPR = DPR * KappaDPR
                                        Case "R454C"
                                            DPR = DPR
                                        Case "R507"
                                            DPR = DPR * 1.2
                                        Case "R513A"
                                            DPR = DPR
                                        Case "R515B"
                                            DPR = DPR
                                        Case "R744"
                                            DPR = DPR
                                    End Select
                                    EvapDeltaT = DeltaT(Te2, Refrigerante, DPR)
                                    CondizioneAria = 2
                                    If FlagAletta <> 0 Then CondizioneAria = 3
                                    ' In sensible-only mode the total equals the sensible duty,
                                    ' and the outlet enthalpy and humidity are rebuilt from it. A
                                    ' humidity above 100 clamps the outlet to its wet bulb at
                                    ' 99.9% and recomputes the sensible duty. The ModoCalcolo 2
                                    ' set there is never read, because the loop ends right after.
                                    If ModoCalcolo = 1 Then
                                        HAriaUscita = HAriaIngresso - PotSensibile / (Qa * RhoAria * 1000)
                                        TbuUscita = EntaBu(HAriaUscita)
                                        UmidUscita = UrDatbu(TempUscita, TbuUscita) * 100
                                        PotTotale = PotSensibile
                                        CondizioneAria = 1
                                        If UmidUscita > 100 Then
                                            ModoCalcolo = 2
                                            TempUscita = TbuUscita
                                            UmidUscita = 99.9
                                            PotSensibile = Qa * CpAria * RhoAria * 1000 * (TSA1 - TempUscita)
                                        End If
                                    End If
                                    ' Uses the requested row count, not the effective one.
                                    DPA = PerdAria(Geom, NR_Orig, VA, Fins, FinSpa, CondizioneAria, CoeffPerdAria1, CoeffPerdAria2, CoeffPerdAria3, CoeffPerdAria4, CoeffPerdAria5)
                                    ' Qa goes back out per hour whatever FlagQaVa was, so a
                                    ' mass-flow input returns as a volume flow.
                                    Qa = Qa * 3600
                                    TUA = TempUscita
                                    UUA = UmidUscita
                                    ' Divides by DivisoreKW. Only R404A and R507 are then raised,
                                    ' by dividing by 0.96 (about +4.2%).
                                    QTOT = PotTotale / DivisoreKW
                                    QSEN = PotSensibile / DivisoreKW
                                    Select Case Refrigerante
                                        Case "1234yf"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "1234ze"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R134a"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R152a"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R22"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R290"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R32"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R404A"
                                            QTOT = QTOT / 0.96
                                            QSEN = QSEN / 0.96
                                        Case "R407C"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R410A"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R448A"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R449A"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R450A"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R452B"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R454B"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R454C"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R507"
                                            QTOT = QTOT / 0.96
                                            QSEN = QSEN / 0.96
                                        Case "R513A"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R515B"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                        Case "R744"
                                            QTOT = QTOT
                                            QSEN = QSEN
                                    End Select
                                    Qrefr = PortataRefr * 3600
                                    ' Recomputes the refrigerant inlet temperature with the
                                    ' converged flow and the same KDpr.
                                    Tei = Te2 + LunghCircuito * CoeffDT * 10 ^ (1.41 * (Math.Log(3600 * PortataRefr / NC) / Math.Log(10)) - 3.234) * CorrTemp * KDpr
                                    ' The latent part, QTOT minus QSEN, times a fixed 1.43.
                                    Deum = (QTOT - QSEN) * 1.43
                                    Risultato = -1
                                    Exit Do
                                End If
                            Else
                                If ErrorePerc > 0 Then
                                    PortataMin = PortataRefr
                                Else
                                    PortataMax = PortataRefr
                                End If
                            End If
                        End If
                    End If
                Loop
                ' Reached with Risultato still 100 when neither mode converged. All outputs are
                ' cleared, and Geom is set to Nothing.
                If Risultato <> -1 Then
                    Qa = 0
                    VA = 0
                    DPA = 0
                    TUA = 0
                    UUA = 0
                    QTOT = 0
                    QSEN = 0
                    Deum = 0
                    Qrefr = 0
                    DPR = 0
                    Geom = Nothing
                    Tpr1 = 0
                    A1 = 0
                    AlfaInterno = 0
                    EvapDeltaT = 0
                    Tei = 0
                End If
            End If
        End If
        ' -1 on success. 0 or 1 for a bad flag or refrigerant code, 2 to 15 for a rejected input,
        ' and 100 when the search did not converge.
        Return CInt(Risultato)
    End Function
End Class
