' Sizes a water heating coil by trying main geometry codes, minor codes, row counts, circuit
' counts and fin spacings until a combination rated by CalcHEAT_Vallevan meets the requested
' capacity or leaving air temperature within the allowed water pressure drop. Inputs are checked
' first, and a failed check jumps straight to the exit with 0 and a message in InfoError.
' GeometricCharacteristics supplies each geometry's pitches and its size and spacing limits, and
' HeaderSize gives the header size used to place the connections. The coil kept by the search is
' rated again afterwards, and the ByRef outputs are filled from that last rating. Option Compare
' Text makes every string comparison here ignore case, including those on the fin, frame and
' geometry codes.
Option Compare Text

Imports System.Math

Partial Public Class obbeVikDLL

    ''' <summary>
    ''' Returns -1 when a coil met the target and 0 otherwise. Each flag sets how its paired value
    ''' is read: FlagQaVa for QaVa, FlagTuwQwVw for TuwQwVw and FlagQtotTua for QtotTua.
    ''' FlagHtotLtot says whether Htot and Ltot are overall sizes (Htot with covers, Ltot with
    ''' allowances) or finned sizes. The ByRef parameters ending in an underscore receive the kept
    ''' coil's ratings, code and layout only when a coil is accepted. SinglePriceBest is always 0 on
    ''' return.
    ''' </summary>
    Public Function CalcHEAT_DIM_Vallevan(ByVal P_enabled As Single,
                                          ByVal TipoCliente As String,
                                          ByVal Geometria As String,
                                          ByVal Fins As String,
                                      ByVal FsMin As Single,
                                      ByVal FsMax As Single,
                                      ByVal InputFinThickness As Single,
                                      ByVal FlagHtotLtot As Boolean,
                                      ByVal Htot As Single,
                                      ByVal Ltot As Single,
                                      ByVal CopSup As Single,
                                      ByVal CopInf As Single,
                                      ByVal FrameMaterial As String,
                                      ByVal FlagQtotTua As Single,
                                      ByVal QtotTua As Single,
                                      ByVal TSA1 As Single,
                                      ByVal FlagQaVa As Single,
                                      ByVal QaVa As Single,
                                      ByVal TW1 As Single,
                                      ByVal FlagTuwQwVw As Single,
                                      ByVal TuwQwVw As Single,
                                      ByVal Glic As Single,
                                      ByVal MaxDPW As Single,
                                      ByVal Altitude As Integer,
                                      ByRef Qa1_ As Single,
                                      ByRef Va_ As Single,
                                      ByRef DPA_ As Single,
                                      ByRef TSA2_ As Single,
                                      ByRef PT1_ As Single,
                                      ByRef QW_ As Single,
                                      ByRef VW_ As Single,
                                      ByRef DPW_ As Single,
                                      ByRef TW2_ As Single,
                                      ByRef Geom_ As String,
                                      ByRef Tpr1_ As Integer,
                                      ByRef NR_ As Integer,
                                      ByRef FinSpa_ As Single,
                                      ByRef NC_ As Integer,
                                      ByRef SpallaCurve_ As Single,
                                      ByRef SpallaForcine_ As Single,
                                      ByRef CoperchioSup_ As Single,
                                      ByRef CoperchioInf_ As Single,
                                      ByRef A1_ As Integer,
                                      ByRef L_ As Single,
                                      ByRef Ttot_ As Single,
                                      ByRef X1_ As Single,
                                      ByRef Y1_ As Single,
                                      ByRef X2_ As Single,
                                      ByRef Y2_ As Single,
                                      ByRef DiaIn_ As String,
                                      ByRef DiaOut_ As String,
                                      ByRef Sigla_ As String,
                                      ByRef InfoError As String,
                                      ByRef FrameType As String,
                                      ByRef FrameThickness As Single,
                                      ByRef TubeType As String,
                                      ByRef TubeThickness As Single,
                                      ByRef FinsType As String,
                                      ByRef FinsThickness As Single,
                                      ByRef SinglePriceBest As Single,
                                      ByRef Lamin_ As String) As Integer

        Dim StopRighe, StopGeometria As Boolean
        Dim Risultato As Single
        Dim Geiletta_, Geomin_ As String
        Dim Ausiliario, NC_old As Integer
        Dim Opzione, VwDim, TuwDim, Qw As Single
        Dim Lamina As String
        Dim PassoTubi, PassoRanghi As Single
        Dim NRMax, Ht_min, Ht_max, Lt_min, Lt_max As Integer
        Dim FsMinGeom, FsMaxGeom, SpessoreFin As Single
        Dim TiE, Tp As String
        Dim Qa, Va, DPA, TSA2, PT1, DPW As Single
        Dim SiglaBasic As String
        Dim Tpr1 As Integer
        ' Ltot_ and Ltot_best hold lengths in metres, while LtotEsterna and LtotBest hold lengths
        ' in mm.
        Dim Ltot_, Ltot_best, LtotEsterna, LtotBest As Single
        Dim Geomin As String

        InfoError = Nothing
        ' Starts above any price, so the first accepted coil passes the comparison that stores it.
        SinglePriceBest = 999999 '<--- service var.

        Dim EsitoCalcolo As Single
        Dim NC As Integer
        Dim SiglaCiclo As String
        ' NTubi counts tubes per row, and TubiPerCircuito is the share of all rows' tubes given to
        ' one circuit.
        Dim QaVa_G_dim_ft3min, NTubi, TubiPerCircuito As Single
        Dim Flag_R_O As Integer
        Dim QwDim, Lunmax, CoperchioMedio, PriceListValue As Single
        Dim NR As Integer
        Dim FinSpa, CoperchioSuperioreSingolo, CoperchioInferioreSingolo As Single
        Dim Sovra1, Sovra2, Sovra3 As Integer
        Dim Geiletta, GeominCiclo As String
        Dim FsMaxCiclo, FsMinCiclo As Single

        ' Main and minor geometry codes are tried in this order. Slot 0 of each array stays empty,
        ' and the loops start at LBound + 1.
        Dim constantes1(6) As String
        Dim constantes2(5) As String
        constantes1(1) = "12"
        constantes1(2) = "17"
        constantes1(3) = "22"
        constantes1(4) = "25"
        constantes1(5) = "26"
        constantes1(6) = "35"
        constantes2(1) = "05"
        constantes2(2) = "07"
        constantes2(3) = "08"
        constantes2(4) = "10"
        constantes2(5) = "12"

        Dim Dtot_, Ltot1 As Single
        Dim TSW1 As Single = CSng(IIf(TipoCliente = "FENVIBEX" Or TipoCliente = "GALTAREN", 0.15, 0.15))

        ' Flags 0 and 2 read QaVa as an air flow in m3/h, divided by 3600 to give a per second
        ' value (7200 gives 2). Flag 1 reads it as an air velocity. The rating calls receive QaVa
        ' and FlagQaVa exactly as they came in.
        Select Case FlagQaVa
            Case 0
                QaVa_G_dim_ft3min = QaVa / 3600 'QaVa in m3/h
                Va = 0
            Case 1
                QaVa_G_dim_ft3min = 0
                Va = QaVa
            Case 2
                QaVa_G_dim_ft3min = QaVa / 3600
                Va = 0
            Case Else
                ' Each failed check jumps to label 700, which clears SinglePriceBest and returns 0
                ' with the other outputs left untouched.
                Risultato = 0
                InfoError = "Value of Flag Air flow or Air velocity are uncorrect"
                GoTo 700
        End Select

        ' Flag 0 supplies a water outlet temperature (TuwDim), flag 1 a water flow (QwDim) and
        ' flag 2 a water velocity (VwDim), and the other two stay 0. VwDim and TuwDim go to every
        ' rating call and are later copied to VW_ and TW2_.
        Select Case FlagTuwQwVw
            Case 0
                Flag_R_O = 1
                QwDim = 0
                VwDim = 0
                TuwDim = TuwQwVw
            Case 1
                Flag_R_O = 0
                QwDim = TuwQwVw
                VwDim = 0
                TuwDim = 0
            Case 2
                Flag_R_O = 0
                QwDim = 0
                VwDim = TuwQwVw
                TuwDim = 0
            Case Else
                Risultato = 0
                InfoError = "Value of Flag Water flow or Water velocity ore Water output temperature are uncorrect"
                GoTo 700
        End Select

        ' These are the accepted frame codes, and because of Option Compare Text a lower-case "al"
        ' matches as well.
        Select Case FrameMaterial
            Case "Z", "AL", "CO", "IN"
                'continue
            Case Else
                Risultato = 0
                InfoError = "Value of frame material is uncorrect"
                GoTo 700
        End Select

        ' A combined code is split into the main geometry and the minor code Geomin, so "0722"
        ' gives "22" and "07" and limits the search to that pair. With an empty code Geomin stays
        ' Nothing, which VB string comparison treats as equal to "", so every main and minor code
        ' is tried.
        Select Case Geometria
            Case ""
                'continue
            Case "0517"
                Geometria = "17"
                Geomin = "05"
            Case "0722"
                Geometria = "22"
                Geomin = "07"
            Case "0822"
                Geometria = "22"
                Geomin = "08"
            Case "2522"
                Geometria = "22"
                Geomin = "10"
            Case "1026"
                Geometria = "26"
                Geomin = "10"
            Case "1226"
                Geometria = "26"
                Geomin = "12"
            Case "1235"
                Geometria = "35"
                Geomin = "12"
            Case "1235S"
                Geometria = "35"
                Geomin = "12"
            Case Else
                Risultato = 0
                InfoError = "Values of geometry is uncorrect"
                GoTo 700
        End Select

        ' The fin letter goes unchanged to the rating calls and ends the coil code.
        Select Case Fins
            Case "A", "C", "I", "K", "P", "T"
                'continue
            Case Else
                Risultato = 0
                InfoError = "Values of fins type are uncorrect"
                GoTo 700
        End Select

        If CopSup < 0 Then
            Risultato = 0
            InfoError = "Value upper cover uncorrect"
            GoTo 700
        End If
        If CopInf < 0 Then
            Risultato = 0
            InfoError = "Value bottom cover uncorrect"
            GoTo 700
        End If
        ' With FlagHtotLtot True, Htot includes both covers and at least 100 must remain for the
        ' finned height. For example, Htot 500 with covers of 200 and 210 leaves 90 and is
        ' refused.
        If FlagHtotLtot = True And Htot - CopSup - CopInf < 100 Then
            Risultato = 0
            InfoError = "Value total height - upper cover - bottom cover < 0"
            GoTo 700
        End If

        Select Case FlagQtotTua
            Case 0, 1 'Requested capacity, requested input air temperature
                'continue
            Case Else
                Risultato = 0
                InfoError = "Value Flag requested capacity or requested input air temperature uncorrect"
                GoTo 700
        End Select
        If FlagQtotTua = 0 And QtotTua <= 0 Then
            Risultato = 0
            InfoError = "Requested capacity <= 0"
            GoTo 700
        End If
        ' In mode 1 with a given water outlet temperature, the entering air must be colder than
        ' that outlet temperature.
        If FlagQtotTua = 1 And (FlagTuwQwVw = 0 And TSA1 >= TuwDim) Then
            Risultato = 0
            InfoError = "Air input temperature > Water output temperature"
            GoTo 700
        End If
        ' The entering air must be colder than the entering water, whatever the flags are.
        If TSA1 >= TW1 Then
            Risultato = 0
            InfoError = "Air input temperature > Water input temperature"
            GoTo 700
        End If
        If Glic < 0 Then
            Risultato = 0
            InfoError = "Glicol < 0"
            GoTo 700
        End If
        If MaxDPW <= 0 Then
            Risultato = 0
            InfoError = "Max. water pressure drop <=0"
            GoTo 700
        End If
        ' Altitude is accepted from 0 to 3000, both ends included.
        If Altitude < 0 Or Altitude > 3000 Then
            Risultato = 0
            InfoError = "Altitude < 0m or > 3000m"
            GoTo 700
        End If

        ' The search runs through main geometry in listed order, then minor code, then rows
        ' upward, circuits upward and fin spacing downward. Only the first coil that meets the
        ' target is stored (see the price test below), so this order decides which coil is
        ' returned.
        For I_lolo1 As Integer = LBound(constantes1) + 1 To UBound(constantes1)
            Geiletta = constantes1(I_lolo1)
            If Geometria <> "" And Geometria <> Geiletta Then
                Continue For
            End If
            For I_lolo2 As Integer = LBound(constantes2) + 1 To UBound(constantes2)
                GeominCiclo = constantes2(I_lolo2)
                If Geomin <> "" And Geomin <> GeominCiclo Then
                    Continue For
                End If

                For NR = 1 To 24

                    ' The row counts rated are 1 to 6, 8, 9, 10, 12, 14, 16, 18, 20 and 24.
                    If NR = 7 Or
                           NR = 11 Or
                           NR = 13 Or
                           NR = 15 Or
                           NR = 17 Or
                           NR = 19 Or
                           NR = 21 Or
                           NR = 22 Or
                           NR = 23 Then
                        Continue For
                    End If

                    ' For this main and minor pair it fills the geometry code, tube pitch, row
                    ' pitch, row limit and the height, length and fin spacing limits. It is called
                    ' again for every row count.
                    Call GeometricCharacteristics(Geiletta, GeominCiclo, Fins, SiglaBasic, PassoTubi, PassoRanghi, NRMax, Ht_min, Ht_max, Lt_min, Lt_max, FsMaxGeom, FsMinGeom, StopRighe, StopGeometria)
                    ' StopRighe ends the row loop and moves to the next minor code, while
                    ' StopGeometria skips the remaining minor codes of this main geometry.
                    If StopRighe Then Exit For
                    If StopGeometria Then GoTo 720
                    ' Exceeding the row limit of the current geometry moves on to the next Geomin.
                    If NR > NRMax Then GoTo 710

                    ' Sizes are converted to metres. With FlagHtotLtot True the finned height is
                    ' Htot less both covers; otherwise Htot is the finned height. Ltot is used as
                    ' given in both cases and is adjusted by the allowances only after the first
                    ' rating.
                    If FlagHtotLtot = True Then
                        Dtot_ = (Htot - CopSup - CopInf) / 1000
                        Ltot_ = Ltot / 1000
                    Else
                        Dtot_ = Htot / 1000
                        Ltot1 = Htot + CopSup + CopInf
                        Ltot_ = Ltot / 1000
                    End If
                    ' These range checks run for each geometry and row count. A size outside one
                    ' geometry's limits moves on to the next Geomin; its message stays only when no
                    ' coil has been accepted.
                    If Dtot_ * 1000 < Ht_min Or Dtot_ * 1000 > Ht_max Then
                        If Risultato = 0 Then InfoError = "Coil height out of range"
                        GoTo 710
                    End If
                    If Ltot_ * 1000 < Lt_min Or Ltot_ * 1000 > Lt_max Then
                        If Risultato = 0 Then InfoError = "Coil lenght out of range"
                        GoTo 710
                    End If
                    If FsMax > FsMaxGeom Then
                        If Risultato = 0 Then InfoError = "Max. Fin spacing out of range"
                        GoTo 710
                    End If
                    If FsMin < FsMinGeom Then
                        If Risultato = 0 Then InfoError = "Min. Fin spacing out of range"
                        GoTo 710
                    End If
                    ' Unlike the range checks above, this check ends the whole search with 0. It
                    ' is reached only once a geometry's limits pass, and with FsMax below FsMin
                    ' the spacing loop would be empty, so no coil can have been accepted before
                    ' it.
                    If FsMax < FsMin Then
                        Risultato = 0
                        InfoError = "Max. fin spacing < Min. fin spacing"
                        GoTo 700
                    End If

                    ' Rounds the coil depth up to a multiple of 10. If the row pitch were 21.65,
                    ' then NR 4 gives (40 + 86.6) / 10 = 12.66, which rounds up to 13 and gives
                    ' 130. The result becomes Ttot_, the depth in which the headers are placed.
                    Lunmax = Ceiling((40 + NR * PassoRanghi) / 10) * 10
                    ' Counts the whole tubes per row that fit the height, then cuts the height
                    ' down to a whole number of pitches. With 0.42 m and a 0.025 m pitch,
                    ' Int(16.8) gives 16 tubes and a height of 0.4 m.
                    NTubi = Int(Dtot_ / PassoTubi)
                    Dtot_ = NTubi * PassoTubi
                    ' The height lost by that cut is shared equally by the two covers. For
                    ' example, Htot 520 with covers of 50 and 50 leaves 0.42 m, which is cut to
                    ' 0.4 m, so each cover grows by 10 to 60.
                    If FlagHtotLtot = True Then
                        CoperchioSuperioreSingolo = CopSup + (Htot - Dtot_ * 1000 - CopSup - CopInf) / 2
                        CoperchioInferioreSingolo = CopInf + (Htot - Dtot_ * 1000 - CopSup - CopInf) / 2
                    Else
                        CoperchioSuperioreSingolo = CopSup + (Htot - Dtot_ * 1000) / 2
                        CoperchioInferioreSingolo = CopInf + (Htot - Dtot_ * 1000) / 2
                    End If

                    NC_old = 0
                    ' Circuit counts run up to half the total tubes, so every circuit gets at
                    ' least two tubes.
                    For NC = 1 To CInt(Int(NTubi * NR / 2))
                        TubiPerCircuito = Int(NTubi * NR / NC / 2) * 2
                        ' TubiPerCircuito first holds an even share per circuit. The count is
                        ' skipped when the leftover tubes exceed NC + 2 or reach that share. With
                        ' 16 tubes and 4 rows, NC 5 gives an even share of 12 and a leftover of 4,
                        ' so it passes.
                        If NTubi * NR - TubiPerCircuito * NC > NC + 2 Or TubiPerCircuito <= NTubi * NR - TubiPerCircuito * NC Then
                            Continue For
                        End If
                        ' Recomputes the share as the exact, possibly fractional, number of tubes
                        ' per circuit, for example 64 / 5 = 12.8.
                        TubiPerCircuito = NTubi * NR / NC
                        ' The share must be at least 2 tubes for up to 4 rows, 4 tubes for 5 to 8
                        ' rows, 6 tubes for 9 to 12 rows, and so on.
                        If TubiPerCircuito < ((NR - 1) \ 4 + 1) * 2 Then
                            Continue For
                        End If
                        ' NC_old is cleared before each circuit loop, so the first count of a new
                        ' row count or geometry is not skipped.
                        If NC_old = NC Then
                            Continue For
                        End If
                        NC_old = NC

                        ' Fin spacings are handled in tenths, so FsMax 3.2 and FsMin 2.5 give a
                        ' loop from 32 down to 25, widest spacing first.
                        FsMaxCiclo = CSng(IIf(FsMax > FsMaxGeom, FsMaxGeom * 10, FsMax * 10))
                        FsMinCiclo = CSng(IIf(FsMin < FsMinGeom, FsMinGeom * 10, FsMin * 10))

                        For FinSpa = FsMaxCiclo To FsMinCiclo Step -1
                            ' Only the listed spacings, 14 to 50 in tenths, are rated. The loop
                            ' from 32 down to 25 therefore rates 32, 30, 28 and 25.
                            If FinSpa <> 14 And FinSpa <> 15 And FinSpa <> 16 And FinSpa <> 17 And FinSpa <> 18 And
                               FinSpa <> 19 And FinSpa <> 20 And FinSpa <> 21 And FinSpa <> 23 And FinSpa <> 25 And
                               FinSpa <> 28 And FinSpa <> 30 And FinSpa <> 32 And FinSpa <> 36 And FinSpa <> 38 And
                               FinSpa <> 40 And FinSpa <> 42 And FinSpa <> 45 And FinSpa <> 48 And FinSpa <> 50 Then
                                Continue For
                            End If

                            ' First rating at the nominal length. Only a result of -1 goes on, and
                            ' the water flow Qw from this call picks the allowances below.
                            EsitoCalcolo = CalcHEAT_Vallevan(True, Geiletta, GeominCiclo, Dtot_ * 1000, Ltot_ * 1000, NR, FinSpa / 10, NC, Opzione, Fins, InputFinThickness, TSA1, FlagQaVa, QaVa, TW1, FlagTuwQwVw, TuwQwVw, Glic, Altitude, Qa, Va, DPA, TSA2, PT1, Qw, VwDim, DPW, TuwDim, Lamina, SiglaBasic, Tpr1, Ausiliario)

                            If EsitoCalcolo = -1 Then
                                ' The Qw bands set three allowances whose sum is 120 up to 800,
                                ' 130 up to 3000, 150 up to 6000, 160 up to 9000, 180 up to 20000,
                                ' 190 up to 35000, 210 up to 55000 and 260 above. With
                                ' FlagHtotLtot True they come off Ltot to give the finned length,
                                ' so Qw 1200 and Ltot 1000 give 870 mm. The length is always taken
                                ' from Ltot, not from the previous Ltot_.
                                If FlagHtotLtot = True Then
                                    Select Case Qw
                                        Case Is <= 800
                                            Sovra1 = 40
                                            Sovra2 = 60
                                            Sovra3 = 20
                                            Ltot_ = Ltot - Sovra1 - Sovra2 - Sovra3
                                        Case Is <= 1500
                                            Sovra1 = 40
                                            Sovra2 = 60
                                            Sovra3 = 30
                                            Ltot_ = Ltot - Sovra1 - Sovra2 - Sovra3
                                        Case Is <= 3000
                                            Sovra1 = 40
                                            Sovra2 = 60
                                            Sovra3 = 30
                                            Ltot_ = Ltot - Sovra1 - Sovra2 - Sovra3
                                        Case Is <= 6000
                                            Sovra1 = 40
                                            Sovra2 = 70
                                            Sovra3 = 40
                                            Ltot_ = Ltot - Sovra1 - Sovra2 - Sovra3
                                        Case Is <= 9000
                                            Sovra1 = 40
                                            Sovra2 = 70
                                            Sovra3 = 50
                                            Ltot_ = Ltot - Sovra1 - Sovra2 - Sovra3
                                        Case Is <= 20000
                                            Sovra1 = 40
                                            Sovra2 = 80
                                            Sovra3 = 60
                                            Ltot_ = Ltot - Sovra1 - Sovra2 - Sovra3
                                        Case Is <= 35000
                                            Sovra1 = 40
                                            Sovra2 = 80
                                            Sovra3 = 70
                                            Ltot_ = Ltot - Sovra1 - Sovra2 - Sovra3
                                        Case Is <= 55000
                                            Sovra1 = 40
                                            Sovra2 = 90
                                            Sovra3 = 80
                                            Ltot_ = Ltot - Sovra1 - Sovra2 - Sovra3
                                        Case Else
                                            Sovra1 = 40
                                            Sovra2 = 100
                                            Sovra3 = 120
                                            Ltot_ = Ltot - Sovra1 - Sovra2 - Sovra3
                                    End Select
                                    Ltot_ /= 1000
                                Else
                                    ' Here Ltot stays the finned length, and the allowances are
                                    ' added to it to give the outer length LtotEsterna, so Qw 1200
                                    ' and Ltot 1000 give 1130. LtotEsterna is reported as L_ for
                                    ' the stored coil.
                                    Select Case Qw
                                        Case Is <= 800
                                            Sovra1 = 40
                                            Sovra2 = 60
                                            Sovra3 = 20
                                            LtotEsterna = Ltot + Sovra1 + Sovra2 + Sovra3
                                        Case Is <= 1500
                                            Sovra1 = 40
                                            Sovra2 = 60
                                            Sovra3 = 30
                                            LtotEsterna = Ltot + Sovra1 + Sovra2 + Sovra3
                                        Case Is <= 3000
                                            Sovra1 = 40
                                            Sovra2 = 60
                                            Sovra3 = 30
                                            LtotEsterna = Ltot + Sovra1 + Sovra2 + Sovra3
                                        Case Is <= 6000
                                            Sovra1 = 40
                                            Sovra2 = 70
                                            Sovra3 = 40
                                            LtotEsterna = Ltot + Sovra1 + Sovra2 + Sovra3
                                        Case Is <= 9000
                                            Sovra1 = 40
                                            Sovra2 = 70
                                            Sovra3 = 50
                                            LtotEsterna = Ltot + Sovra1 + Sovra2 + Sovra3
                                        Case Is <= 20000
                                            Sovra1 = 40
                                            Sovra2 = 80
                                            Sovra3 = 60
                                            LtotEsterna = Ltot + Sovra1 + Sovra2 + Sovra3
                                        Case Is <= 35000
                                            Sovra1 = 40
                                            Sovra2 = 80
                                            Sovra3 = 70
                                            LtotEsterna = Ltot + Sovra1 + Sovra2 + Sovra3
                                        Case Is <= 55000
                                            Sovra1 = 40
                                            Sovra2 = 90
                                            Sovra3 = 80
                                            LtotEsterna = Ltot + Sovra1 + Sovra2 + Sovra3
                                        Case Else
                                            Sovra1 = 40
                                            Sovra2 = 100
                                            Sovra3 = 120
                                            LtotEsterna = Ltot + Sovra1 + Sovra2 + Sovra3
                                    End Select
                                    Ltot_ = Ltot / 1000
                                End If

                                ' Second rating at the adjusted length. The target test below
                                ' reads PT1, TSA2 and DPW after this call.
                                EsitoCalcolo = CalcHEAT_Vallevan(True, Geiletta, GeominCiclo, Dtot_ * 1000, Ltot_ * 1000, NR, FinSpa / 10, NC, Opzione, Fins, InputFinThickness, TSA1, FlagQaVa, QaVa, TW1, FlagTuwQwVw, TuwQwVw, Glic, Altitude, Qa, Va, DPA, TSA2, PT1, Qw, VwDim, DPW, TuwDim, Lamina, SiglaBasic, Tpr1, Ausiliario)

                                ' Mode 0 needs a capacity PT1 of at least QtotTua, and mode 1
                                ' needs a TSA2 of at least QtotTua. Both modes need DPW no higher
                                ' than MaxDPW. A coil that passes jumps to label 710, leaving the
                                ' rest of this minor code unrated.
                                Select Case FlagQtotTua
                                    Case 0 'Requested capacity
                                        If PT1 >= QtotTua And DPW <= MaxDPW Then
                                            ' The coil code is SiglaBasic, then " WXX ", then
                                            ' two-digit Tpr1, NR and FinSpa, a four-digit length
                                            ' in mm, and two-digit NC followed by the fin letter.
                                            ' For example, Tpr1 16, NR 4, FinSpa 25, length 870,
                                            ' NC 5 and fins "A" give "... WXX 16 04 25 0870 05A".
                                            SiglaCiclo = SiglaBasic & " WXX " & Format(Tpr1, "00 ") & Format(NR, "00 ") & Format(FinSpa, "00 ") & Format(Ltot_ * 1000, "0000 ") & Format(NC, "00") & Fins

                                            ' SpessoreFin is set only when P_enabled is non-zero:
                                            ' 40 for the listed codes and 30 otherwise. Otherwise
                                            ' it keeps its earlier value, which is 0 until set,
                                            ' and that value goes to SpallaCurve_ and
                                            ' SpallaForcine_. PriceListValue is 0 in both
                                            ' branches.
                                            If P_enabled <> 0 Then
                                                If SiglaBasic = "1026" Or SiglaBasic = "1226" Or SiglaBasic = "1235" Or SiglaBasic = "1235S" Then
                                                    SpessoreFin = 40
                                                Else
                                                    SpessoreFin = 30
                                                End If
                                                CoperchioMedio = (CoperchioSuperioreSingolo + CoperchioInferioreSingolo) / 2
                                                PriceListValue = 0
                                            Else
                                                PriceListValue = 0
                                            End If

                                            ' Marks success. From here on, range messages no
                                            ' longer overwrite InfoError, and the exit path rates
                                            ' and reports the stored coil.
                                            Risultato = -1

                                            ' PriceListValue is always 0 here, so the first
                                            ' accepted coil sets SinglePriceBest to 0. Every later
                                            ' accepted coil then fails the non-zero test, so the
                                            ' first coil in search order is the one kept.
                                            If SinglePriceBest <> 0 And SinglePriceBest > PriceListValue Then
                                                Sigla_ = SiglaBasic & " WXX " & Format(Tpr1, "00 ") & Format(NR, "00 ") & Format(FinSpa, "00 ") & Format(Ltot_ * 1000, "0000 ") & Format(NC, "00") & Fins
                                                SinglePriceBest = PriceListValue
                                                Geiletta_ = Geiletta
                                                Geomin_ = GeominCiclo
                                                Qa1_ = Qa
                                                Va_ = Va
                                                DPA_ = DPA
                                                TSA2_ = TSA2
                                                PT1_ = PT1
                                                QW_ = Qw
                                                VW_ = VwDim
                                                DPW_ = DPW
                                                TW2_ = TuwDim
                                                Geom_ = SiglaBasic
                                                Tpr1_ = Tpr1
                                                NR_ = NR
                                                FinSpa_ = FinSpa
                                                NC_ = NC
                                                ' The finned height in mm, from Tpr1 tubes at the
                                                ' tube pitch, rounded into an Integer. The final
                                                ' rating uses it as the coil height.
                                                A1_ = Tpr1_ * PassoTubi * 1000
                                                SpallaCurve_ = SpessoreFin
                                                SpallaForcine_ = SpessoreFin
                                                CoperchioSup_ = CoperchioSuperioreSingolo
                                                CoperchioInf_ = CoperchioInferioreSingolo
                                                LtotBest = LtotEsterna
                                                Ltot_best = Ltot_
                                                Ttot_ = Lunmax
                                                ' The header size is a numeric string used for both
                                                ' inlet and outlet, and Val reads it for the
                                                ' placement below.
                                                TiE = HeaderSize(NC_)
                                                Tp = TiE
                                                ' If the row span is narrower than the two headers
                                                ' together, the headers are centred in the depth;
                                                ' otherwise the row span is centred. With depth 130,
                                                ' a row span of 64.95 and header "35", 64.95 < 70
                                                ' gives X1_ = (130 - 70) / 2 + 17.5 = 47.5.
                                                If ((NR_ - 1) * PassoRanghi < Val(Tp) + Val(TiE)) Then
                                                    X1_ = (Ttot_ - Val(Tp) - Val(TiE)) / 2 + Val(Tp) / 2
                                                Else
                                                    X1_ = (Ttot_ - (NR_ - 1) * PassoRanghi) / 2
                                                End If
                                                X2_ = X1_
                                                ' Connection heights are a cover plus half a header,
                                                ' rounded up, so a bottom cover of 60 with header 35
                                                ' gives 78.
                                                Y1_ = Ceiling(CoperchioInf_ + CDbl(Tp) / 2)
                                                Y2_ = Ceiling(CoperchioSup_ + CDbl(TiE) / 2)
                                                DiaIn_ = TiE
                                                DiaOut_ = Tp
                                                GoTo 710
                                            End If

                                            ' A coil that met the target but was not stored also
                                            ' moves on to the next minor code.
                                            GoTo 710
                                        End If

                                    ' Works the same as mode 0, except that the leaving air
                                    ' temperature TSA2 is the target.
                                    Case 1 'Requested input air temperature
                                        If TSA2 >= QtotTua And DPW <= MaxDPW Then
                                            SiglaCiclo = SiglaBasic & " WXX " & Format(Tpr1, "00 ") & Format(NR, "00 ") & Format(FinSpa, "00 ") & Format(Ltot_ * 1000, "0000 ") & Format(NC, "00") & Fins

                                            If P_enabled <> 0 Then
                                                If SiglaBasic = "1026" Or SiglaBasic = "1226" Or SiglaBasic = "1235" Or SiglaBasic = "1235S" Then
                                                    SpessoreFin = 40
                                                Else
                                                    SpessoreFin = 30
                                                End If
                                                CoperchioMedio = (CoperchioSuperioreSingolo + CoperchioInferioreSingolo) / 2
                                                PriceListValue = 0
                                            Else
                                                PriceListValue = 0
                                            End If

                                            Risultato = -1

                                            If SinglePriceBest <> 0 And SinglePriceBest > PriceListValue Then
                                                Sigla_ = SiglaBasic & " WXX " & Format(Tpr1, "00 ") & Format(NR, "00 ") & Format(FinSpa, "00 ") & Format(Ltot_ * 1000, "0000 ") & Format(NC, "00") & Fins
                                                SinglePriceBest = PriceListValue
                                                Geiletta_ = Geiletta
                                                Geomin_ = GeominCiclo
                                                Qa1_ = Qa
                                                Va_ = Va
                                                DPA_ = DPA
                                                TSA2_ = TSA2
                                                PT1_ = PT1
                                                QW_ = Qw
                                                VW_ = VwDim
                                                DPW_ = DPW
                                                TW2_ = TuwDim
                                                Geom_ = SiglaBasic
                                                Tpr1_ = Tpr1
                                                NR_ = NR
                                                FinSpa_ = FinSpa
                                                NC_ = NC
                                                A1_ = Tpr1_ * PassoTubi * 1000
                                                SpallaCurve_ = SpessoreFin
                                                SpallaForcine_ = SpessoreFin
                                                LtotBest = LtotEsterna
                                                Ltot_best = Ltot_
                                                CoperchioSup_ = CoperchioSuperioreSingolo
                                                CoperchioInf_ = CoperchioInferioreSingolo
                                                Ttot_ = Lunmax
                                                TiE = HeaderSize(NC_)
                                                Tp = TiE
                                                If ((NR_ - 1) * PassoRanghi < Val(Tp) + Val(TiE)) Then
                                                    X1_ = (Ttot_ - Val(Tp) - Val(TiE)) / 2 + Val(Tp) / 2
                                                Else
                                                    X1_ = (Ttot_ - (NR_ - 1) * PassoRanghi) / 2
                                                End If
                                                X2_ = X1_
                                                Y1_ = Ceiling(CoperchioInf_ + CDbl(Tp) / 2)
                                                Y2_ = Ceiling(CoperchioSup_ + CDbl(TiE) / 2)
                                                DiaIn_ = TiE
                                                DiaOut_ = Tp
                                                GoTo 710
                                            End If

                                            GoTo 710
                                        End If
                                End Select
                            End If
                        Next FinSpa
                    Next NC
                Next NR
710:
            Next I_lolo2 'Geomin
720:
        Next I_lolo1 'Geometria

700:
        ' Reached by every validation jump and by the normal end of the loops.
        SinglePriceBest = 0
        ' Without an accepted coil the outputs are left as they are.
        If Risultato <> -1 Then Return CInt(Risultato)

        ' Clears any messages left by range checks that ran before the coil was accepted.
        InfoError = Nothing
        ' The accepted coil is rated once more, at its own length, and the outputs below come from
        ' this call.
        EsitoCalcolo = CalcHEAT_Vallevan(True, Geiletta_, Geomin_, A1_, Ltot_best * 1000, NR_, FinSpa_ / 10, NC_, Opzione, Fins, InputFinThickness, TSA1, FlagQaVa, QaVa, TW1, FlagTuwQwVw, TuwQwVw, Glic, Altitude, Qa, Va, DPA, TSA2, PT1, Qw, VwDim, DPW, TuwDim, Lamina, SiglaBasic, Tpr1, Ausiliario)
        ' The final rating used A1_, the tube count times the pitch in mm, as the height, together
        ' with the stored finned length Ltot_best.
        Qa1_ = Qa
        Va_ = Va
        DPA_ = DPA
        TSA2_ = TSA2
        PT1_ = PT1
        QW_ = Qw
        VW_ = VwDim
        DPW_ = DPW
        TW2_ = TuwDim
        Geom_ = SiglaBasic
        Tpr1_ = Tpr1
        ' With FlagHtotLtot True, L_ is the finned length. Otherwise both covers are added to A1_
        ' only after the final rating, so that rating saw the finned height; the result is an
        ' overall height such as 400 + 60 + 60 = 520, and L_ is the outer length with allowances.
        If FlagHtotLtot = True Then
            L_ = Ltot_best * 1000
        Else
            A1_ = A1_ + CoperchioSup_ + CoperchioInf_
            L_ = LtotBest
        End If
        ' TiE and Tp are set only when a coil is stored, so these are the header sizes of the kept
        ' coil.
        DiaIn_ = TiE
        DiaOut_ = Tp
        Lamin_ = Lamina
        ' Returns -1 when at least one coil met the target and 0 otherwise; InfoError is set by the
        ' input checks, or by a geometry limit when no coil was accepted.
        Return CInt(Risultato)

    End Function

End Class
