Option Compare Text

Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Math
Imports Microsoft.VisualBasic.FileIO

Partial Public Class obbeVikDLL

    ''' <summary>
    ''' Condenser rating: A and L in millimetres, air flow by FlagQaVa, refrigerant by FlagRefr.
    ''' Returns -1 on success, a validation code, or 100 when the balance gives no valid result.
    ''' </summary>
    Public Function CalcCOND_Vallevan_ConAlfaI_e_KappaDPR(ByVal flg_DIM As Boolean, ByVal Geometry As String, ByVal Tube As String, ByVal A As Single, ByVal L As Single, ByVal NR As Single, ByVal FinSpa As Single, ByVal NC As Integer, ByVal TS As Integer, ByVal Fins As String, ByVal FinThickness As Single, ByVal TSA1 As Single, ByVal FlagQaVa As Single, ByVal QaVa As Single, ByVal Tcon As Single, ByVal Te2 As Single, ByVal Tsur As Single, ByVal Tsub As Single, ByVal FlagRefr As Integer, ByVal Altitude As Integer, ByRef QA As Single, ByRef VA As Single, ByRef DPA As Single, ByRef TUA As Single, ByRef QTOT As Single, ByRef Qrefr As Single, ByRef DPR As Single, ByRef Geom As String, ByRef Tpr1 As Single, ByRef A1 As Single, ByRef AlfaInterno As Single, ByRef AlfaEsterno As Single, ByRef CondDeltaT As Single, ByVal KappaDPR As Single) As Integer

        'ritorna:
        '-1	tutto regolare
        '0	tipo di portata d'aria non riconosciuto
        '1	refrigerante non riconosciuto
        '2	area di scambio registro superiore a quella disponibile
        '3	area di scambio tubo superiore a quella disponibile
        '4	numero di tubi inferiore a quello disponibile
        '5	numero di ponticelli impostato non congruente con la geometria dello scambiatore
        '6	numero di tubazioni in ritorno pari all'area di scambio del registro inferiore al voluto
        '7	portata d'aria negativa
        '8	temperatura del refrigerante inferiore a -45°C
        '9	differenza di temperatura tra fluido secondario e ambiente negativa
        '10	temperatura di sottoraffreddamento negativa
        '11  temperatura di entrata del fluido secondario maggiore della tempertura di condensazione
        '12	temperatura di entrata del fluido secondario inferiore alla somma della temperatura di uscita del refrigerante dal condensatore e della depressione ammissibile
        '14	altitudine sul livello del mare inferiore a zero o superiore a 3000 metri
        '100	calcolo senza risultato valido
        Dim Interna As Single = 0.1
        Dim PerdAriaMax As Single = 0.95
        Dim ScalaPres As Single = 1000

        'inizializzazioni

        Dim Ritorno As Single

        'caratteristiche della geometria
        Dim Deltal As Single
        Dim valA As Single
        Dim LiA As Single
        Dim NLi As Single
        Dim ACir As Single
        Dim DCir As Single
        Dim LCir As Single
        Dim Df1 As Single
        Dim Sia As Single
        Dim Sf As Single
        Dim Si As Single
        Dim St As Single
        Dim Dt As Single
        Dim Sic As Single
        Dim Sg As Single
        Dim Sic1 As Single
        Dim Sest As Single
        Dim Sia1 As Single
        Dim Sacstd As Single
        Dim Sac As Single
        Dim Dac As Single
        Dim Dece As Single
        Dim KRes As Single
        Dim KResRif As Single
        Dim DPR0 As Single
        Dim DPR2 As Single
        Dim KResTot As Single
        Dim KResTotRif As Single
        Dim CarA As Single
        Dim CarB As Single
        Dim EspDens As Single
        Dim CoeffE1 As Single
        Dim CoeffE2 As Single
        Dim CoeffE3 As Single
        Dim CoeffE4 As Single
        Dim CoeffE5 As Single
        Dim CoeffE6 As Single
        Dim CoeffP1 As Single
        Dim CoeffP2 As Single
        Dim CoeffP3 As Single
        Dim EspPort As Single
        Dim KR134a As Single
        Dim CarC As Single
        Dim CarD As Single
        Dim CarE As Single
        Dim CarF As Single
        Dim CarG As Single
        Dim CarH As Single

        Dim PortA As Single
        Dim NumTubi As Single
        Dim NrTu As Single
        Dim LungCircuito As Single
        Dim GFrigo As Single
        Dim Sc As Single
        Dim RappSf As Single
        Dim RappSi As Single
        Dim NReydyn As Single
        Dim NRR As Single
        Dim Lliq2 As Single
        Dim MassSpecA As Single
        Dim SpecVolSec As Single
        Dim LvalapWg As Single
        Dim TempMix As Single
        Dim ValTRif As Single
        Dim TrifK As Single
        Dim Ts3 As Single
        Dim TcondC As Single
        Dim Tsup2 As Single
        Dim Press2 As Single
        Dim Press1 As Single
        Dim Tsup4 As Single
        Dim EntVapMedia As Single
        Dim EntVap As Single
        Dim Tdiffi As Single
        Dim PressDyn As Single
        Dim NuSec As Single
        Dim ConGas As Single
        Dim DenLiq As Single
        Dim DenGas As Single
        Dim CpLiq As Single
        Dim ConLiq As Single
        Dim Viscosita As Single
        Dim MoltComRes As Single
        Dim MoltComResTot As Single
        Dim Ts2 As Single
        Dim ReferTotalPower As Single
        Dim PortW As Single
        Dim PotTH As Single
        Dim PortEqua As Single
        Dim PortWg As Single
        Dim PortWh As Single
        Dim AlfaE As Single
        Dim AlfaI As Single
        Dim K As Single
        Dim Cont As Single

        '--------------------------------------------------------------------
        Dim NomRefr As String
        '-----------------------------

        Dim ValueStep As Single

        Dim Limite_Inferiore As Single

        '-----------------------------

        'conversione in metri
        A = A / 1000
        L = L / 1000

        ' Flags 0 and 2 take m3/h and store m3/s in QA; flag 1 stores the input in VA, which later
        ' code treats as QA / PortA.
        Select Case FlagQaVa
            Case 0 ' m3_per_ora
                QA = QaVa / 3600
                VA = 0
            Case 1 ' m3_per_sec
                QA = 0
                VA = QaVa
            Case 2
                QA = QaVa / 3600
                VA = 0
            Case Else
                Ritorno = 0
                GoTo Fine
        End Select

        Select Case FlagRefr
            Case 0
                NomRefr = "1234yf"
            Case 1
                NomRefr = "1234ze"
            Case 2
                NomRefr = "R134a"
            Case 3
                NomRefr = "R152a"
            Case 4
                NomRefr = "R22"
            Case 5
                NomRefr = "R290"
                ' For a Single, Nothing equals 0, so a KappaDPR of 0 is replaced by the default
                ' for this refrigerant.
                If KappaDPR = Nothing Then KappaDPR = 1.3
            Case 6
                NomRefr = "R32"
                If KappaDPR = Nothing Then KappaDPR = 0.8
            Case 7
                NomRefr = "R404A"
            Case 8
                NomRefr = "R407C"
            Case 9
                NomRefr = "R410A"
            Case 10
                NomRefr = "R448A"
            Case 11
                NomRefr = "R449A"
            Case 12
                NomRefr = "R450A"
            Case 13
                NomRefr = "R452B"
            Case 14
                NomRefr = "R454B"
                If KappaDPR = Nothing Then KappaDPR = 0.8
            Case 15
                NomRefr = "R454C"
            Case 16
                NomRefr = "R507"
            Case 17
                NomRefr = "R513A"
            Case 18
                NomRefr = "R515B"
            Case 19
                NomRefr = "R744"
            Case Else
                Ritorno = 1
                GoTo Fine
        End Select

        Caratteristiche(Geometry, Tube, Geom, Deltal, valA, LiA, NLi, ACir, DCir, LCir, flg_DIM, Fins, FinSpa, FinThickness, Df1, Sia, Sf, Si, St, Dt, Sic, Sg, Sic1, Sest, Sia1, Sacstd, Sac, Dac, Dece, KRes, KResRif, DPR0, DPR2, KResTot, KResTotRif, CarA, CarB, EspDens, CoeffE1, CoeffE2, CoeffE3, CoeffE4, CoeffE5, CoeffE6, CoeffP1, CoeffP2, CoeffP3, EspPort, KR134a, CarC, CarD, CarE, CarF, CarG, CarH)

        ' A and L are already in metres, so they are scaled back to millimetres to compare with
        ' ACir and LCir.
        If A * 1000 <= 0 Or A * 1000 > ACir Then
            'area di scambio registro superiore a quella disponibile
            Ritorno = 2
            GoTo Fine
        End If

        If L * 1000 <= 0 Or L * 1000 > LCir Then
            'area di scambio tubo superiore a quella disponibile
            Ritorno = 3
            GoTo Fine
        End If

        If NR <= 0 Or NR > NLi Then
            'numero di tubi superiore a quello disponibile
            Ritorno = 4
            GoTo Fine
        End If

        If NC = 0 Then
            'numero dei ponticelli non deve essere zero
            Ritorno = 5
            GoTo Fine
        End If

        'numero di ponticelli superiore all'area di scambio del registro inferiore
        If TS < 0 Or TS > A / Deltal * NR Then
            Ritorno = 6
            GoTo Fine
        End If

        If QaVa <= 0 Then
            'numeri negativi non ammessi
            Ritorno = 7
            GoTo Fine
        End If

        If Te2 < -45 Then
            'temperatura del refrigerante inferiore a -45°C
            Ritorno = 8
            GoTo Fine
        End If

        If Tsur < 0 Then
            'temperatura di sottoraffreddamento minore di zero
            Ritorno = 9
            GoTo Fine
        End If

        If Tsub < 0 Then
            'temperatura di sottoraffreddamento minore di zero
            Ritorno = 10
            GoTo Fine
        End If

        'la temp. di entrata del refrigerante è maggiore della temp. media del condensatore
        If Te2 + Tsur >= Tcon Then
            Ritorno = 11
            GoTo Fine
        End If

        ' Since Tsub cannot be negative, this condition also covers the previous check; code 11 is
        ' returned first when both apply.
        If Tcon - Tsub <= Te2 + Tsur Then
            'temperatura di entrata del fluido secondario inferiore alla somma della temperatura di uscita
            'del refrigerante dal condensatore e della depressione ammissibile
            Ritorno = 12

            GoTo Fine
        End If

        If Altitude < 0 Or Altitude > 3000 Then
            Ritorno = 14
            GoTo Fine
        End If

        ' From here on the result stays 100 unless the block after the loop succeeds, so a missed
        ' balance or an outlet air temperature at or above Tcon returns 100.
        Ritorno = 100
        ' From here on every use of Tcon, including Press1, TcondC, the flow bracket and the Ts2
        ' limit, sees the condensing temperature raised by 1 degree; Fine subtracts it again.
        Tcon = Tcon + 1

        ' Whole tube pitches that fit in the height, taken in millimetres, e.g. A 0.51 m with
        ' Deltal 0.025 m gives 510 / 25 = 20, so A1 is 0.5 m.
        Tpr1 = Math.Floor(Math.Round(A * 1000, 3) / Math.Round(Deltal * 1000, 3))

        A1 = Tpr1 * Deltal

        ' The height is cut down to whole pitches, so the frontal area counts only complete tubes.
        If A1 < A Then A = A1

        'Calcolo dell'area frontale
        '*********************************
        PortA = A * L

        'Calcolo del numero di tubi
        '******************************
        NumTubi = A / Deltal * NR - TS

        'Calcolo numero tubicini del serpentino piu'sollecitato
        '*********************************************************************
        NrTu = NumTubi / NC

        'Calcolo della lunghezza del serpentino piu'sollecitato
        '*************************************************************************
        LungCircuito = L * NrTu + (NrTu - 1) * Sacstd + 1

        'Calcolo del numero di registri effettivo
        '*************************************************************************************
        NRR = NR
        ' NR becomes the effective row count after removing TS tubes; the entered value is kept in
        ' NRR for the air pressure drop.
        NR = NumTubi / Tpr1

        ' With TS allowed up to every tube, NumTubi can fall to zero here, and NC above it is
        ' rejected with code 5.
        If NC > NumTubi Then
            'numero dei ponticelli non deve essere maggiore delle tubazioni in ritorno
            Ritorno = 5
            GoTo Fine
        End If

        ' Geometries whose name contains an R select the KResRif and KResTotRif resistance
        ' factors.
        If InStr(Geom, "R", CompareMethod.Text) > 0 Then
            GFrigo = 1
        Else
            GFrigo = 0
        End If

        ' Flag 2 divides the same m3/h input by PSpecA_Altitudine at the inlet air temperature and
        ' altitude.
        If FlagQaVa = 2 Then
            QA = QA / PSpecA_Altitudine(TSA1, 0, Altitude)
        End If

        ' Exactly one of QA and VA was set from the input; the other is derived from the frontal
        ' area.
        If QA <= 0 Then
            QA = VA * PortA
        End If

        If VA <= 0 Then
            VA = QA / PortA
        End If

        Sc = (Sac / 2) ^ 2 * PI

        'Calcolo della temperatura di condensazione iniziale
        '*******************************************************************************
        Tsup4 = (Te2 + Tsur)
        Press2 = RPVapSat(Te2, NomRefr)
        EntVap = REntalpVap(Tsup4, Press2, NomRefr)
        VA = QA / PortA
        SpecVolSec = PSpecA_Altitudine(TSA1, 0, Altitude)
        MassSpecA = CalSpecA(TSA1)
        TcondC = Tcon
        Press1 = RPVapSat(Tcon, NomRefr)
        AlfaE = AlfaE_FinThickness(Geom, NR, VA, Fins, FinSpa, Sf, Si, CoeffE1, CoeffE2, CoeffE3, CoeffE4, CoeffE5, CoeffE6, FinThickness)
        AlfaEsterno = AlfaE

        'Imposto il salto termico di primo tentativo
        '*****************************************************
        Cont = 0
        'Calcolo dell'entalpia del liquido iniziale
        '*******************************************************************
        Tsup2 = Tcon - Tsub
        Lliq2 = REntLiq(Tsup2, NomRefr)
        PortEqua = (QA * SpecVolSec * MassSpecA * 1000 * (Tcon - TSA1))
        ' Upper bracket is the refrigerant flow that would carry all the heat of the air warmed
        ' from TSA1 to Tcon; the lower bracket starts at 10 % of it.
        PortWh = PortEqua / (1000 * (EntVap - Lliq2))
        PortWg = PortWh * 0.1
        ValueStep = 0

        'inizio ciclo iterativo per il calcolo della portata di refrigerante
        '*********************************************************************************************
        Do
            Cont = Cont + 1
            'giro iterativo per calcolare il valore della temp. di condensazione esatta dalla portata
            '********************************************************************************************
            If Cont > 100 Then

                Exit Do

            Else

                PortW = (PortWh + PortWg) / 2
                ' PortW cancels in the next line, so EntVapMedia = EntVap + 0.33 * (EntVap -
                ' Lliq2), e.g. 420 and 250 give 476.1; PortW must stay non-zero.
                LvalapWg = (PortW * 1000 * (EntVap - Lliq2) * 0.33)

                EntVapMedia = LvalapWg / (1000 * PortW) + EntVap

                'Calcolo della potenza termica della batteria
                '*******************************************
                PotTH = (PortW * 1000 * (EntVapMedia - Lliq2))
                Ts2 = (PotTH / (QA * SpecVolSec * MassSpecA * 1000)) + TSA1

                TempMix = EntaMic(EntVapMedia, Press1, NomRefr, Te2)

                ValTRif = ((TempMix + Tsup2) / 2)
                ' For example TempMix 60 and Tsup2 40 give ValTRif 50; with TSA1 30 this is 50 -
                ' 0.75 * (40 - 35) = 46.25.
                TrifK = ValTRif - (0.75 * (Tsup2 - (TSA1 + Tsup2) / 2))

                Viscosita = RVisLiq(TrifK, NomRefr) / 1000000
                ConGas = RConGas(TrifK, NomRefr)
                ConLiq = RConLiq(TrifK, NomRefr)
                DenLiq = RDenLS(TrifK, NomRefr)
                DenGas = RDenVapSur(TrifK, Bar, NomRefr)
                CpLiq = RCslq(TrifK, NomRefr) * 1000

                ' Viscosity times specific heat over conductivity, the Prandtl-number grouping,
                ' taken on liquid properties.
                NReydyn = Viscosita * CpLiq / ConLiq
                ' Sac * PortW / (Sc * viscosity * NC) with Sc the bore area pi * (Sac / 2) ^ 2: a
                ' Reynolds grouping per circuit.
                PressDyn = Sac * PortW / (Sc * Viscosita * NC)
                If GFrigo = 1 Then
                    MoltComRes = KResRif
                Else
                    MoltComRes = KRes
                End If

                NuSec = Sia * NReydyn ^ 0.33 * (PressDyn * (DenLiq / DenGas) ^ EspDens + PressDyn) ^ EspPort * MoltComRes

                Tdiffi = (4.4575 - (0.91125 * Log(TcondC)))
                ' Equals Sic1 * 1.9 * LungCircuito * Tdiffi * (3600 * PortW / NC) ^ 1.599 * 10 ^
                ' -4.304, with the flow taken per circuit per hour. Log is natural, so TcondC must
                ' be above 0 for Tdiffi to be finite.
                DPR = (LungCircuito * Sic1 * 1.9 * 10 ^ (1.599 * Log(3600 * PortW / NC) / Log(10) - 4.304) * Tdiffi)


                Select Case NomRefr
                    Case "1234yf"
                    Case "1234ze"
                    Case "R134a"
                        DPR = DPR * KR134a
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
                        DPR = DPR * Sic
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

                'calcolo della temperatura di condensazione al netto della perdita di carico
                If Press1 - DPR / 100 > 9 Then
                    TcondC = PresTemp(Press1 - DPR / 100, NomRefr)
                End If

                'calcolo di DeltaTm
                '************************************************************
                If Ts2 >= Tcon Then
                    Ts2 = Tcon - 0.01
                End If


                Ts3 = DTMLOG(Tcon, TcondC, TSA1, Ts2)

                'calcolo del coefficiente di scambio interno
                '***********************************************************
                AlfaI = ConGas * NuSec / Sac
                AlfaInterno = AlfaI

                'calcolo del coeff. di scambio totale K partendo dai coeff. di scambio interno ed esterno
                RappSf = CSng(Se_Sf(Geom, FinSpa))
                RappSi = CSng(Se_Si(Geom, FinSpa))
                ' The 12S tube adds a fixed 0.000025 resistance in series with the inside and
                ' outside terms.
                If Tube = "12S" Then
                    K = RappSf / (RappSi * 1 / AlfaI + 1 / AlfaE + 0.000025)
                Else
                    K = RappSf / (RappSi * 1 / AlfaI + 1 / AlfaE)
                End If

                '*******************************************
                'Determino tutti i parametri necessari per il calcolo della potenza termica totale interna
                ReferTotalPower = (K * Ts3) * PortA * NR

                ' A zero or negative reference power gives -999, which lowers the upper bound and
                ' so pushes the next flow guess down.
                If ReferTotalPower <= 0 Then
                    Limite_Inferiore = -999

                Else

                    ' Percent shortfall of the refrigerant-side power against K * DeltaTm * area,
                    ' e.g. PotTH 9995 W against 10000 W gives 0.05, below Interna, so the loop
                    ' stops.
                    Limite_Inferiore = (1 - (PotTH / ReferTotalPower)) * 100
                End If

                ' When StepStop returns -1 the deviation is forced to Interna, which fails the
                ' strict < test below and, being positive, raises the lower flow bound.
                If StepStop(ValueStep, Limite_Inferiore) = -1 Then

                    Limite_Inferiore = Interna

                End If

                ValueStep = Limite_Inferiore

                'Se lo scarto raggiunge il limite esco dal ciclo
                '*******************************************************************
                If Math.Abs(Limite_Inferiore) < Interna Then

                    Exit Do

                End If

                'Controllo da dove partire se dal campo alto o da quello basso
                'in base al risultato aumento o diminuisco la portata di refrigerante
                '********************************************************************
                If Limite_Inferiore > 0 Then
                    PortWg = PortW
                Else
                    PortWh = PortW
                End If
            End If

        Loop

        ' Outlet air is recomputed from ReferTotalPower, not PotTH, so success depends on this
        ' value staying below Tcon.
        Ts2 = ReferTotalPower / (QA * SpecVolSec * MassSpecA * 1000) + TSA1

        'calcolo della temperatura di uscita dell'aria
        '******************************************************************
        If Ts2 < Tcon AndAlso Cont <= 100 Then

            Tdiffi = (4.4575 - (0.91125 * Log(TcondC)))

            If GFrigo = 1 Then
                MoltComResTot = KResTotRif
            Else
                MoltComResTot = KResTot
            End If
            ' The reported pressure drop is recomputed with the total-resistance factor; the
            ' in-loop DPR only feeds TcondC.
            DPR = LungCircuito * Sic1 * 1.9 * 10 ^ (1.599 * Log(3600 * PortW / NC) / Log(10) - 4.304) * Tdiffi * MoltComResTot
            Select Case NomRefr
                Case "1234yf"

                Case "1234ze"

                Case "R134a"
                    DPR = DPR * KR134a

                Case "R152a"
                Case "R22"
                Case "R290"
                    DPR = DPR * KappaDPR
                Case "R32"
                    DPR = DPR * KappaDPR
                Case "R404A"
                    DPR = DPR * 1.1
                Case "R407C"
                Case "R410A"
                    DPR = DPR * Sic

                Case "R448A"
                Case "R449A"
                Case "R450A"
                Case "R452B"
                Case "R454B"
                    DPR = DPR * KappaDPR
                Case "R454C"
                Case "R507"
                    DPR = DPR * 1.2
                Case "R513A"
                Case "R515B"
                Case "R744"
            End Select
            CondDeltaT = DeltaT(Tcon, NomRefr, DPR)
            DPA = PerdAria(Geom, NRR, VA, Fins, FinSpa, 1, St, Dt, CoeffP1, CoeffP2, CoeffP3)


            'Calcolo delle finali
            QA = QA * 3600
            VA = VA
            TUA = Ts2


            'calcolo PotTH totale
            '************************************
            QTOT = ReferTotalPower / ScalaPres
            Select Case NomRefr
                Case "1234yf"
                Case "1234ze"
                Case "R134a"
                Case "R152a"
                Case "R22"
                Case "R290"
                Case "R32"
                Case "R404A"
                    ' For R404A and R507 the reported capacity is raised by 1 / 0.96, e.g. 10 kW
                    ' becomes 10.42 kW.
                    QTOT = QTOT / 0.96
                Case "R407C"
                Case "R410A"
                Case "R448A"
                Case "R449A"
                Case "R450A"
                Case "R452B"
                Case "R454B"
                Case "R454C"
                Case "R507"
                    QTOT = QTOT / 0.96
                Case "R513A"
                Case "R515B"
                Case "R744"

            End Select
            ' Refrigerant flow per hour from the converged PortW.
            Qrefr = PortW * 3600
            'ritorna -1 quando tutto va bene
            '**********************************
            Ritorno = -1
        End If

        ' Only the paths after the iteration reach this reset; the validation codes jump straight
        ' to Fine, leaving the ByRef outputs as they were when the jump was taken.
        If Ritorno <> -1 Then
            'in caso di errore imposto i valori di default
            QA = 0
            VA = 0
            DPA = 0
            TUA = 0
            QTOT = 0
            Qrefr = 0
            DPR = 0
            Geom = Nothing
            Tpr1 = 0
            A1 = 0
            AlfaInterno = 0
            AlfaEsterno = 0
        End If

