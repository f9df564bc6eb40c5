' Rates a finned-tube cooling coil fed with water or a glycol mixture: from coil size, circuit
' layout, inlet air and inlet water it returns the air outlet state, total and sensible capacity,
' water flow or outlet temperature, and both pressure drops through ByRef arguments.
' CalcCOOL_Vallevan first maps the input flags, loads geometry with Caratteristiche and
' range-checks the inputs, returning a small code on the first bad one. It then bisects either the
' water outlet temperature (flow known) or the water flow (outlet temperature known) until the
' water-side heat matches what the coil can transfer. It assumes a wet coil first and, if that
' pass gives up or shows the coil is nearly dry, repeats the search with a dry-coil model. It
' returns -1 for a converged result, 100 if the inputs passed but no result was written, and 0 to
' 9, 11 or 12 for rejected inputs; Option Compare Text makes every string test here
' case-insensitive.
Option Compare Text

Imports System.Drawing.Printing
Imports System.Math
Imports Spire.Doc
Imports System.Resources
Imports Spire.Doc.Fields


Partial Public Class obbeVikDLL

    ''' <returns>Numero intero con le proprieta' di controllo nella riga parametri</returns>
    Function CalcCOOL_Vallevan(ByVal flg_DIM As Boolean, ByVal Geometry As String, ByVal Tube As String, ByVal A As Single,
                         ByVal L As Single, ByVal NR As Single, ByVal FinSpa As Single, ByVal NC As Integer,
                         ByVal TS As Integer, ByVal Fins As String, ByVal FinThickness As Single,
                         ByVal TSA1 As Single, ByVal UMREL1 As Integer, ByVal FlagQaVa As Single, ByVal QaVa As Single,
                         ByVal TW1 As Single, ByVal FlagTuwQwVw As Single, ByVal TuwQwVw As Single,
                         ByVal Glic As Integer, ByVal Altitude As Integer,
                         ByRef QA As Single, ByRef VA As Single, ByRef DPA As Single, ByRef TUA As Single,
                         ByRef UUA As Single, ByRef QTOT As Single, ByRef QSEN As Single, ByRef Deum As Single, ByRef QW As Single, ByRef Vw As Single,
                         ByRef DPW As Single, ByRef Tuw As Single, ByRef Lamin As String, ByRef Geom As String, ByRef Tpr1 As Single,
                         ByRef A1 As Single) As Integer


        ' Every local starts at zero. Several of them, such as TSA22, TW22 and UR, carry values
        ' from one loop pass or mode into the next, so the order in which they are assigned
        ' matters.
        Dim SfinT, UR, DMLH, TW22, Nvie, reW, PrP As Single
        Dim Lco, Lcp, NomGeom, Lpr1, NomTubo, Lpr2, Tpr As Single
        Dim Tpass, Shs, Sai, Saf, Lde, Dtu, Epa, NumGeom, NomFins As Single
        Dim Pases, Raz, UvA, Se, Lrc, Dlc, Saria, Deq, Sw, SECDAC, STADAC As Single
        Dim Conf, CondAsp, Max_Al, s_r, s_2r, Ser, Eff, Empa, Vfa, Ff, HT As Single
        Dim Dee, Dei, Spa, Epp, Eca, Fi, Davp1, Dew, Lpr, Shi, TSA22 As Single
        Dim Risultato, APa, Tub_B, NRa, Leffc, SwaT, TnLoop, Perg, NR1, DTlim As Single
        Dim Calore_sp, Pressione, TbuMez, TUndB, entale, EnIng, EnUsc, BypSpecA, TwOut, TwNic As Single
        Dim PortataW As Object
        Dim QWmin, QWmax, ToneA, MuNic, MU, COA, DNA, Calore_spw, PrN, QSENSA, K5 As Single
        Dim QSENSW, QSENSH, Qlim, TW0, TW2, AlphaE_1, AlfaI, KAT, NCiclo, errQTOT, ErrV As Single

        ' errQTOT is a percentage, so convergence means the water-side and coil-side heat agree
        ' within 0.1 %.
        Dim Prec As Single = 0.1
        ' In the wet pass, if sensible heat reaches 95 % of the total, the coil is treated as dry
        ' and the search is rerun with the dry model.
        Dim pmz As Single = 0.95
        ' Divisor that turns the internal heat figures QSENSW and QSENSA into the QTOT and QSEN
        ' outputs.
        Dim Muz As Single = 1000
        Dim Muz1 As Single = 2                          'Riferimento MuAgua !!!!!!!!!!!
        Dim ReMol As Single = 10000                     'Riferimento AlfaCloch!!!!!!!!!

        ' CalcType is a class member. It is set before any validation, so it holds COOL even when
        ' an error code is returned.
        CalcType = "COOL"

        ' Width and length arrive in millimetres and are kept in metres from here on; the range
        ' checks below multiply back by 1000 to compare with Lpr1 and Lpr2.
        A = A / 1000
        L = L / 1000

        ' Flags 0 and 2 read QaVa as an hourly air flow and convert it to per second; flag 1 reads
        ' it as face velocity. The variable left at zero is filled in later from the face area.
        Select Case FlagQaVa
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
                ' An unknown air flag gives code 0, before any geometry is read.
                Risultato = 0
                Return CInt(Risultato)
        End Select

        ' Perg selects what the loop solves for. It is 1 when the water outlet temperature is
        ' given, so the flow is sought. It is 0 when flow or tube velocity is given, so the outlet
        ' temperature is sought.
        Select Case FlagTuwQwVw
            Case 0
                Perg = 1
                PortataW = 0
                Vw = 0
                TwOut = TuwQwVw
            Case 1
                Perg = 0
                PortataW = TuwQwVw
                Vw = 0
                TwOut = 0

            Case 2
                Perg = 0
                PortataW = 0
                Vw = TuwQwVw
                TwOut = 0


            Case Else
                Risultato = 1
                Return CInt(Risultato)
        End Select

        ' Coil data used below, such as Lco, Lpr1, Lpr2, Tpr, Dlc, Lrc and Saria, are never set
        ' elsewhere in this method. This call must therefore run before the range checks that
        ' compare against them.
        Call Caratteristiche(Geometry, Tube, Geom, Lco, Lcp, NomGeom, Tpr, Lpr1, NomTubo, Lpr2, flg_DIM, Fins, FinSpa, FinThickness, Saria, Lde, Dtu, Epa, NumGeom, NomFins, Tpass, Pases, Raz, UvA, Se, Lrc, Dlc, Deq, Sw, SECDAC, STADAC, Conf,
                        CondAsp, Max_Al, s_r, s_2r, Ser, HT, Dee, Dei, Spa, Epp, Eca, Fi, Davp1, Dew, Lpr, Shi, Shs, Sai, Saf, Eff, Empa, Vfa, Ff)

        ' Codes 2 to 4 reject a width, length or row count that is not positive or exceeds the
        ' limits read for this geometry.
        If (A * 1000) <= 0 Or (A * 1000) > Lpr1 Then
            Risultato = 2
            Return CInt(Risultato)
        End If
        If (L * 1000) <= 0 Or (L * 1000) > Lpr2 Then
            Risultato = 3
            Return CInt(Risultato)
        End If
        If NR <= 0 Or NR > Tpr Then
            Risultato = 4
            Return CInt(Risultato)
        End If

        ' Zero circuits would make NRa divide by zero. A circuit count above the available tubes
        ' is rejected later with the same code 5, once Tub_B is known.
        If NC = 0 Then
            Risultato = 5
            Return CInt(Risultato)
        End If

        ' TS cannot exceed the tubes in the face, which is rows per face width times NR, with both
        ' A and Lco in metres here.
        If TS < 0 Or TS > (A / Lco) * NR Then
            Risultato = 6
            Return CInt(Risultato)
        End If
        If UMREL1 < 0 Then
            Risultato = 7
            Return CInt(Risultato)
        End If
        If QaVa <= 0 Then
            Risultato = 8
            Return CInt(Risultato)
        End If
        ' A given outlet temperature must lie strictly between water inlet TW1 and air inlet TSA1.
        ' This also keeps TwOut - TW1 positive for the flow bounds in the Perg = 1 branch.
        Select Case FlagTuwQwVw
            Case 0
                If TwOut <= TW1 Then
                    Risultato = 9
                    Return CInt(Risultato)
                End If
                If TSA1 <= TwOut Then
                    Risultato = 9
                    Return CInt(Risultato)
                End If
            Case 1, 2
                If TuwQwVw < 0 Then
                    Risultato = 9
                    Return CInt(Risultato)
                End If
        End Select

        If Glic < 0 Or Glic > 100 Then
            Risultato = 11
            Return CInt(Risultato)
        End If
        If Altitude < 0 Or Altitude > 3000 Then
            Risultato = 12
            Return CInt(Risultato)
        End If


        ' 100 marks inputs that passed validation. The value stays 100 unless a loop converges and
        ' writes the outputs.
        Risultato = 100

        '--------------------
        Lamin = ""

        ' Both lengths are taken in millimetres rounded to 0.001 mm, so only whole tube pitches
        ' count. Example: A = 1010 mm and Lco = 0.025 give 1010 / 25 = 40 rows and A1 = 1.0, so A
        ' is cut from 1.01 to 1.0.
        Tpr1 = Math.Floor(Math.Round(A * 1000, 3) / Math.Round(Lco * 1000, 3))
        A1 = Tpr1 * Lco

        ' A is only ever reduced, down to the whole-row width. APa and every later capacity use
        ' the trimmed value, while Tpr1 and A1 go back to the caller.
        If A1 < A Then A = A1
        'Fronte
        APa = A * L

        '----------------------------------------

        'Total ventilante tubes
        Tub_B = (A / Lco * NR) - TS

        'Step Tubes number
        NRa = Tub_B / NC

        'Effective Lenght
        Leffc = (L * NRa) + ((NRa - 1) * Lrc) + 1
        '-----------------------------------------------------

        NR1 = NR
        ' From here NR is the effective row count (active tubes over tubes per row), while NR1
        ' keeps the input value for the air pressure drop. Example: A = 1.0, Lco = 0.025, NR = 4
        ' and TS = 8 give Tpr1 = 40, Tub_B = 152 and NR = 3.8; with NC = 8 each circuit has NRa =
        ' 19 tubes, which also sets Leffc.
        NR = Tub_B / Tpr1

        ' Rejects more circuits than active tubes, because each circuit would then get less than
        ' one tube.
        If NC > Tub_B Then
            Risultato = 5
            Return CInt(Risultato)
        End If

        ' K5 only chooses the TnLoop value passed to PerdAria. Because of Option Compare Text,
        ' lower-case i and k match as well.
        If Fins = "I" Or Fins = "K" Then
            K5 = 1
        Else
            K5 = 0
        End If

        '----------------------------------
        If FlagQaVa = 2 Then
            ' With flag 2 the hourly figure is divided by the same altitude-dependent air factor
            ' that is later used as Pressione.
            QA = QA / PSpecA_Altitudine(TSA1, UMREL1, Altitude)
        End If
        ' Whichever of QA and VA was given, the other is derived through the face area. Example:
        ' VA = 2.5 on APa = 0.8 gives QA = 2.0.
        If QA <= 0 Then
            QA = VA * APa
        End If

        If VA <= 0 Then
            VA = QA / APa
        End If


        ' With Vw = 1, Dlc = 0.01 and NC = 8, the total bore area is 8·π·0.000025 ≈ 0.000628,
        ' giving PortataW ≈ 2262. When the outlet temperature was given, both values stay 0.
        If PortataW <= 0 Then
            PortataW = Vw * (NC * PI * ((Dlc / 2) ^ 2)) * 3600000
        End If
        ' This is the inverse of the line above: velocity from flow divided by the total bore area
        ' of the NC circuits.
        If Vw <= 0 Then
            Vw = PortataW / (NC * PI * ((Dlc / 2) ^ 2)) / 3600000
        End If

        Call Coefficienti()

        ' DTlim is only read in the Perg = 1 branch. There it is passed to TbuDaUr in the same
        ' position as UMREL1, as the humidity assumed for fully cooled outlet air.
        DTlim = 80
        '----------------------------------------------------------------------------------------------
        '  Start  iterative cycle

        VA = QA / APa

        ' The air-side coefficient, Pressione and air specific heat are taken once at inlet
        ' conditions and shared by both loops. Only the Perg = 1 branch recomputes AlphaE_1 when
        ' it changes mode.
        AlphaE_1 = AlfaE_FinThickness(Geom, NR, VA, Fins, FinSpa, Dtu, Epa, Dee, Dei, Spa, Epp, Eca, Fi, FinThickness)
        ' Pressione is the factor that turns air volume flow into mass flow in every air heat
        ' balance below.
        Pressione = PSpecA_Altitudine(TSA1, UMREL1, Altitude)
        Calore_sp = CalSpecA(TSA1)

        '''-------------------------------------------------------------
        'inizio ciclo per calcolo  per Tab_A
        '''-------------------------------------------------------------
        Select Case Perg
            ' Water flow is known, so the loop bisects the outlet temperature TwOut between TW0
            ' and TW2. It uses the wet-coil enthalpy model first (ToneA = 0) and then, if needed,
            ' the dry model (ToneA = 1).
            Case 0
                QW = PortataW / 3600000
                ErrV = 0
                NCiclo = 0

                '---------------------------------------------------
                'limitiniziali menoP, piu P

                TW0 = TW1 + 0.1
                ' The bracket starts 0.1 K inside TW1 and TSA1. With TW1 = 7 and TSA1 = 27, the
                ' first midpoint is TwOut = 17.
                TW2 = TSA1 - 0.1

                ErrV = 0
                ToneA = 0

                Do

                    NCiclo = NCiclo + 1

                    ' Each mode gets 20 midpoint evaluations. After that the wet pass restarts as
                    ' a dry pass over the full TW1 to TSA1 bracket. A dry pass that still has not
                    ' converged leaves the loop with Risultato at 100 and without the final output
                    ' block.
                    If NCiclo > 20 Then
                        If ToneA = 1 Then
                            Exit Do
                        Else
                            ToneA = 1

                            NCiclo = 0
                            ErrV = 0

                            TW0 = TW1
                            TW2 = TSA1
                        End If
                        Continue Do
                    End If

                    TwOut = (TW0 + TW2) / 2
                    ' TwNic is the mean water temperature, and all water properties for this pass
                    ' are taken there; glycol correlations are used whenever Glic is above 0.
                    TwNic = (TW1 + TwOut) / 2
                    If Nvie = 1 Then
                        MuNic = CalcMM(TwNic)
                    Else
                        MuNic = CalcMM(TW1)
                    End If



                    If Glic > 0 Then
                        MU = Agvisc(TwNic, Glic)
                        COA = Agcond(TwNic, Glic)
                        DNA = AgDensW(TwNic, Glic)
                        Calore_spw = AgCalSpecW(TwNic, Glic)
                    Else
                        MU = Visc(TwNic)
                        COA = Cond(TwNic)
                        DNA = DensW(TwNic)
                        Calore_spw = CalSpecW(TwNic)
                    End If

                    ' Water Prandtl number; the factors 3600 / 3.6 together amount to a multiplier
                    ' of 1000.
                    PrN = Calore_spw * MU * 3600 / (COA * 3.6)
                    ' TbuMez is the inlet wet-bulb temperature. entale and EnIng are saturated-air
                    ' enthalpies at the water inlet and outlet, and EnUsc is the inlet air
                    ' enthalpy; these are the ends of the wet-coil log-mean enthalpy difference.
                    TbuMez = TbuDaUr(TSA1, UMREL1)
                    entale = EntalpA(TW1, TW1)
                    EnIng = EntalpA(TwOut, TwOut)
                    EnUsc = EntalpA(TbuMez, TSA1)
                    '----------------------------------------------
                    QSENSH = QW * Calore_spw * DNA * 1000 * (TwOut - TW1)

                    ' In wet mode the energy balance is in enthalpy, so TW22 is the outlet air
                    ' enthalpy. In dry mode it is sensible heat, so TSA22 is the outlet air
                    ' temperature. Both are clamped just above the water inlet value so the
                    ' log-mean routines never get a zero or crossed difference.
                    Select Case ToneA
                        Case 0
                            TW22 = EnUsc - QSENSH / (QA * Pressione * 1000)


                            If TW22 <= entale Then TW22 = entale + 0.01
                            DMLH = DTMLOGH(entale, EnIng, EnUsc, TW22)
                        Case 1
                            TSA22 = TSA1 - QSENSH / (QA * Pressione * Calore_sp * 1000)

                            If TSA22 <= TW1 Then TSA22 = TW1 + 0.01
                            DMLH = DTMLOG(TSA22, TSA1, TwOut, TW1)

                        Case 2

                            If TSA22 <= TW1 Then TSA22 = TW1 + 0.01
                            DMLH = DTMLOG(TSA22, TSA1, TwOut, TW1)


                    End Select

                    ' A zero log-mean difference means no transfer. QSENSW then stays 0 and
                    ' errQTOT becomes -999 below.
                    If DMLH = 0 Then
                        QSENSW = 0
                    Else
                        ' Tube velocity and Reynolds number follow the current water flow. Lamin
                        ' becomes " L" when Re is below 2300 and is returned to the caller as a
                        ' laminar marker.
                        Vw = QW / (NC * 3.14 * ((Dlc / 2) ^ 2))
                        reW = Vw * Dlc * DNA / MU
                        If reW < 2300 Then
                            Lamin = " L"
                        Else
                            Lamin = ""
                        End If
                        AlfaI = AlfaIW(ReMol, reW, PrP, PrN, Dlc, L, COA, Muz1)

                        ' KAT is the overall coefficient over fin surface SfinT. In the wet pass
                        ' the water-side resistance is scaled by MuNic and the air side by
                        ' Calore_sp, making it an enthalpy-based coefficient; in the dry pass both
                        ' resistances are used as they are. Tube type 12S adds a fixed 0.000025
                        ' resistance in both passes.
                        SfinT = Se_Sf(Geom, FinSpa)
                        SwaT = Se_Si(Geom, FinSpa)
                        If Tube = "12S" Then
                            If ToneA = 0 Then
                                KAT = SfinT / (SwaT * MuNic / AlfaI + Calore_sp / AlphaE_1 + 0.000025)
                            Else
                                KAT = SfinT / (SwaT * 1 / AlfaI + 1 / AlphaE_1 + 0.000025)
                            End If
                        Else
                            If ToneA = 0 Then
                                KAT = SfinT / (SwaT * MuNic / AlfaI + Calore_sp / AlphaE_1)
                            Else
                                KAT = SfinT / (SwaT * 1 / AlfaI + 1 / AlphaE_1)
                            End If
                        End If
                        '---------------------------
                        QSENSW = KAT * DMLH * APa * NR

                    End If


                    If QSENSW <= 0 Then
                        errQTOT = -999
                    Else
                        ' The error is positive when the water picks up less heat than the coil
                        ' can transfer. Example: QSENSH = 9900 and QSENSW = 10000 give errQTOT = 1
                        ' %, outside Prec, so the bracket moves up.
                        errQTOT = (1 - QSENSH / QSENSW) * 100
                    End If


                    ' When StepStop returns -1, the wet pass is abandoned and the dry pass
                    ' restarts on the full bracket. In the dry pass the loop simply ends, leaving
                    ' Risultato at 100.
                    If StepStop(ErrV, errQTOT) = -1 Then
                        If ToneA = 1 Then
                            Exit Do
                        Else
                            ToneA = 1

                            '' QUI NON SCRIVO NIENTE
                            NCiclo = 0
                            ErrV = 0

                            TW0 = TW1
                            TW2 = TSA1
                        End If


                    Else

                        ErrV = errQTOT

                        ' Converged. BypSpecA scales the inlet dry-bulb to wet-bulb spread onto
                        ' the outlet. In the wet pass, the outlet dry bulb is the temperature
                        ' EntaBu gives for outlet enthalpy TW22 plus that share of the spread, and
                        ' UR is the outlet relative humidity in percent.
                        If Math.Abs(errQTOT) < Prec Then

                            BypSpecA = Bypass(NR, Pressione, AlphaE_1, SfinT, Calore_sp, VA, Saria)
                            If ToneA = 0 Then

                                TUndB = EntaBu(TW22)
                                TSA22 = TUndB + (TSA1 - TbuMez) * BypSpecA
                                UR = UrDatbu(TSA22, TUndB) * 100
                            End If

                            QSENSA = QA * Calore_sp * Pressione * 1000 * (TSA1 - TSA22)

                            'QSEN raggiunta-------------------
                            If QSENSA >= QSENSW * pmz And ToneA = 0 Then
                                ' Sensible heat at or above pmz times the wet-model total means
                                ' the coil is practically dry. The search then restarts in dry
                                ' mode over the full bracket instead of reporting.
                                ToneA = 1

                                NCiclo = 0
                                ErrV = 0

                                TW0 = TW1
                                TW2 = TSA1
                            Else
                                '------------------------------
                                'fine ciclo per calcolo  per Tab_A
                                '------------------------------------------

                                DPW = 0.3164 / (reW ^ 0.25) * Leffc / Dlc * Vw ^ 2 / 2

                                TnLoop = 2
                                If K5 <> 0 Then
                                    TnLoop = 3
                                End If

                                ' In dry mode the total equals the sensible heat, so outlet
                                ' enthalpy and humidity are rebuilt from QSENSA. If that humidity
                                ' exceeds 100 %, the outlet is pinned at TUndB and UR at 99.9, and
                                ' the sensible heat is recomputed, so total and sensible then
                                ' differ.
                                If ToneA = 1 Then
                                    '--------------------------------------
                                    TW22 = EnUsc - QSENSA / (QA * Pressione * 1000)

                                    TUndB = EntaBu(TW22)
                                    UR = UrDatbu(TSA22, TUndB) * 100
                                    QSENSW = QSENSA
                                    TnLoop = 1

                                    If UR > 100 Then
                                        ToneA = 2
                                        TSA22 = TUndB
                                        UR = 99.9
                                        QSENSA = QA * Calore_sp * Pressione * 1000 * (TSA1 - TSA22)
                                    End If
                                    '--------------------------------------
                                End If

                                ' The air pressure drop uses the input row count NR1, not the
                                ' effective NR.
                                DPA = PerdAria(Geom, NR1, VA, Fins, FinSpa, TnLoop, NumGeom, NomFins, Davp1, Dew, Lpr)
                                'SCRIVE tabella A:
                                QA = QA * 3600
                                VA = VA
                                TUA = TSA22
                                UUA = UR
                                ' Outputs return to the caller's units: QA back to hourly, QW
                                ' multiplied by the same 3600000 it was divided by, and the heats
                                ' divided by Muz. Deum is the latent part QTOT - QSEN scaled by
                                ' 1.43.
                                QTOT = QSENSW / Muz
                                QSEN = QSENSA / Muz
                                QW = QW * 3600000
                                Vw = Vw
                                Tuw = TwOut
                                Deum = (QTOT - QSEN) * 1.43

                                Risultato = -1
                                Exit Do
                            End If

                        Else

                            ' QSENSH grows with TwOut, so a positive error raises the lower bound
                            ' and a negative one lowers the upper bound.
                            If errQTOT > 0 Then
                                TW0 = TwOut
                            Else
                                TW2 = TwOut
                            End If

                        End If
                    End If

                Loop

            ' Outlet water temperature is given, so water properties and enthalpies are fixed once
            ' at the mean water temperature. The loop bisects the flow QW instead, reusing TW0 and
            ' TW2 as the flow bracket.
            Case 1
                TwNic = (TW1 + TwOut) / 2
                If Nvie = 1 Then
                    MuNic = CalcMM(TwNic)
                Else
                    MuNic = CalcMM(TW1)
                End If

                If Glic > 0 Then
                    MU = Agvisc(TwNic, Glic)
                    COA = Agcond(TwNic, Glic)
                    DNA = AgDensW(TwNic, Glic)
                    Calore_spw = AgCalSpecW(TwNic, Glic)
                Else
                    MU = Visc(TwNic)
                    COA = Cond(TwNic)
                    DNA = DensW(TwNic)
                    Calore_spw = CalSpecW(TwNic)
                End If

                PrN = Calore_spw * MU * 3600 / (COA * 3.6)
                NCiclo = 0
                TbuMez = TbuDaUr(TSA1, UMREL1)
                entale = EntalpA(TW1, TW1)
                EnIng = EntalpA(TwOut, TwOut)
                EnUsc = EntalpA(TbuMez, TSA1)

                '---------------------------------------------------
                'limitiniziali menoP, piu P
                Qlim = QA * Pressione * 1000 * 0.5
                ' Lower flow bound: the flow that carries away half of QA*Pressione*1000 over the
                ' given water temperature rise, which validation keeps positive.
                QWmin = Qlim / (Calore_spw * DNA * 1000 * (TwOut - TW1))

                ' Upper flow bound for the wet pass. Air cooled to 0.1 K above the water inlet at
                ' humidity DTlim gives enthalpy TW22, so Qlim is the largest total heat and QWmax
                ' the flow that absorbs it.
                TSA22 = TW1 + 0.1
                If UMREL1 < 40 Then DTlim = UMREL1
                TUndB = TbuDaUr(TSA22, DTlim)
                TW22 = EntalpA(TUndB, TSA22)
                Qlim = QA * Pressione * 1000 * (EnUsc - TW22)
                QWmax = Qlim / (Calore_spw * DNA * 1000 * (TwOut - TW1))

                TW0 = QWmin
                TW2 = QWmax
                ErrV = 0
                ToneA = 0

                Do
                    QW = (TW0 + TW2) / 2

                    NCiclo = NCiclo + 1

                    ' Switching to dry mode narrows the upper bound to the flow that absorbs the
                    ' largest sensible heat, with air cooled all the way to TW1. AlphaE_1 is
                    ' recomputed with the same arguments.
                    If NCiclo > 20 Then
                        If ToneA = 1 Then
                            Exit Do
                        Else
                            ToneA = 1

                            NCiclo = 0
                            ErrV = 0

                            TW0 = QWmin
                            Qlim = QA * Pressione * Calore_sp * 1000 * (TSA1 - TW1)
                            QWmax = Qlim / (Calore_spw * DNA * 1000 * (TwOut - TW1))
                            TW2 = QWmax
                            AlphaE_1 = AlfaE_FinThickness(Geom, NR, VA, Fins, FinSpa, Dtu, Epa, Dee, Dei, Spa, Epp, Eca, Fi, FinThickness)
                        End If
                        Continue Do
                    End If

                    QSENSH = QW * Calore_spw * DNA * 1000 * (TwOut - TW1)

                    Select Case ToneA
                        Case 0
                            TW22 = EnUsc - QSENSH / (QA * Pressione * 1000)

                            If TW22 <= entale Then TW22 = entale + 0.01
                            DMLH = DTMLOGH(entale, EnIng, EnUsc, TW22)
                        Case 1
                            TSA22 = TSA1 - QSENSH / (QA * Pressione * Calore_sp * 1000)

                            If TSA22 <= TW1 Then TSA22 = TW1 + 0.01
                            DMLH = DTMLOG(TSA22, TSA1, TwOut, TW1)

                        Case 2

                            If TSA22 <= TW1 Then TSA22 = TW1 + 0.01
                            DMLH = DTMLOG(TSA22, TSA1, TwOut, TW1)

                    End Select

                    If DMLH = 0 Then
                        QSENSW = 0
                    Else
                        ' Same per-pass water-side evaluation as in the known-flow branch, now
                        ' driven by the trial flow QW.
                        Vw = QW / (NC * 3.14 * ((Dlc / 2) ^ 2))
                        reW = Vw * Dlc * DNA / MU
                        If reW < 2300 Then
                            Lamin = " L"
                        Else
                            Lamin = ""
                        End If
                        AlfaI = AlfaIW(ReMol, reW, PrP, PrN, Dlc, L, COA, Muz1)

                        SfinT = Se_Sf(Geom, FinSpa)
                        SwaT = Se_Si(Geom, FinSpa)
                        If Tube = "12S" Then
                            If ToneA = 0 Then
                                KAT = SfinT / (SwaT * MuNic / AlfaI + Calore_sp / AlphaE_1 + 0.000025)
                            Else
                                KAT = SfinT / (SwaT * 1 / AlfaI + 1 / AlphaE_1 + 0.000025)
                            End If
                        Else
                            If ToneA = 0 Then
                                KAT = SfinT / (SwaT * MuNic / AlfaI + Calore_sp / AlphaE_1)
                            Else
                                KAT = SfinT / (SwaT * 1 / AlfaI + 1 / AlphaE_1)
                            End If
                        End If
                        '---------------------------
                        QSENSW = KAT * DMLH * APa * NR

                    End If


                    If QSENSW <= 0 Then
                        errQTOT = -999
                    Else
                        errQTOT = (1 - QSENSH / QSENSW) * 100
                    End If


                    ' Same StepStop handling as above, except that the restart rebuilds the flow
                    ' bracket rather than the temperature bracket.
                    If StepStop(ErrV, errQTOT) = -1 Then
                        If ToneA = 1 Then
                            Exit Do
                        Else
                            ToneA = 1

                            NCiclo = 0
                            ErrV = 0

                            TW0 = QWmin
                            Qlim = QA * Pressione * Calore_sp * 1000 * (TSA1 - TW1)
                            QWmax = Qlim / (Calore_spw * DNA * 1000 * (TwOut - TW1))
                            TW2 = QWmax
                            AlphaE_1 = AlfaE_FinThickness(Geom, NR, VA, Fins, FinSpa, Dtu, Epa, Dee, Dei, Spa, Epp, Eca, Fi, FinThickness)
                        End If

                    Else

                        ErrV = errQTOT

                        If Math.Abs(errQTOT) < Prec Then

                            BypSpecA = Bypass(NR, Pressione, AlphaE_1, SfinT, Calore_sp, VA, Saria)
                            If ToneA = 0 Then
                                TUndB = EntaBu(TW22)
                                TSA22 = TUndB + (TSA1 - TbuMez) * BypSpecA
                                UR = UrDatbu(TSA22, TUndB) * 100
                            End If

                            QSENSA = QA * Calore_sp * Pressione * 1000 * (TSA1 - TSA22)

                            'QSEN raggiunta-------------------
                            If QSENSA >= QSENSW * pmz And ToneA = 0 Then
                                ' Practically dry coil: restart in dry mode with the sensible-heat
                                ' flow bracket; otherwise the outputs are finished exactly as in
                                ' the known-flow branch.
                                ToneA = 1

                                NCiclo = 0
                                ErrV = 0

                                TW0 = QWmin
                                Qlim = QA * Pressione * Calore_sp * 1000 * (TSA1 - TW1)
                                QWmax = Qlim / (Calore_spw * DNA * 1000 * (TwOut - TW1))
                                TW2 = QWmax
                                AlphaE_1 = AlfaE_FinThickness(Geom, NR, VA, Fins, FinSpa, Dtu, Epa, Dee, Dei, Spa, Epp, Eca, Fi, FinThickness)
                            Else
                                DPW = 0.3164 / (reW ^ 0.25) * Leffc / Dlc * Vw ^ 2 / 2

                                TnLoop = 2
                                If K5 <> 0 Then
                                    TnLoop = 3
                                End If

                                If ToneA = 1 Then
                                    '--------------------------------------
                                    TW22 = EnUsc - QSENSA / (QA * Pressione * 1000)

                                    TUndB = EntaBu(TW22)
                                    UR = UrDatbu(TSA22, TUndB) * 100
                                    QSENSW = QSENSA
                                    TnLoop = 1

                                    If UR > 100 Then
                                        ToneA = 2
                                        TSA22 = TUndB
                                        UR = 99.9
                                        QSENSA = QA * Calore_sp * Pressione * 1000 * (TSA1 - TSA22)
                                    End If
                                    '--------------------------------------
                                End If

                                DPA = PerdAria(Geom, NR1, VA, Fins, FinSpa, TnLoop, NumGeom, NomFins, Davp1, Dew, Lpr)
                                'SCRIVE tabella A:
                                QA = QA * 3600
                                VA = VA
                                TUA = TSA22
                                UUA = UR
                                QTOT = QSENSW / Muz
                                QSEN = QSENSA / Muz
                                QW = QW * 3600000
                                Vw = Vw
                                Tuw = TwOut
                                Deum = (QTOT - QSEN) * 1.43

                                Risultato = -1
                                Exit Do
                            End If

                        Else

                            ' QSENSH rises with QW, so the bracket moves the same way as for TwOut
                            ' above.
                            If errQTOT > 0 Then
                                TW0 = QW
                            Else
                                TW2 = QW
                            End If

                        End If
                    End If

                Loop

                ' Only this branch clears every output when no converged result was written,
                ' setting Lamin and Geom to Nothing. The return value is then still 100.
                If Risultato <> -1 Then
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

        End Select
        '''-------------------------------------------------------------
        'fine ciclo per calcolo  per Tab_A

        Return CInt(Risultato)
    End Function
End Class
