' Runs a sweep of heat-exchanger ratings over ranges taken from the form's inputs, and adds one
' priced result row to lswVer for each case that succeeds. Inputs are read and range-checked
' first. A rejected input moves focus to its control and jumps to the exit label before the
' previous results are cleared. The sweep nests air velocity, inlet air temperature and TWI, then
' an inner range whose meaning depends on the cboTuwFlowVel tag. Each inner step re-derives
' geometry and fin thickness, calls Calcola.CalcHEAT_Vallevan, and on a -1 result fills the shared
' Datiprezzo record before CalcolaPrezzo.PriceSingle prices it. Option Compare Text makes every
' string equality here (Fins, Geom, cboMat.Text) case-insensitive.
Option Compare Text

Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields
Imports System.Math

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    Private Sub CalcHEAT_Vallevan()
        ' CASE_A holds the return code of Calcola.CalcHEAT_Vallevan: -1 produces a row, and the
        ' other values pick which input gets focus.
        Dim CASE_A As Integer
        Dim H, L, Row, Circ, TubeUnused, TiaMin, TiaMax, TiaStep, AirFlowVelMIN, AirFlowVelMAX, AirFlowVelStep, RH1 As Single
        Dim Alt As Integer
        Dim TWIMIN, TWIMAX, TWIStep, DIFPMIN, DIFPMAX, DIFPStep, TSUCT, SCTMIN, SCTMAX, SCTStep, TuwGliCoeff As Single
        ' VELoMIN, p2, TEV, TEVi, DPw, TCON and DTSE, together with RH1 and TSUCT above, are
        ' passed into the calculation, and the row is built from their values as they stand after
        ' that call.
        Dim VELoMIN, p2, TEV, TEVi, DPw, TuwMode, TCON, DTSE, q As Single
        ' The loop counters are Decimal, so fractional steps such as 0.5 add up exactly over many
        ' iterations; the Single bounds are converted when each For starts.
        Dim Tia, AirFlowVel, TWI, DIFP, TuwFlowVel As Decimal
        Dim Messaggio As String
        Dim FinNumber, Interstice, SpalleRang As Single
        Dim FinThickness As Single = 0
        Dim PriceSingle As Single = 0
        Dim CASE_L As String = Nothing
        Dim CASE_M As String = Nothing
        Dim CASE_N As String = Nothing
        Dim CASE_O As String = Nothing
        Dim CASE_P As String = Nothing
        Dim CASE_Q As String = Nothing
        Dim CASE_R As String = Nothing
        Dim CASE_S As String = Nothing
        Dim CASE_T As String = Nothing
        Dim CASE_U As String = Nothing
        ' CASE_V, CASE_W and CASE_X go to PriceSingle next to the collector and thickness values,
        ' and are written into the row as they stand after that call.
        Dim CASE_V As String = Nothing
        Dim CASE_W As String = Nothing
        Dim CASE_X As String = Nothing
        ' Passed as the last argument of every PriceSingle call.
        Dim PRICE_PROGRESSIVE As Integer = 0
        ' Set as soon as one row is added; at the end it decides whether the print and copy
        ' controls are enabled.
        Dim PRICE_CALCULATION As Boolean = False

        ' Inizializzazione delle variabili necessarie per il calcolo dello scambiatore Vallevan 
        H = Val(txtH.Text)
        ' Val reads the leading number of the text and returns 0 for empty or non-numeric text, so
        ' a blank box becomes 0 here.
        L = Val(txtL.Text)
        ' L orizzontale <=2500
        If Fins = "S" And L > 2500 Then
            ' For fin type S (matched without regard to case) a length over 2500 focuses txtL and
            ' leaves before the result list is touched.
            txtL.Focus()
            GoTo EndCalcHEAT_Vallevan
        End If
        Row = Val(txtRow.Text)
        Circ = Val(txtCirc.Text)
        TubeUnused = Val(txtUnusedTube.Text)
        TiaMin = Val(txtTiaMin.Text)
        TiaMax = Val(txtTiaMax.Text)
        TiaStep = Val(txtTiaStep.Text)
        ' Every range is normalised the same way: a zero step becomes 1, and a zero maximum
        ' collapses the range to its minimum. For example, TiaMin 20 with TiaMax and TiaStep blank
        ' runs Tia = 20 once.
        If TiaStep = 0 Then TiaStep = 1
        If TiaMax = 0 Then TiaMax = TiaMin
        AirFlowVelMIN = Val(txtAirFlowVelMin.Text)
        AirFlowVelMAX = Val(txtAirFlowVelMAX.Text)
        AirFlowVelStep = Val(txtAirFlowVelStep.Text)
        If AirFlowVelStep = 0 Then AirFlowVelStep = 1
        If AirFlowVelMAX = 0 Then AirFlowVelMAX = AirFlowVelMIN
        ' Alt is an Integer, so Val's result is rounded on assignment; the check below accepts 0
        ' through 3000.
        Alt = Val(txtAltitude.Text)
        TWIMIN = Val(txtTwiMin.Text)
        TWIMAX = Val(txtTwiMax.Text)
        TWIStep = Val(txtTwiStep.Text)
        If TWIStep = 0 Then TWIStep = 1
        If TWIMAX = 0 Then TWIMAX = TWIMIN
        ' The SCT and DIFP ranges are read from the same three text boxes; TuwMode below decides
        ' which pair the inner loop uses, so either way it walks the same numbers.
        SCTMIN = Val(txtTuwFlowVelMin.Text)
        DIFPMIN = Val(txtTuwFlowVelMin.Text)
        SCTMAX = Val(txtTuwFlowVelMAX.Text)
        DIFPMAX = Val(txtTuwFlowVelMAX.Text)
        SCTStep = Val(txtTuwFlowVelStep.Text)
        DIFPStep = Val(txtTuwFlowVelStep.Text)
        If SCTStep = 0 Then SCTStep = 1
        If SCTMAX = 0 Then SCTMAX = SCTMIN
        If DIFPStep = 0 Then DIFPStep = 1
        If DIFPMAX = 0 Then DIFPMAX = DIFPMIN
        TuwGliCoeff = Val(txtGli.Text)
        FinThickness = Val(txtFinThicknessVerify.Text)

        ' Controllo dell'altitudine
        If Alt < 0 Or Alt > 3000 Then txtAltitude.Focus() : GoTo EndCalcHEAT_Vallevan

        ' Controllo dei passi
        If (TiaMAX - TiaMIN <> 0) And TiaStep > Math.Abs(TiaMAX - TiaMIN) Then txtTiaStep.Focus() : GoTo EndCalcHEAT_Vallevan
        ' A step check only applies when min and max differ. A step larger than the span (for
        ' example min 1, max 3, step 5) focuses the step box and exits.
        If (AirFlowVelMAX - AirFlowVelMIN <> 0) And AirFlowVelStep > Math.Abs(AirFlowVelMAX - AirFlowVelMIN) Then txtAirFlowVelStep.Focus() : GoTo EndCalcHEAT_Vallevan
        If (TWIMAX - TWIMIN <> 0) And TWIStep > Math.Abs(TWIMAX - TWIMIN) Then txtTwiStep.Focus() : GoTo EndCalcHEAT_Vallevan

        ' Tags 0 and 3 select the DIFP loop (TuwMode 1), and tags 1 and 2 select the SCT loop
        ' (TuwMode 0). Any other tag leaves TuwMode at its default of 0, so the SCT loop runs.
        Select Case cboTuwFlowVel.Tag
            Case 0, 3
                TuwMode = 1
            Case 1, 2
                TuwMode = 0
        End Select

        ' D1 receives the standard thickness for the current geometry, obtained by calling
        ' SetFinThicknessStd with a zero thickness; it only serves the comparison below.
        Dim D1 As Single = 0
        Dim response As Integer = 0

        ' Define geometric characteristics according to geometry 
        GetGeometricCharacteristics(Geometry, FinNumber, SpalleRang, Geom, Interstice)

        ' Adjust actual fins spacing and thickness to standard (according to geometry)
        D1 = SetFinThicknessStd(Geom, Fins, FinSpa, 0)


        ' Extra fin thickness warning
        If D1 < FinThickness Then
            ' The prompt appears only when the entered thickness exceeds the standard one. For a
            ' language tag outside these four, no box is shown and response stays 0, which is not
            ' vbNo, so the entered thickness is kept.
            Select Case tsddbLanguage.Tag
                Case "IT"
                    response = MsgBox("Spessore alette inserito non è quello standard!" & vbLf & vbLf & "Si vuole continuare?", vbYesNo)
                Case "DE"
                    response = MsgBox("Eingesetzte Lamellenwandstärke ist nicht Standard!" & vbLf & vbLf & "Möchten Sie fortfahren?", vbYesNo)
                Case "FR"
                    response = MsgBox("Epaisseur ailettes inséré n'est pas le standard!" & vbLf & vbLf & "Voulez-vous continuer?", vbYesNo)
                Case "UK"
                    response = MsgBox("Fin spacing entered is not standard!" & vbLf & vbLf & "Do you want to continue?", vbYesNo)
            End Select

            ' Answering No resets the thickness to 0, the same input that produced D1. The loop
            ' then lets SetFinThicknessStd choose the thickness.
            If response = vbNo Then
                ' Set Fin thickness to 0
                FinThickness = 0
            End If
        End If


        ' Start new calculation
        lswVer.Items.Clear()
        ' Messaggio starts empty, and the same variable is passed into every calculation call, so
        ' each row shows its text as it stands after that row's call.
        Messaggio = ""

        ' test aria
        For AirFlowVel = AirFlowVelMIN To AirFlowVelMAX Step AirFlowVelStep

            ' test TIA iniziale
            For Tia = TiaMIN To TiaMAX Step TiaStep

                ' The nesting is air velocity, then Tia, then TWI, then the inner water-side
                ' range, so rows come out grouped by air velocity first.
                For TWI = TWIMIN To TWIMAX Step TWIStep

                    Select Case TuwMode

                        ' In this branch the inner loop walks the SCT range, and the calculation
                        ' receives the combo's tag as the water-side mode with the loop value as
                        ' its input.
                        Case 0

                            ' salto tubo in tutti gli attacchi tubo
                            ' Circuitazione a salto
                            For TuwFlowVel = SCTMIN To SCTMAX Step SCTStep

                                ' Define geometric characteristics according to geometry 
                                GetGeometricCharacteristics(Geometry, FinNumber, SpalleRang, Geom, Interstice)

                                ' Adjust actual fins spacing and thickness to standard (according to geometry)
                                FinThickness = SetFinThicknessStd(Geom, Fins, FinSpa, FinThickness)

                                ' The standardised thickness is shown in the text box and kept in
                                ' FinThickness, so the next iteration passes this adjusted value
                                ' back into SetFinThicknessStd.
                                txtFinThicknessVerify.Text = FinThickness

                                ' Launch calculation
                                CASE_A = Calcola.CalcHEAT_Vallevan(False, Geometry, Tube, H, L, Row, FinSpa, Circ, TubeUnused, Fins, FinThickness,
                                                           Tia, Val(cboAirFlowVel.Tag), AirFlowVel, TWI, Val(cboTuwFlowVel.Tag), TuwFlowVel,
                                                           TuwGliCoeff, Alt, VELoMIN, RH1, p2, TEV, TEVi, TSUCT, TCON, DPw, DTSE, Messaggio, Geom, Tpr1, A1)
                                ' Only the -1 success code builds a priced row. Any other code
                                ' falls to the focus branch below, and the loop carries on with
                                ' the next value.
                                If CASE_A = -1 Then
                                    ' p2 is scaled by a factor computed from FinThickness and
                                    ' FinSpa before it goes into the row.
                                    p2 = p2 * (DPAKappaSpessoreAletta(FinThickness, FinSpa))

                                    ' Imposto i dati necessari per il calcolo del prezzo di non qualità per lo scambiatore calcolato
                                    Datiprezzo.TipoRefr = "ALTRO"
                                    ' Datiprezzo is one record reused across iterations; the
                                    ' fields below are overwritten for each successful case before
                                    ' the price call reads them.
                                    Datiprezzo.Geom = Geom
                                    Datiprezzo.Funzionamento = "W"
                                    Datiprezzo.Flusso = "O1"
                                    Datiprezzo.TubiPerRango = Tpr1
                                    Datiprezzo.Ranghi = Row
                                    Datiprezzo.TubiSaltati = TubeUnused
                                    ' PassoAlette is the fin spacing times 10; for example, FinSpa
                                    ' 2.1 gives 21.
                                    Datiprezzo.PassoAlette = FinSpa * 10
                                    Datiprezzo.Lunghezza = L
                                    Datiprezzo.Circuiti = Circ
                                    Datiprezzo.Circuitazioni = 1
                                    Datiprezzo.FinsType = Fins
                                    ' These counts, bends and the frame thickness are fixed for
                                    ' every case; only geometry, tubes, rows, length, circuits and
                                    ' fin data change between cases.
                                    Datiprezzo.NumeroSpalle = 2
                                    Datiprezzo.NumeroCoperchi = 2
                                    Datiprezzo.NumeroConvogliatori = 0
                                    Datiprezzo.NumeroPiegheBatteria = 0
                                    Datiprezzo.SpessoreCurvette = 0
                                    Datiprezzo.SpessoreTelaio = 2.0
                                    ' CollIn comes from the first band whose upper bound Circ does
                                    ' not exceed: Circ 10 gives 28, Circ 21 gives 35 and Circ 201
                                    ' gives 146. Circ is a Single, so 3.5 falls into the 22 band.
                                    Select Case Circ
                                        Case Is <= 3
                                            Datiprezzo.CollIn = 16
                                        Case Is <= 8
                                            Datiprezzo.CollIn = 22
                                        Case Is <= 14
                                            Datiprezzo.CollIn = 28
                                        Case Is <= 21
                                            Datiprezzo.CollIn = 35
                                        Case Is <= 30
                                            Datiprezzo.CollIn = 42
                                        Case Is <= 50
                                            Datiprezzo.CollIn = 54
                                        Case Is <= 75
                                            Datiprezzo.CollIn = 67
                                        Case Is <= 110
                                            Datiprezzo.CollIn = 76
                                        Case Is <= 200
                                            Datiprezzo.CollIn = 108
                                        Case Is > 200
                                            Datiprezzo.CollIn = 146
                                    End Select
                                    ' The outlet size is always set equal to the inlet size.
                                    Datiprezzo.CollOut = Datiprezzo.CollIn
                                    ' The depth is the row span plus both collector sizes, rounded
                                    ' up to the next multiple of 10. Example: Row 4, Interstice 25
                                    ' and CollIn 28 give 3*25+56 = 131, and Ceiling(13.1)*10 =
                                    ' 140.
                                    Datiprezzo.ProfonditaTelaio = Ceiling(((Row - 1) * Interstice + Val(Datiprezzo.CollIn) + Val(Datiprezzo.CollOut)) / 10) * 10
                                    ' This fallback only fires when the rounded depth is below
                                    ' CollIn+CollOut, which needs Row below 1; the depth then
                                    ' becomes that sum plus 30, rounded up. Example: Row 0,
                                    ' Interstice 25 and CollIn 28 give 40, which is below 56, so
                                    ' the depth becomes Ceiling(8.6)*10 = 90.
                                    If Datiprezzo.ProfonditaTelaio < Val(Datiprezzo.CollIn) + Val(Datiprezzo.CollOut) Then Datiprezzo.ProfonditaTelaio = Ceiling((Val(Datiprezzo.CollIn) + Val(Datiprezzo.CollOut) + 30) / 10) * 10
                                    ' The listed geometries get 40 for both bend values and every
                                    ' other geometry gets 30; under Option Compare Text a
                                    ' lowercase r suffix still matches.
                                    Datiprezzo.PiegaSpalla = IIf(Geom = "1026" Or Geom = "1026R" Or Geom = "1226" Or Geom = "1226R" Or Geom = "1235" Or Geom = "1235R", 40, 30)
                                    Datiprezzo.NumeroPiegheSpalle = 4
                                    Datiprezzo.PiegaCoperchio = IIf(Geom = "1026" Or Geom = "1026R" Or Geom = "1226" Or Geom = "1226R" Or Geom = "1235" Or Geom = "1235R", 40, 30)
                                    Datiprezzo.NumeroPiegheCoperchi = 4
                                    ' Fe maps to Z, Al to AL and Cu to CO; any other material text
                                    ' gives an empty string.
                                    Datiprezzo.MaterialeTelaio = IIf(cboMat.Text = "Fe", "Z", IIf(cboMat.Text = "Al", "AL", IIf(cboMat.Text = "Cu", "CO", "")))
                                    Datiprezzo.TubiSaltati = Val(txtUnusedTube.Text)
                                    ' The thickness used by the calculation is also the one priced
                                    ' and shown in the row.
                                    Datiprezzo.FinsThickness = FinThickness

                                    ' CALCOLO IL PREZZO
                                    PriceSingle = CalcolaPrezzo.PriceSingle("ESTERO", 1, Datiprezzo.TipoRefr, "", "NO", "Gabbia", "AUTO", 120, Datiprezzo.Geom,
                                         Datiprezzo.Funzionamento, Datiprezzo.Flusso, Datiprezzo.TubiPerRango, Datiprezzo.Ranghi, Datiprezzo.PassoAlette,
                                         Datiprezzo.Lunghezza, Datiprezzo.Circuiti, Datiprezzo.Circuitazioni, Datiprezzo.FinsType, FinThickness,
                                         Datiprezzo.NumeroSpalle, Datiprezzo.NumeroCoperchi, Datiprezzo.NumeroConvogliatori, 0, "S", Datiprezzo.Spezzoni, 0,
                                         Datiprezzo.SpessoreTelaio, Datiprezzo.ProfonditaTelaio, Datiprezzo.PiegaSpalla, Datiprezzo.NumeroPiegheSpalle,
                                         Datiprezzo.PiegaCoperchio, Datiprezzo.NumeroPiegheCoperchi, 0, Datiprezzo.MaterialeTelaio, "P", "P", "P", "EMB",
                                         "No", 0, "NO", 0.15, "AUTO", 0, 0, 0, 1, "O", "M", 0.1, 0, 0, 0.15, _
                                         "", "", "", "", "", "", "", "", "", "", Datiprezzo.CollIn, Datiprezzo.CollOut, CASE_V, Datiprezzo.FrameThickness, CASE_W, Datiprezzo.TubeThickness, CASE_X,
                                         Datiprezzo.FinsThickness, Datiprezzo.SE, Datiprezzo.VI, PRICE_PROGRESSIVE)

                                    ' With pricing disabled the case is still calculated and
                                    ' listed, but the price column shows 0.
                                    If P_enabled = False Then PriceSingle = 0

                                    ' The first column is the price rounded to whole units; the
                                    ' subitems then follow lswVer's fixed column order, so adding
                                    ' a column means changing both branches in step.
                                    Dim Riga As New ListViewItem(Format(PriceSingle, "0"))
                                    ' At combo index 2 the air velocity from the loop is shown;
                                    ' otherwise the VELoMIN value left by the calculation is
                                    ' shown.
                                    If cboAirFlowVel.SelectedIndex = 2 Then
                                        Riga.SubItems.Add(Format(AirFlowVel, "0"))
                                    Else
                                        Riga.SubItems.Add(Format(VELoMIN, "0"))
                                    End If
                                    Riga.SubItems.Add(Format(RH1, "0.00"))
                                    Riga.SubItems.Add(Format(p2, "0"))
                                    Riga.SubItems.Add(Format(Tia, "0.0"))
                                    Riga.SubItems.Add(Format(TEV, "0.0"))
                                    Riga.SubItems.Add(Format(TEVi, "0.00"))
                                    Riga.SubItems.Add(Format(TSUCT, "0"))
                                    Riga.SubItems.Add(Format(TCON, "0.00"))
                                    ' TWI and DTSE share one column as "TWI/DTSE", for example
                                    ' "45.0/5.0".
                                    Riga.SubItems.Add(Format(TWI, "0.0") & "/" & Format(DTSE, "0.0"))
                                    Riga.SubItems.Add(Format(TuwGliCoeff, "0"))
                                    Riga.SubItems.Add(Format(DPw, "0"))
                                    Riga.SubItems.Add(Datiprezzo.CollIn)
                                    Riga.SubItems.Add(Datiprezzo.CollOut)
                                    Riga.SubItems.Add(CASE_V)
                                    Riga.SubItems.Add(Format(Datiprezzo.FrameThickness, "0.0"))
                                    Riga.SubItems.Add(CASE_W)
                                    Riga.SubItems.Add(Format(Datiprezzo.TubeThickness, "0.00"))
                                    Riga.SubItems.Add(CASE_X)
                                    Riga.SubItems.Add(Format(Datiprezzo.FinsThickness, "0.00"))
                                    ' An empty format string gives the value's general form,
                                    ' unrounded.
                                    Riga.SubItems.Add(Format(Datiprezzo.SE, ""))
                                    Riga.SubItems.Add(Format(Datiprezzo.VI, ""))
                                    ' The label is overwritten on every successful row, so after
                                    ' the sweep it shows the last row's VI.
                                    lblVolInt.Text = Format(Datiprezzo.VI, "0.0")
                                    Riga.SubItems.Add(Format(Datiprezzo.ProfonditaTelaio, ""))
                                    Riga.SubItems.Add(Messaggio)
                                    ' Three empty subitems fill the remaining columns.
                                    Riga.SubItems.Add("")
                                    Riga.SubItems.Add("")
                                    Riga.SubItems.Add("")
                                    lswVer.Items.AddRange(New ListViewItem() {Riga})

                                    PRICE_CALCULATION = True

                                Else    ' Case <> -1
                                    ' Each failure code focuses the input it refers to, and codes
                                    ' not listed leave focus unchanged. The sweep does not stop,
                                    ' and the final cmdCalc.Focus after the loops takes focus
                                    ' back.
                                    If CASE_A = 0 Then cboAirFlowVel.Focus()
                                    If CASE_A = 1 Then cboTuwFlowVel.Focus()
                                    If CASE_A = 2 Then txtH.Focus()
                                    If CASE_A = 3 Then txtL.Focus()
                                    If CASE_A = 4 Then txtRow.Focus()
                                    If CASE_A = 5 Then txtCirc.Focus()
                                    If CASE_A = 6 Then txtUnusedTube.Focus()
                                    If CASE_A = 7 Then txtAirFlowVelMin.Focus()
                                    If CASE_A = 8 Then txtTuwFlowVelMin.Focus()
                                    If CASE_A = 9 Then txtTiaMin.Focus()
                                    If CASE_A = 10 Then txtGli.Focus()
                                    If CASE_A = 100 Then cmdCalc.Focus()
                                End If  ' Case = -1
                            Next  ' Temp. uscita acqua
                        ' In this branch the inner loop walks the DIFP range; the calculation
                        ' receives 0 as the water-side mode and q as its input.
                        Case 1

                            ' salto tubo in tutti gli attacchi tubo
                            ' sola circuitazione diretta
                            For DIFP = DIFPMIN To DIFPMAX Step DIFPStep

                                ' Only tags 0 and 3 reach this branch. Under tag 3, q is TWI minus
                                ' DIFP, so TWI 45 and DIFP 5 give 40; under tag 0, q is DIFP
                                ' itself.
                                If cboTuwFlowVel.Tag = 3 Then
                                    q = TWI - DIFP
                                Else
                                    q = DIFP
                                End If

                                ' Define geometric characteristics according to geometry 
                                GetGeometricCharacteristics(Geometry, FinNumber, SpalleRang, Geom, Interstice)

                                ' Adjust actual fins spacing and thickness to standard (according to geometry)
                                FinThickness = SetFinThicknessStd(Geom, Fins, FinSpa, FinThickness)

                                ' As in the SCT branch, the adjusted thickness is shown and
                                ' carried into the next iteration.
                                txtFinThicknessVerify.Text = FinThickness

                                ' Launch calculation
                                CASE_A = Calcola.CalcHEAT_Vallevan(False, Geometry, Tube, H, L, Row, FinSpa, Circ, TubeUnused, Fins, FinThickness,
                                                            Tia, Val(cboAirFlowVel.Tag), AirFlowVel, TWI, 0, q,
                                                            TuwGliCoeff, Alt, VELoMIN, RH1, p2, TEV, TEVi, TSUCT, TCON, DPw, DTSE, Messaggio, Geom, Tpr1, A1)

                                ' Success handling matches the SCT branch; only the water-side
                                ' arguments of the call above differ.
                                If CASE_A = -1 Then
                                    ' Same fin-thickness correction of p2 as in the SCT branch.
                                    p2 = p2 * (DPAKappaSpessoreAletta(FinThickness, FinSpa))

                                    ' Imposto i dati necessari per il calcolo del prezzo di non qualità per lo scambiatore calcolato
                                    Datiprezzo.TipoRefr = "ALTRO"
                                    ' The same Datiprezzo fill as in the SCT branch, field for
                                    ' field.
                                    Datiprezzo.Geom = Geom
                                    Datiprezzo.Funzionamento = "W"
                                    Datiprezzo.Flusso = "O1"
                                    Datiprezzo.TubiPerRango = Tpr1
                                    Datiprezzo.Ranghi = Row
                                    Datiprezzo.TubiSaltati = TubeUnused
                                    Datiprezzo.PassoAlette = FinSpa * 10
                                    Datiprezzo.Lunghezza = L
                                    Datiprezzo.Circuiti = Circ
                                    Datiprezzo.Circuitazioni = 1
                                    Datiprezzo.FinsType = Fins
                                    Datiprezzo.NumeroSpalle = 2
                                    Datiprezzo.NumeroCoperchi = 2
                                    Datiprezzo.NumeroConvogliatori = 0
                                    Datiprezzo.NumeroPiegheBatteria = 0
                                    Datiprezzo.SpessoreCurvette = 0
                                    Datiprezzo.SpessoreTelaio = 2.0
                                    ' Same circuit-count bands for the collector size as in the
                                    ' SCT branch.
                                    Select Case Circ
                                        Case Is <= 3
                                            Datiprezzo.CollIn = 16
                                        Case Is <= 8
                                            Datiprezzo.CollIn = 22
                                        Case Is <= 14
                                            Datiprezzo.CollIn = 28
                                        Case Is <= 21
                                            Datiprezzo.CollIn = 35
                                        Case Is <= 30
                                            Datiprezzo.CollIn = 42
                                        Case Is <= 50
                                            Datiprezzo.CollIn = 54
                                        Case Is <= 75
                                            Datiprezzo.CollIn = 67
                                        Case Is <= 110
                                            Datiprezzo.CollIn = 76
                                        Case Is <= 200
                                            Datiprezzo.CollIn = 108
                                        Case Is > 200
                                            Datiprezzo.CollIn = 146
                                    End Select
                                    Datiprezzo.CollOut = Datiprezzo.CollIn
                                    ' Same depth rounding and fallback as in the SCT branch.
                                    Datiprezzo.ProfonditaTelaio = Ceiling(((Row - 1) * Interstice + Val(Datiprezzo.CollIn) + Val(Datiprezzo.CollOut)) / 10) * 10
                                    If Datiprezzo.ProfonditaTelaio < Val(Datiprezzo.CollIn) + Val(Datiprezzo.CollOut) Then Datiprezzo.ProfonditaTelaio = Ceiling((Val(Datiprezzo.CollIn) + Val(Datiprezzo.CollOut) + 30) / 10) * 10
                                    Datiprezzo.PiegaSpalla = IIf(Geom = "1026" Or Geom = "1026R" Or Geom = "1226" Or Geom = "1226R" Or Geom = "1235" Or Geom = "1235R", 40, 30)
                                    Datiprezzo.NumeroPiegheSpalle = 4
                                    Datiprezzo.PiegaCoperchio = IIf(Geom = "1026" Or Geom = "1026R" Or Geom = "1226" Or Geom = "1226R" Or Geom = "1235" Or Geom = "1235R", 40, 30)
                                    Datiprezzo.NumeroPiegheCoperchi = 4
                                    Datiprezzo.MaterialeTelaio = IIf(cboMat.Text = "Fe", "Z", IIf(cboMat.Text = "Al", "AL", IIf(cboMat.Text = "Cu", "CO", "")))
                                    Datiprezzo.TubiSaltati = Val(txtUnusedTube.Text)
                                    Datiprezzo.FinsThickness = FinThickness

                                    ' CALCOLO IL PREZZO
                                    PriceSingle = CalcolaPrezzo.PriceSingle("ESTERO", 1, Datiprezzo.TipoRefr, "", "NO", "Gabbia", "AUTO", 120, Datiprezzo.Geom,
                                         Datiprezzo.Funzionamento, Datiprezzo.Flusso, Datiprezzo.TubiPerRango, Datiprezzo.Ranghi, Datiprezzo.PassoAlette,
                                         Datiprezzo.Lunghezza, Datiprezzo.Circuiti, Datiprezzo.Circuitazioni, Datiprezzo.FinsType, FinThickness,
                                         Datiprezzo.NumeroSpalle, Datiprezzo.NumeroCoperchi, Datiprezzo.NumeroConvogliatori, 0, "S", Datiprezzo.Spezzoni, 0,
                                         Datiprezzo.SpessoreTelaio, Datiprezzo.ProfonditaTelaio, Datiprezzo.PiegaSpalla, Datiprezzo.NumeroPiegheSpalle,
                                         Datiprezzo.PiegaCoperchio, Datiprezzo.NumeroPiegheCoperchi, 0, Datiprezzo.MaterialeTelaio, "P", "P", "P", "EMB",
                                         "No", 0, "NO", 0.15, "AUTO", 0, 0, 0, 1, "O", "M", 0.1, 0, 0, 0.15, _
                                         "", "", "", "", "", "", "", "", "", "", Datiprezzo.CollIn, Datiprezzo.CollOut, CASE_V, Datiprezzo.FrameThickness, CASE_W, Datiprezzo.TubeThickness, CASE_X,
                                         Datiprezzo.FinsThickness, Datiprezzo.SE, Datiprezzo.VI, PRICE_PROGRESSIVE)

                                    ' Disabled pricing shows 0 here as well.
                                    If P_enabled = False Then PriceSingle = 0

                                    ' Same column order as the SCT branch's row.
                                    Dim Riga As New ListViewItem(Format(PriceSingle, "0"))
                                    If cboAirFlowVel.SelectedIndex = 2 Then
                                        Riga.SubItems.Add(Format(AirFlowVel, "0"))
                                    Else
                                        Riga.SubItems.Add(Format(VELoMIN, "0"))
                                    End If
                                    Riga.SubItems.Add(Format(RH1, "0.00"))
                                    Riga.SubItems.Add(Format(p2, "0"))
                                    Riga.SubItems.Add(Format(Tia, "0.0"))
                                    Riga.SubItems.Add(Format(TEV, "0.0"))
                                    Riga.SubItems.Add(Format(TEVi, "0.00"))
                                    Riga.SubItems.Add(Format(TSUCT, "0"))
                                    Riga.SubItems.Add(Format(TCON, "0.00"))
                                    Riga.SubItems.Add(Format(TWI, "0.0") & "/" & Format(DTSE, "0.0"))
                                    Riga.SubItems.Add(Format(TuwGliCoeff, "0"))
                                    Riga.SubItems.Add(Format(DPw, "0"))
                                    Riga.SubItems.Add(Datiprezzo.CollIn)
                                    Riga.SubItems.Add(Datiprezzo.CollOut)
                                    Riga.SubItems.Add(CASE_V)
                                    Riga.SubItems.Add(Format(Datiprezzo.FrameThickness, "0.0"))
                                    Riga.SubItems.Add(CASE_W)
                                    Riga.SubItems.Add(Format(Datiprezzo.TubeThickness, "0.00"))
                                    Riga.SubItems.Add(CASE_X)
                                    Riga.SubItems.Add(Format(Datiprezzo.FinsThickness, "0.00"))
                                    Riga.SubItems.Add(Format(Datiprezzo.SE, ""))
                                    Riga.SubItems.Add(Format(Datiprezzo.VI, ""))
                                    ' The label again ends up showing the last row's VI.
                                    lblVolInt.Text = Format(Datiprezzo.VI, "0.0")
                                    Riga.SubItems.Add(Format(Datiprezzo.ProfonditaTelaio, ""))
                                    Riga.SubItems.Add(Messaggio)
                                    Riga.SubItems.Add("")
                                    Riga.SubItems.Add("")
                                    Riga.SubItems.Add("")
                                    lswVer.Items.AddRange(New ListViewItem() {Riga})

                                    PRICE_CALCULATION = True

                                Else    ' Case <> -1
                                    ' Same mapping of failure codes to focused inputs as in the
                                    ' SCT branch.
                                    If CASE_A = 0 Then cboAirFlowVel.Focus()
                                    If CASE_A = 1 Then cboTuwFlowVel.Focus()
                                    If CASE_A = 2 Then txtH.Focus()
                                    If CASE_A = 3 Then txtL.Focus()
                                    If CASE_A = 4 Then txtRow.Focus()
                                    If CASE_A = 5 Then txtCirc.Focus()
                                    If CASE_A = 6 Then txtUnusedTube.Focus()
                                    If CASE_A = 7 Then txtAirFlowVelMin.Focus()
                                    If CASE_A = 8 Then txtTuwFlowVelMin.Focus()
                                    If CASE_A = 9 Then txtTiaMin.Focus()
                                    If CASE_A = 10 Then txtGli.Focus()
                                    If CASE_A = 100 Then cmdCalc.Focus()
                                End If  ' Case = -1
                            Next  ' Temp. uscita acqua
                    End Select
                Next    ' Tri
            Next    ' Tie
        Next    ' Vel. aria frontale

        ' The print-language, print and copy controls depend only on this run: a sweep with no
        ' successful case disables them even if an earlier run had results.
        If PRICE_CALCULATION = True Then
            cboPrintLanguage.Enabled = True
            cmdSendToPrinter.Enabled = True
            cmdCopy.Enabled = True
        Else
            cboPrintLanguage.Enabled = False
            cmdSendToPrinter.Enabled = False
            cmdCopy.Enabled = False
        End If

        ' Focus always returns to the calculate button after the sweep.
        cmdCalc.Focus()

' Validation failures jump here, skipping the list clear and the control updates, so earlier
' results and control states stay as they were.
EndCalcHEAT_Vallevan:

        Exit Sub

    End Sub

End Class    ' FORM EuroCalc
