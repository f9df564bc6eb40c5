' Searches for a water coil layout that cools the air to a requested capacity or outlet air
' temperature without passing a water pressure-drop limit, and returns its size, performance and
' drawing positions through the ByRef parameters. Each input is checked first; a bad value sets
' InfoError and makes the function return 0. Nested loops then walk tube diameter, code, row
' count, circuit count and fin spacing. GeometricCharacteristics gives the limits for each
' diameter and code, and CalcCOOL_Vallevan gives the thermal result for each layout. The first
' layout that passes is kept, and at Handler it is calculated once more so the outputs match it,
' and -1 is returned. HeaderSize turns the kept circuit count into the size of both headers.
Option Compare Text
Imports System.Runtime.InteropServices
Imports Spire.Doc
Partial Public Class obbeVikDLL


    Function CalcCOOL_DIM_Vallevan(
        ByVal P_enabled As Single,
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
        ByVal UMREL1 As Single,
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
        ByRef Uua_ As Single,
        ByRef PT1_ As Single,
        ByRef PT2_ As Single,
        ByRef Deum_ As Single,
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
        ByRef Lamin_ As String
        ) As Integer

        'P_enabled 0/1 spalle assemblate nel prezzo
        Dim Esito As Single
        ' CONTROLLO holds what CalcCOOL_Vallevan returns; -1 is the only value this code treats as
        ' success.
        Dim CONTROLLO As Single
        ' Both flags are filled by GeometricCharacteristics for each row count and steer the
        ' loops: FlagCAL leaves the row loop and FlagMANIF skips the whole diameter.
        Dim FlagCAL, FlagMANIF As Boolean
        Dim DescrConstr, DescrFinsL As String
        Dim Qa, Va As Single
        Dim BIPASS As Integer
        Dim Tuw, QW, VelQW As Single
        Dim QWcal, DPW As Single
        Dim Qa1, DPA, TSA2, Uua, PT1, PT2, Deum As Single
        Dim Lamatr_ As String
        Dim Geom As String
        Dim Tpr1 As Integer
        Dim NRout As Integer
        Dim PassoTubi, TubeDia As Single
        Dim NL, LaminMin, LaminMax, LunghMin, LunghMax As Integer
        Dim InfFsp, Scamb As Single
        Dim DENT_U, TUBO_U As String
        Dim DIDSel As String
        Dim I1, I2 As Integer
        Dim NomeDia, DID As String
        Dim NR As Integer
        Dim I As Integer
        Dim N1 As Integer
        Dim L1 As Single
        Dim MP As Single
        Dim NL1 As Single
        ' All coil sizes here are in metres inside the loops and are multiplied by 1000 when
        ' passed on or compared with the millimetre limits.
        Dim H_Coil, W_COIL, W_COIL_best, HTOT_Esterna, W_COIL_ext, BestLungh As Single
        Dim TtotCalc As Single
        Dim MANIFOLD1, MANIFOLD2 As Single
        Dim FM_, FS_, FM1 As Single
        Dim Alluminio40, Alluminio60, Alluminio20 As Integer
        Dim SpForcine, TUBI_CE, PREZZO_CE As Single
        Dim Sigla_1 As String

        ' ----------------------------------------------
        ' ## Inizializzazione variabili
        ' ----------------------------------------------
        ' -------------------
        ' Varibili di inp/out
        InfoError = Nothing
        ' The starting value is above any price, so the first layout that passes is always
        ' recorded. Handler resets it to zero before every return.
        SinglePriceBest = 999999

        ' Index 0 of both arrays is never filled; the loops start at LBound + 1, so only indexes 1
        ' to 6 and 1 to 5 are tried.
        Dim aDIA(6) As String
        Dim aDID(5) As String
        aDIA(1) = "12"
        aDIA(2) = "17"
        aDIA(3) = "22"
        aDIA(4) = "25"
        aDIA(5) = "26"
        aDIA(6) = "35"
        aDID(1) = "05"
        aDID(2) = "07"
        aDID(3) = "08"
        aDID(4) = "10"
        aDID(5) = "12"

        'FATTORE AUMENTO SUPERFICE = 0.15
        Dim ParIncSup As Single = IIf(TipoCliente = "FENVIBEX" Or TipoCliente = "GALTAREN", 0.15, 0.15)

        'SE FLAG=0, SI VUOLE LA PORTATA IN FUNZIONE DI Qa VALORE IN INPUT e Va=0m/s
        'SE FLAG=1, SI VUOLE LA PORTATA IN FUNZIONE DI Va VALORE IN INPUT IN m/s e Qa=0
        'SE FLAG=2, SI VUOLE LA PORTATA IN FUNZIONE DI Qa VALORE IN INPUT e Va=0m/s
        Select Case FlagQaVa
            ' Modes 0 and 2 both treat QaVa as an hourly flow and divide by 3600 to get a
            ' per-second value. Mode 1 takes it as a velocity. Any other value, including a
            ' fraction such as 0.5, falls to Case Else and ends the call with 0.
            Case 0
                Qa = QaVa / 3600
                Va = 0.0#
            Case 1
                Qa = 0.0#
                Va = QaVa
            Case 2
                Qa = QaVa / 3600
                Va = 0.0#
            Case Else
                Esito = 0.0#
                InfoError = "Value of Flag Air flow or Air velocity are uncorrect"
                GoTo Handler
        End Select
        'SE FLAG=0, SI VUOLE LA PORTATA IN FUNZIONE DI Qw VALORE IN INPUT E Vw=0,Tuw=0
        'SE FLAG=1, SI VUOLE LA PORTATA IN FUNZIONE DI Vw VALORE IN INPUT E Tuw=0,Qw=0
        'SE FLAG=2, SI VUOLE LA PORTATA IN FUNZIONE Tuw VALORE IN INPUT E Vw=0,Qw=0
        Select Case FlagTuwQwVw
            ' Only mode 0 fills Tuw from the input. The check on air inlet temperature against Tuw
            ' further down depends on this value, and it applies only in that mode.
            Case 0
                BIPASS = 1
                QW = 0.0#
                VelQW = 0.0#
                Tuw = TuwQwVw
            Case 1
                BIPASS = 0
                QW = TuwQwVw
                VelQW = 0.0#
                Tuw = 0.0#
            Case 2
                BIPASS = 0
                QW = 0.0#
                VelQW = TuwQwVw
                Tuw = 0.0#
            Case Else
                Esito = 0.0#
                InfoError = "Value of Flag Water flow or Water velocity ore Water output temperature are uncorrect"
                GoTo Handler
        End Select

        ' Only these four frame codes are accepted. The code only checks the value here; it is not
        ' used later in this function.
        Select Case FrameMaterial
            Case "Z", "AL", "CO", "IN" 'ACCIAIO INOX solo per quadro new model.
            Case Else
                Esito = 0.0#
                InfoError = "Value of frame material is uncorrect"
                GoTo Handler
        End Select

        ' A combined geometry code is split into a tube diameter and a code: for example "1026"
        ' becomes diameter "26" with code "10". An empty value leaves both unset, so every
        ' diameter and code is searched. Under Option Compare Text these matches ignore case, so
        ' "1235s" is accepted like "1235S".
        Select Case Geometria
            Case ""
            Case "0517"
                Geometria = "17"
                DIDSel = "05"
            Case "0722"
                Geometria = "22"
                DIDSel = "07"
            Case "0822"
                Geometria = "22"
                DIDSel = "08"
            Case "2522"
                Geometria = "22"
                DIDSel = "10"
            Case "1026"
                Geometria = "26"
                DIDSel = "10"
            Case "1226"
                Geometria = "26"
                DIDSel = "12"
            Case "1235"
                Geometria = "35"
                DIDSel = "12"
            Case "1235S"
                Geometria = "35"
                DIDSel = "12"
            Case Else
                Esito = 0.0#
                InfoError = "Values of geometry is uncorrect"
                GoTo Handler
        End Select

        ' Fin types are only checked here. Fins is then passed unchanged to
        ' GeometricCharacteristics and CalcCOOL_Vallevan and is appended to the selection code.
        Select Case Fins
            Case "A", "C", "I", "K", "P"
            Case "T"
            Case Else
                Esito = 0.0#
                InfoError = "Values of fins type are uncorrect"
                GoTo Handler
        End Select

        ' Negative covers are rejected because they would make the coil taller than the given
        ' total height and would give negative header offsets.
        If CopSup < 0.0# Then
            Esito = 0.0#
            InfoError = "Value upper cover uncorrect"
            GoTo Handler
        End If
        If CopInf < 0.0# Then
            Esito = 0.0#
            InfoError = "Value bottom cover uncorrect"
            GoTo Handler
        End If
        ' This applies only when Htot is the outer height. At least 100 must be left for the coil
        ' after both covers; for example, Htot 300 with covers 120 and 90 leaves 90 and is
        ' rejected.
        If FlagHtotLtot = True And (Htot - CopSup - CopInf) < 100 Then
            Esito = 0.0#
            InfoError = "Value total height - upper cover - bottom cover < 0"
            GoTo Handler
        End If
        Select Case FlagQtotTua
            Case 0.0#, 1.0#
            Case Else
                Esito = 0.0#
                InfoError = "Value Flag requested capacity or requested input air temperature uncorrect"
                GoTo Handler
        End Select
        ' In mode 0 QtotTua is a capacity that PT1 must reach. In mode 1 it is an outlet air
        ' temperature that TSA2 must not exceed.
        If FlagQtotTua = 0.0# And QtotTua <= 0.0# Then
            Esito = 0.0#
            InfoError = "Requested capacity <= 0"
            GoTo Handler
        End If
        ' This check applies only in mode 1 with water outlet temperature given (mode 0 of the
        ' water flag), because only then is Tuw known before the search.
        If FlagQtotTua = 1.0# And (FlagTuwQwVw = 0.0# And TSA1 <= Tuw) Then
            Esito = 0.0#
            InfoError = "Air input temperature <= Water output temperature"
            GoTo Handler
        End If
        ' Air must enter warmer than the water, whatever the flags are.
        If TSA1 <= TW1 Then
            Esito = 0.0#
            InfoError = "Air input temperature < Water input temperature"
            GoTo Handler
        End If
        If Glic < 0.0# Then
            Esito = 0.0#
            InfoError = "Glicol < 0"
            GoTo Handler
        End If
        If MaxDPW <= 0.0# Then
            Esito = 0.0#
            InfoError = "Max. water pressure drop <=0"
            GoTo Handler
        End If
        ' Altitude is limited to 0–3000 before it is passed on to CalcCOOL_Vallevan.
        If Altitude < 0 Or Altitude > 3000 Then
            Esito = 0.0#
            InfoError = "Altitude < 0m or > 3000m"
            GoTo Handler
        End If

        ' With Geometria empty every diameter is tried in array order. An unset DIDSel compares
        ' equal to an empty string in VB, so every code is tried as well.
        For I1 = LBound(aDIA) + 1 To UBound(aDIA)
            NomeDia = aDIA(I1)
            If Geometria <> "" And Geometria <> NomeDia Then GoTo nextVR0

            For I2 = LBound(aDID) + 1 To UBound(aDID)
                DID = aDID(I2)
                If DIDSel <> "" And DIDSel <> DID Then GoTo nextDID1

                '-----------------------CALCOLO DIMENSIONALE -------------------------------------
                '----------------------------------------------------------------------------------
                For NR = 1 To 24
                    ' Only row counts 1–6, 8, 9, 10, 12, 14, 16, 18, 20 and 24 are tried, in
                    ' rising order, so fewer rows are always tried first.
                    If NR = 7 Or NR = 11 Or NR = 13 Or NR = 15 Or NR = 17 Or NR = 19 Or NR = 21 Or NR = 22 Or NR = 23 Then GoTo nextNR
                    ' The limits come back for this diameter, code and fin type. They do not
                    ' depend on NR, yet they are fetched again for each row count.
                    GeometricCharacteristics(NomeDia, DID, Fins, Geom, PassoTubi, TubeDia, NL, LaminMin, LaminMax, LunghMin, LunghMax, Scamb, InfFsp, FlagCAL, FlagMANIF)
                    ' Exit For leaves the row loop and falls through nextDID1 to the next code.
                    If FlagCAL Then Exit For
                    If FlagMANIF Then GoTo nextVR0
                    ' Past the row limit of this code the search moves on to the next code.
                    If NR > NL Then GoTo nextDID1 'STOP
                    '----------------------------------------------------------
                    ' ## Calcolo della lunghezza della batteria
                    ' ----------------------------------------------------------
                    If (FlagHtotLtot) Then
                        ' When FlagHtotLtot is set, Htot and Ltot are outer sizes and the coil
                        ' height is what is left after the covers. Otherwise Htot is already the
                        ' coil height. For example, Htot 700 with covers 50 and 50 gives H_Coil
                        ' 0.6.
                        H_Coil = (Htot - CopSup - CopInf) / 1000
                        W_COIL = Ltot / 1000
                    Else
                        H_Coil = Htot / 1000
                        HTOT_Esterna = Htot + CopSup + CopInf
                        W_COIL = Ltot / 1000
                    End If
                    ' Like the checks below, this runs for each geometry. A size outside the
                    ' limits of this code moves on to the next code; its message stays only when
                    ' no layout has passed.
                    If (H_Coil * 1000 < LaminMin Or H_Coil * 1000 > LaminMax) Then
                        If Esito = 0.0# Then InfoError = "Coil height out of range"
                        GoTo nextDID1
                    End If
                    If (W_COIL * 1000 < LunghMin Or W_COIL * 1000 > LunghMax) Then
                        If Esito = 0.0# Then InfoError = "Coil lenght out of range"
                        GoTo nextDID1
                    End If
                    ' Scamb is the upper limit and InfFsp the lower limit for fin spacing for this
                    ' code. A requested range that reaches past either limit rejects the whole
                    ' code.
                    If (FsMax > Scamb) Then
                        If Esito = 0.0# Then InfoError = "Max. Fin spacing out of range"
                        GoTo nextDID1
                    End If
                    If (FsMin < InfFsp) Then
                        If Esito = 0.0# Then InfoError = "Min. Fin spacing out of range"
                        GoTo nextDID1
                    End If
                    ' This error stops the whole search, not just this code, and returns 0.
                    If FsMax < FsMin Then
                        Esito = 0.0#
                        InfoError = "Max. fin spacing < Min. fin spacing"
                        GoTo Handler
                    End If
                    ' Total depth is 40 plus one tube size per row, rounded up to the next 10. For
                    ' example, NR 3 with TubeDia 21.65 gives 104.95, which becomes 110.
                    TtotCalc = Math.Ceiling((40 + NR * TubeDia) / 10) * 10
                    ' The height is snapped down to a whole number of tube pitches. With H_Coil
                    ' 0.61 and PassoTubi 0.025, Int(24.4) gives 24 tubes per row and H_Coil
                    ' becomes 0.6.
                    NL1 = Int(H_Coil / PassoTubi)
                    H_Coil = NL1 * PassoTubi
                    If (FlagHtotLtot) Then
                        ' The height lost by snapping is split evenly between the two headers and
                        ' added to each cover. For example, Htot 710 with covers 50 and 50 and a
                        ' coil of 600 leaves 10, so each side is 55.
                        MANIFOLD1 = CopSup + (Htot - H_Coil * 1000 - CopSup - CopInf) / 2
                        MANIFOLD2 = CopInf + (Htot - H_Coil * 1000 - CopSup - CopInf) / 2
                    Else
                        ' Here Htot is the coil height itself, so only the snapped-off part is
                        ' split and added to the covers.
                        MANIFOLD1 = CopSup + (Htot - H_Coil * 1000) / 2
                        MANIFOLD2 = CopInf + (Htot - H_Coil * 1000) / 2
                    End If
                    '----------------------------------------------------------
                    N1 = 0
                    For I = 1 To Int(NL1 * NR / 2) Step 1
                        ' MP is the largest even tube count per circuit that fits. For 96 tubes
                        ' and I = 5: 96 / 5 / 2 = 9.6, which becomes 9 and then MP = 18.
                        MP = Int(NL1 * NR / I / 2) * 2
                        ' The tubes left over must be no more than I + 2 and fewer than MP. For 96
                        ' tubes, I = 5 leaves 6, which passes, while I = 7 gives MP 12 and leaves
                        ' 12, which fails. MP then becomes the exact ratio (19.2 for I = 5).
                        If (((NL1 * NR - MP * I) <= (I + 2)) And ((NL1 * NR - MP * I) < MP)) Then
                            MP = NL1 * NR / I
                            ' Each circuit needs at least 2 tubes for 1–4 rows, 4 for 5–8 rows, 6
                            ' for 9–12 rows, and so on up to 12 for 24 rows. The division is an
                            ' integer division.
                            If (MP >= ((NR - 1) \ 4 + 1) * 2) Then
                                If (N1 <> I) Then
                                    N1 = I
                                    ' Spacings are handled in tenths so that the loop can step by
                                    ' 1. For example, FsMax 2.5 gives a start of 25.
                                    FM_ = CSng(IIf((FsMax > Scamb), Scamb * 10, FsMax * 10))
                                    FS_ = CSng(IIf((FsMin < InfFsp), InfFsp * 10, FsMin * 10))
                                    ' The loop runs from the widest spacing down to the narrowest.
                                    ' The first spacing that passes ends the search for this code,
                                    ' so wider spacings win.
                                    For FM1 = FM_ To FS_ Step -1
                                        ' Only the tenth values 14–21, 23, 25, 28, 30, 32, 36, 38,
                                        ' 40, 42, 45, 48 and 50 are calculated. For a range of 2.5
                                        ' down to 1.8, that means 25, 23, 21, 20, 19 and 18.
                                        If (FM1 <> 14.0# And FM1 <> 15.0# And FM1 <> 16.0# And FM1 <> 17.0# And FM1 <> 18.0# And FM1 <> 19.0# And FM1 <> 20.0# And FM1 <> 21.0# And FM1 <> 23.0# And FM1 <> 25.0# And FM1 <> 28.0# And FM1 <> 30.0# And FM1 <> 32.0# And FM1 <> 36.0# And FM1 <> 38.0# And FM1 <> 40.0# And FM1 <> 42.0# And FM1 <> 45.0# And FM1 <> 48.0# And FM1 <> 50.0#) Then
                                            Continue For
                                        End If
                                        ' The first run uses the width as entered. Only its
                                        ' success and its QWcal are used, because QWcal chooses
                                        ' the width allowances below.
                                        CONTROLLO = CalcCOOL_Vallevan(
                                            True,
                                            NomeDia, DID, H_Coil * 1000, W_COIL * 1000, NR, FM1 / 10, I, L1, Fins, InputFinThickness, TSA1, UMREL1, FlagQaVa, QaVa, TW1, FlagTuwQwVw, TuwQwVw, Glic, Altitude,
                                            Qa1, Va, DPA, TSA2, Uua, PT1, PT2, Deum, QWcal, VelQW, DPW, Tuw, Lamatr_, Geom, Tpr1, NRout)
                                        If CONTROLLO = -1 Then
                                            If (FlagHtotLtot = True) Then
                                                ' QWcal chooses three allowances that are subtracted
                                                ' from the outer length Ltot. For example, QWcal
                                                ' 1000 gives 40 + 60 + 30 = 130, so Ltot 1000 leaves
                                                ' a coil width of 0.870. W_COIL keeps this reduced
                                                ' value for the next spacings until the next row
                                                ' count resets it.
                                                Select Case QWcal
                                                    Case Is <= 800.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 60
                                                        Alluminio20 = 20
                                                        W_COIL = Ltot - Alluminio40 - Alluminio60 - Alluminio20
                                                    Case Is <= 1500.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 60
                                                        Alluminio20 = 30
                                                        W_COIL = Ltot - Alluminio40 - Alluminio60 - Alluminio20
                                                    Case Is <= 3000.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 60
                                                        Alluminio20 = 30
                                                        W_COIL = Ltot - Alluminio40 - Alluminio60 - Alluminio20
                                                    Case Is <= 6000.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 70
                                                        Alluminio20 = 40
                                                        W_COIL = Ltot - Alluminio40 - Alluminio60 - Alluminio20
                                                    Case Is <= 9000.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 70
                                                        Alluminio20 = 50
                                                        W_COIL = Ltot - Alluminio40 - Alluminio60 - Alluminio20
                                                    Case Is <= 20000.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 80
                                                        Alluminio20 = 60
                                                        W_COIL = Ltot - Alluminio40 - Alluminio60 - Alluminio20
                                                    Case Is <= 35000.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 80
                                                        Alluminio20 = 70
                                                        W_COIL = Ltot - Alluminio40 - Alluminio60 - Alluminio20
                                                    Case Is <= 55000.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 90
                                                        Alluminio20 = 80
                                                        W_COIL = Ltot - Alluminio40 - Alluminio60 - Alluminio20
                                                    Case Else
                                                        Alluminio40 = 40
                                                        Alluminio60 = 100
                                                        Alluminio20 = 120
                                                        W_COIL = Ltot - Alluminio40 - Alluminio60 - Alluminio20
                                                End Select
                                                ' The allowances are in the same unit as Ltot, so
                                                ' the result goes back to metres only after the
                                                ' subtraction.
                                                W_COIL /= 1000
                                            Else
                                                ' Here Ltot is already the coil width, so the same
                                                ' allowances are added to give the outer length
                                                ' W_COIL_ext, and the coil width stays Ltot.
                                                Select Case QWcal
                                                    Case Is <= 800.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 60
                                                        Alluminio20 = 20
                                                        W_COIL_ext = Ltot + Alluminio40 + Alluminio60 + Alluminio20
                                                    Case Is <= 1500.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 60
                                                        Alluminio20 = 30
                                                        W_COIL_ext = Ltot + Alluminio40 + Alluminio60 + Alluminio20
                                                    Case Is <= 3000.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 60
                                                        Alluminio20 = 30
                                                        W_COIL_ext = Ltot + Alluminio40 + Alluminio60 + Alluminio20
                                                    Case Is <= 6000.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 70
                                                        Alluminio20 = 40
                                                        W_COIL_ext = Ltot + Alluminio40 + Alluminio60 + Alluminio20
                                                    Case Is <= 9000.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 70
                                                        Alluminio20 = 50
                                                        W_COIL_ext = Ltot + Alluminio40 + Alluminio60 + Alluminio20
                                                    Case Is <= 20000.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 80
                                                        Alluminio20 = 60
                                                        W_COIL_ext = Ltot + Alluminio40 + Alluminio60 + Alluminio20
                                                    Case Is <= 35000.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 80
                                                        Alluminio20 = 70
                                                        W_COIL_ext = Ltot + Alluminio40 + Alluminio60 + Alluminio20
                                                    Case Is <= 55000.0#
                                                        Alluminio40 = 40
                                                        Alluminio60 = 90
                                                        Alluminio20 = 80
                                                        W_COIL_ext = Ltot + Alluminio40 + Alluminio60 + Alluminio20
                                                    Case Else
                                                        Alluminio40 = 40
                                                        Alluminio60 = 100
                                                        Alluminio20 = 120
                                                        W_COIL_ext = Ltot + Alluminio40 + Alluminio60 + Alluminio20
                                                End Select
                                                W_COIL = Ltot / 1000
                                            End If
                                            ' The second run uses the adjusted width. Its PT1,
                                            ' TSA2 and DPW overwrite the first run's and are the
                                            ' values tested below.
                                            CONTROLLO = CalcCOOL_Vallevan(
                                                True,
                                                NomeDia, DID, H_Coil * 1000, W_COIL * 1000, NR, FM1 / 10, I, L1, Fins, InputFinThickness, TSA1, UMREL1, FlagQaVa, QaVa, TW1, FlagTuwQwVw, TuwQwVw, Glic, Altitude,
                                                Qa1, Va, DPA, TSA2, Uua, PT1, PT2, Deum, QWcal, VelQW, DPW, Tuw, Lamatr_, Geom, Tpr1, NRout)

                                            ' A negative result is clamped to zero before it can
                                            ' be copied to Uua_.
                                            If (Uua < 0.0#) Then Uua = 0
                                            ' FlagQtotTua was limited to 0 or 1 during validation,
                                            ' so one of these two cases always applies.
                                            Select Case FlagQtotTua
                                                Case 0.0#
                                                    ' The layout passes when its capacity reaches the
                                                    ' request and its water pressure drop stays within
                                                    ' the limit.
                                                    If PT1 >= QtotTua And DPW <= MaxDPW Then
                                                        ' The code string joins geometry, Tpr1, rows,
                                                        ' spacing in tenths, width in mm, circuits and fin
                                                        ' type. For example, "1026", 24, 4, 25, 0.870, 5 and
                                                        ' "A" give "1026 WXX 24 04 25 0870 05A".
                                                        Sigla_1 = Geom & " WXX " & Format(Tpr1, "00 ") & Format(NR, "00 ") & Format(FM1, "00 ") & Format(W_COIL * 1000, "0000 ") & Format(I, "00") & Fins
                                                        ' SpForcine is 40 for the 26 and 35 diameter codes
                                                        ' and 30 otherwise. It is set only when P_enabled is
                                                        ' non-zero; otherwise it keeps its earlier value.
                                                        If P_enabled <> 0 Then
                                                            If Geom = "1026" Or Geom = "1226" Or Geom = "1235" Or Geom = "1235S" Then
                                                                SpForcine = 40
                                                            Else
                                                                SpForcine = 30
                                                            End If

                                                            TUBI_CE = (MANIFOLD1 + MANIFOLD2) / 2
                                                            PREZZO_CE = 0.0#
                                                        Else
                                                            PREZZO_CE = 0.0#
                                                        End If

                                                        ' Esito = -1 marks that at least one layout has
                                                        ' passed. It also stops the range checks above from
                                                        ' replacing InfoError.
                                                        Esito = -1.0#
                                                        ' PREZZO_CE is zero here, so the first pass drops
                                                        ' SinglePriceBest to zero and every later pass fails
                                                        ' this test. The layout recorded is therefore the
                                                        ' first that passes in search order.
                                                        If SinglePriceBest <> 0.0# And SinglePriceBest > PREZZO_CE Then

                                                            '----------------------------------------------------------------------
                                                            '----------------------------------------- RIPORTATA LA SOLA BEST SELECTION
                                                            Sigla_ = Geom & " WXX " & Format(Tpr1, "00 ") & Format(NR, "00 ") & Format(FM1, "00 ") & Format(W_COIL * 1000, "0000 ") & Format(I, "00") & Fins
                                                            '----------------------------------------------------------------------

                                                            SinglePriceBest = PREZZO_CE

                                                            'VALORI PER VISUALIZZAZIONE DEI DATI IN FORM
                                                            DescrConstr = NomeDia
                                                            DescrFinsL = DID
                                                            ' Deum_ keeps the value copied here. The other
                                                            ' performance outputs are copied again after Handler
                                                            ' from the final run.
                                                            Qa1_ = Qa1
                                                            Va_ = Va
                                                            DPA_ = DPA
                                                            TSA2_ = TSA2
                                                            Uua_ = Uua
                                                            PT1_ = PT1
                                                            PT2_ = PT2
                                                            Deum_ = Deum
                                                            QW_ = QWcal
                                                            VW_ = VelQW
                                                            DPW_ = DPW
                                                            TW2_ = Tuw
                                                            Geom_ = Geom
                                                            Tpr1_ = Tpr1
                                                            NR_ = NR
                                                            FinSpa_ = FM1
                                                            NC_ = I
                                                            ' The width in metres is kept for the final run and
                                                            ' for L_ when FlagHtotLtot is set.
                                                            W_COIL_best = W_COIL
                                                            '###############################################################################################################################################
                                                            'DETERMINAZIONE APERTURA RICCIONI
                                                            A1_ = Tpr1_ * PassoTubi * 1000

                                                            ' Both outputs get the same value, chosen from the
                                                            ' geometry code above.
                                                            SpallaCurve_ = SpForcine
                                                            SpallaForcine_ = SpForcine
                                                            ' W_COIL_ext is set only when Ltot is the coil
                                                            ' width, and L_ uses BestLungh only in that mode.
                                                            BestLungh = W_COIL_ext
                                                            ' The covers returned are the cover inputs plus half
                                                            ' of the height lost by snapping, as worked out in
                                                            ' MANIFOLD1 and MANIFOLD2.
                                                            CoperchioSup_ = MANIFOLD1
                                                            CoperchioInf_ = MANIFOLD2

                                                            Ttot_ = TtotCalc
                                                            ' Inlet and outlet headers take the same size,
                                                            ' chosen by the number of circuits.
                                                            DENT_U = HeaderSize(NC_)
                                                            TUBO_U = DENT_U
                                                            '###############################################################################################################################################
                                                            'DETERMINAZIONE DELLE QUOTE X SUL DISEGNO

                                                            If (NR_ - 1) * TubeDia < Val(TUBO_U) + Val(DENT_U) Then X1_ = (Ttot_ - Val(TUBO_U) - Val(DENT_U)) / 2 + Val(TUBO_U) / 2 Else X1_ = (Ttot_ - (NR_ - 1) * TubeDia) / 2
                                                            X2_ = X1_
                                                            'DETERMINAZIONE DELLE QUOTE Y SUL DISEGNO
                                                            Y1_ = Math.Ceiling(CoperchioInf_ + CDbl(TUBO_U) / 2)
                                                            Y2_ = Math.Ceiling(CoperchioSup_ + CDbl(DENT_U) / 2)
                                                            DiaIn_ = DENT_U
                                                            DiaOut_ = TUBO_U
                                                        End If
                                                        ' After a pass the search moves to the next code.
                                                        ' The remaining spacings, circuit counts and row
                                                        ' counts for this code are not tried.
                                                        GoTo nextDID1
                                                    End If
                                                Case 1.0#
                                                    ' In outlet-temperature mode the layout passes when
                                                    ' the air leaves no warmer than the requested
                                                    ' temperature and the water pressure drop stays
                                                    ' within the limit. What happens after a pass is the
                                                    ' same as in capacity mode.
                                                    If TSA2 <= QtotTua And DPW <= MaxDPW Then
                                                        Sigla_1 = Geom & " WXX " & Format(Tpr1, "00 ") & Format(NR, "00 ") & Format(FM1, "00 ") & Format(W_COIL * 1000, "0000 ") & Format(I, "00") & Fins
                                                        If P_enabled <> 0 Then
                                                            If Geom = "1026" Or Geom = "1226" Or Geom = "1235" Or Geom = "1235S" Then
                                                                SpForcine = 40
                                                            Else
                                                                SpForcine = 30
                                                            End If

                                                            TUBI_CE = (MANIFOLD1 + MANIFOLD2) / 2
                                                            PREZZO_CE = 0.0#
                                                        Else
                                                            PREZZO_CE = 0.0#
                                                        End If

                                                        Esito = -1.0#
                                                        ' As in capacity mode, only the first layout that
                                                        ' passes is recorded.
                                                        If SinglePriceBest <> 0.0# And SinglePriceBest > PREZZO_CE Then

                                                            '----------------------------------------------------------------------
                                                            '----------------------------------------- RIPORTATA LA SOLA BEST SELECTION
                                                            Sigla_ = Geom & " WXX " & Format(Tpr1, "00 ") & Format(NR, "00 ") & Format(FM1, "00 ") & Format(W_COIL * 1000, "0000 ") & Format(I, "00") & Fins
                                                            '----------------------------------------------------------------------

                                                            SinglePriceBest = PREZZO_CE

                                                            'VALORI PER VISUALIZZAZIONE DEI DATI IN FORM
                                                            DescrConstr = NomeDia
                                                            DescrFinsL = DID
                                                            Qa1_ = Qa1
                                                            Va_ = Va
                                                            DPA_ = DPA
                                                            TSA2_ = TSA2
                                                            Uua_ = Uua
                                                            PT1_ = PT1
                                                            PT2_ = PT2
                                                            Deum_ = Deum
                                                            QW_ = QWcal
                                                            VW_ = VelQW
                                                            DPW_ = DPW
                                                            TW2_ = Tuw
                                                            Geom_ = Geom
                                                            Tpr1_ = Tpr1
                                                            NR_ = NR
                                                            FinSpa_ = FM1
                                                            NC_ = I
                                                            W_COIL_best = W_COIL
                                                            '###############################################################################################################################################
                                                            'DETERMINAZIONE APERTURA RICCIONI
                                                            A1_ = Tpr1_ * PassoTubi * 1000

                                                            SpallaCurve_ = SpForcine
                                                            SpallaForcine_ = SpForcine
                                                            BestLungh = W_COIL_ext
                                                            CoperchioSup_ = MANIFOLD1
                                                            CoperchioInf_ = MANIFOLD2

                                                            Ttot_ = TtotCalc
                                                            DENT_U = HeaderSize(NC_)
                                                            TUBO_U = DENT_U
                                                            '###############################################################################################################################################
                                                            'DETERMINAZIONE DELLE QUOTE X SUL DISEGNO

                                                            If (NR_ - 1) * TubeDia < Val(TUBO_U) + Val(DENT_U) Then X1_ = (Ttot_ - Val(TUBO_U) - Val(DENT_U)) / 2 + Val(TUBO_U) / 2 Else X1_ = (Ttot_ - (NR_ - 1) * TubeDia) / 2
                                                            X2_ = X1_
                                                            'DETERMINAZIONE DELLE QUOTE Y SUL DISEGNO
                                                            Y1_ = Math.Ceiling(CoperchioInf_ + CDbl(TUBO_U) / 2)
                                                            Y2_ = Math.Ceiling(CoperchioSup_ + CDbl(DENT_U) / 2)
                                                            DiaIn_ = DENT_U
                                                            DiaOut_ = TUBO_U
                                                        End If
                                                        ' After a pass the search moves on to the next code,
                                                        ' as in capacity mode.
                                                        GoTo nextDID1
                                                    End If
                                            End Select
                                        End If
                                    Next FM1
                                End If
                            End If
                        End If
                    Next I
' Skipped row counts jump here and continue with the next row count.
nextNR:
                Next NR
' A rejected code, a passing layout or FlagCAL leads here and moves to the next code.
nextDID1:
            Next I2
' FlagMANIF jumps here and skips every remaining code of the current diameter.
nextVR0:
        Next I1
' Validation errors arrive here with Esito at zero; the end of the search arrives here too.
Handler:

        ' Every return goes through this line, so SinglePriceBest always comes back as zero.
        SinglePriceBest = 0.0#
        ' Without a layout that passed, the outputs are left as they are.
        If Esito <> -1 Then Return CInt(Esito)

        ' Range messages left by rejected codes are cleared, because a layout has passed.
        InfoError = Nothing
        ' The calculation runs once more with the recorded diameter, code, height, rows, spacing,
        ' circuits and width, so the returned values come from that layout.
        CONTROLLO = CalcCOOL_Vallevan(
                True,
                DescrConstr, DescrFinsL, A1_, W_COIL_best * 1000, NR_, FinSpa_ / 10, NC_, L1, Fins, InputFinThickness, TSA1, UMREL1, FlagQaVa, QaVa, TW1, FlagTuwQwVw, TuwQwVw, Glic, Altitude,
                Qa1, Va, DPA, TSA2, Uua, PT1, PT2, Deum, QWcal, VelQW, DPW, Tuw, Lamatr_, Geom, Tpr1, NRout)
        'VALORI PER VISUALIZZAZIONE DEI DATI IN FORM
        Qa1_ = Qa1
        ' These outputs are overwritten with the final run's values, replacing those copied when
        ' the layout was recorded.
        Va_ = Va
        DPA_ = DPA
        TSA2_ = TSA2
        Uua_ = Uua
        PT1_ = PT1
        PT2_ = PT2
        QW_ = QWcal
        VW_ = VelQW
        DPW_ = DPW
        TW2_ = Tuw
        Geom_ = Geom
        Tpr1_ = Tpr1
        ' When Htot is the outer height, A1_ stays the coil height and L_ is the reduced coil
        ' width in mm.
        If (FlagHtotLtot = True) Then
            A1_ = A1_
            L_ = W_COIL_best * 1000
        Else
            ' Otherwise the returned height and length are outer sizes. For example, coil 600 plus
            ' covers 55 and 55 gives 710, and L_ is the width plus the allowances.
            A1_ = A1_ + CoperchioSup_ + CoperchioInf_
            L_ = BestLungh
        End If
        DiaIn_ = DENT_U
        DiaOut_ = TUBO_U
        ' Lamin_ comes from the final run, not from any of the search runs.
        Lamin_ = Lamatr_
        ' Esito is -1 here and is converted to the Integer return value.
        CalcCOOL_DIM_Vallevan = Esito
    End Function

    ' Both headers of a water coil take the size that its circuit count gives, as the form's own
    ' dimensioning sizes them: 3 circuits give 16 and 9 circuits give 28.
    Private Function HeaderSize(ByVal Circuits As Integer) As String
        ' Zero or negative counts give "16", and any count over 200 gives "146". The size is a
        ' numeric string, which callers turn into a number with Val or CDbl.
        Select Case Circuits
            Case Is <= 3 : Return "16"
            Case Is <= 8 : Return "22"
            Case Is <= 14 : Return "28"
            Case Is <= 21 : Return "35"
            Case Is <= 30 : Return "42"
            Case Is <= 50 : Return "54"
            Case Is <= 75 : Return "67"
            Case Is <= 110 : Return "76"
            Case Is <= 200 : Return "108"
            Case Else : Return "146"
        End Select
    End Function



End Class