Fine:
        Tcon = Tcon - 1
        Return CInt(Ritorno)

    End Function

    ''' <summary>
    ''' Forwards every argument unchanged to CalcHEAT_Vallevan, including FinThickness by reference.
    ''' </summary>
    Private Function CalcHEAT_Vallevan_For_Customer(ByVal flg_DIM As Boolean, ByVal Geometry As String, ByVal Tube As String, ByVal A As Single, ByVal L As Single, ByVal NR As Single, ByVal FinSpa As Single, ByVal NC As Integer, ByVal TS As Integer, ByVal Fins As String, ByRef FinThickness As Single, ByVal TSA1 As Single, ByVal FlagQaVa As Single, ByVal QaVa As Single, ByVal TW1 As Single, ByVal FlagTuwQwVw As Single, ByVal TuwQwVw As Single, ByVal Glic As Integer, ByVal Altitude As Integer, ByRef QA As Single, ByRef VA As Single, ByRef DPA As Single, ByRef TUA As Single, ByRef QTOT As Single, ByRef QW As Single, ByRef VW As Single, ByRef DPW As Single, ByRef TUW As Single, ByRef Lamin As String, ByRef Geom As String, ByRef Tpr1 As Single, ByRef A1 As Single) As Integer
        Dim res As Integer = CalcHEAT_Vallevan(flg_DIM, Geometry, Tube, A, L, NR, FinSpa, NC, TS, Fins, FinThickness, TSA1, FlagQaVa, QaVa, TW1, FlagTuwQwVw, TuwQwVw, Glic, Altitude, QA, VA, DPA, TUA, QTOT, QW, VW, DPW, TUW, Lamin, Geom, Tpr1, A1)
        Return res
    End Function

End Class
