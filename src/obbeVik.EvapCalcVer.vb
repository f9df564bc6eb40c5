' Sweeps an evaporator coil design across four input ranges and lists one priced result row for
' each combination that calculates successfully. It reads the coil dimensions and the min/max/step
' ranges from the form and validates them, giving up by focusing the offending box. It then nests
' loops over air velocity, Tia, Uia and Te, and calls main.Calcola for every combination. Each
' success fills the shared main.Datiprezzo, is priced through main.CalcolaPrezzo.PriceSingle and
' is added as a row to lswVer. Option Compare Text makes every string test here case-insensitive,
' so "s" matches Fins = "S" and "1026r" matches "1026R".
Option Compare Text

Imports Spire.Doc

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole sweep: checks the inputs, confirms a non-standard fin thickness, clears and
    ''' refills lswVer, then enables the print and copy buttons only if at least one row was added.
    ''' </summary>
    Private Sub CalcEVAP_Vallevan()

        ' Result variables handed to the calculation call; after each call they are read back to
        ' build the list row.
        Dim Geter99 As Single
        Dim DeltaTK As Single
        Dim Dph3 As Single
        Dim Dph4 As Single
        Dim KappaEUK As Single
        Dim KappaAirFlow As Single
        Dim KappaDPR As Single
        Dim Dpsat As Single
        Dim DP As Single
        Dim DPK As Single
        Dim DR As Single
        Dim TurnScT As Single
        Dim Ret As Single
        Dim Geter11 As Single
        Dim Geom10 As Single
        Dim Geom12 As Single
        Dim Geom13 As Single

        Dim Esito As Integer

        Dim Altezza As Single
        Dim Lunghezza As Single
        Dim Ranghi As Single
        Dim Circuiti As Single
        Dim TubiSaltati As Single
        ' The four loop counters are Decimal, so a fractional step lands exactly on the bounds.
        ' For example, stepping 0.5 from 2 to 3 reaches 3 instead of drifting past it as Single
        ' could.
        Dim Ttub As Decimal
        Dim TiaMin As Single
        Dim TiaMax As Single
        Dim TiaStep As Single
        Dim Uaa As Decimal
        Dim UiaMin As Single
        Dim UiaMax As Single
        Dim UiaStep As Single
        Dim Tair As Decimal
        Dim AirVelMin As Single
        Dim AirVelMax As Single
        Dim AirVelStep As Single
        Dim Altitude As Integer
        Dim TSATE As Decimal
        Dim TeMin As Single
        Dim TeMax As Single
        Dim TeStep As Single
        Dim Tc As Single
        Dim Tsub As Single
        Dim Tsur As Single

        ' FinThickness is carried through the loops: each pass feeds the previous value into
        ' SetFinThicknessStd and stores what it returns.
        Dim FinThickness As Single = 0
        Dim TOC_Prezzo As Single = 0
        Dim TOC_Install_string1 As String
        Dim TOC_Install_string2 As String
        Dim TOC_reader_restart As String
        Dim Geter2 As Integer = 0

        ' These two values are read once and passed unchanged to every calculation in the sweep.
        Dim TOC_Txt1 As Single = Val(TextBox1.Text)
        Dim TOC_Txt2 As Single = Val(TextBox2.Text)

        Dim ManyY As Boolean = False

        Altezza = Val(txtH.Text)
        Lunghezza = Val(txtL.Text)
        FinThickness = Val(txtFinThicknessVerify.Text)

        ' Fin type "S" is refused for lengths above 2500, and nothing is calculated.
        If Fins = "S" And Lunghezza > 2500 Then
            txtL.Focus()
            Exit Sub
        End If

        Ranghi = Val(txtRow.Text)
        Circuiti = Val(txtCirc.Text)
        TubiSaltati = Val(txtUnusedTube.Text)

        TiaMin = Val(txtTiaMin.Text)
        TiaMax = Val(txtTiaMax.Text)
        TiaStep = Val(txtTiaStep.Text)
        ' A blank or zero step becomes 1, because a For loop with Step 0 would never advance. A
        ' blank max collapses the range to one value; for example, TiaMin 20 with an empty TiaMax
        ' runs once at 20.
        If TiaStep = 0 Then TiaStep = 1
        If TiaMax = 0 Then TiaMax = TiaMin

        UiaMin = Val(txtUiaMin.Text)
        UiaMax = Val(txtUiaMax.Text)
        UiaStep = Val(txtUiaStep.Text)
        If UiaStep = 0 Then UiaStep = 1
        If UiaMax = 0 Then UiaMax = UiaMin

        AirVelMin = Val(txtAirFlowVelMin.Text)
        AirVelMax = Val(txtAirFlowVelMax.Text)
        AirVelStep = Val(txtAirFlowVelStep.Text)
        If AirVelStep = 0 Then AirVelStep = 1
        If AirVelMax = 0 Then AirVelMax = AirVelMin

        ' CInt rounds the altitude to the nearest integer (banker's rounding) before the 0..3000
        ' inclusive check below.
        Altitude = CInt(Val(txtAltitude.Text))

        TeMin = Val(txtTeMin.Text)
        TeMax = Val(txtTeMax.Text)
        TeStep = Val(txtTeStep.Text)
        If TeStep = 0 Then TeStep = 1
        If TeMax = 0 Then TeMax = TeMin

        Tc = Val(txtTc.Text)
        Tsub = Val(txtTsub.Text)
        Tsur = Val(txtTsur.Text)

        If Altitude < 0 Or Altitude > 3000 Then
            txtAltitude.Focus()
            Exit Sub
        End If

        ' Rejects a step wider than the span; for example, min 20, max 25, step 10 focuses the
        ' step box. When min equals max, any step is allowed. A max below the min passes this
        ' check, but the positive-step loop then runs zero times.
        If TiaMax - TiaMin <> 0 And TiaStep > Math.Abs(TiaMax - TiaMin) Then
            txtTiaStep.Focus()
            Exit Sub
        End If

        If UiaMax - UiaMin <> 0 And UiaStep > Math.Abs(UiaMax - UiaMin) Then
            txtUiaStep.Focus()
            Exit Sub
        End If

        If AirVelMax - AirVelMin <> 0 And AirVelStep > Math.Abs(AirVelMax - AirVelMin) Then
            txtAirFlowVelStep.Focus()
            Exit Sub
        End If

        If TeMax - TeMin <> 0 And TeStep > Math.Abs(TeMax - TeMin) Then
            txtTeStep.Focus()
            Exit Sub
        End If

        Dim FinThicknessStd As Single = 0
        Dim ris As Integer = 0

        ' Called once before the loop so that the standard fin thickness can be compared with the
        ' entered one; it is called again on every pass.
        GetGeometricCharacteristics(Geometry, Geom10, Geom13, Geom, Geom12)

        FinThicknessStd = SetFinThicknessStd(Geom, Fins, FinSpa, 0)
        ' The prompt appears only when the entered thickness exceeds the standard. A language tag
        ' other than the four listed shows no prompt and leaves ris at 0, so the entered thickness
        ' is kept.
        If FinThicknessStd < FinThickness Then
            Select Case tsddbLanguage.Tag
                Case "IT"
                    ris = MsgBox("Spessore alette inserito non è quello standard!" & vbLf & vbLf & _
                                 "Si vuole continuare?", vbYesNo)
                Case "DE"
                    ris = MsgBox("Eingesetzte Lamellenwandstärke ist nicht Standard!" & vbLf & vbLf & _
                                 "Möchten Sie fortfahren?", vbYesNo)
                Case "FR"
                    ris = MsgBox("Epaisseur ailettes inséré n'est pas le standard!" & vbLf & vbLf & _
                                 "Voulez-vous continuer?", vbYesNo)
                Case "UK"
                    ris = MsgBox("Fin spacing entered is not standard!" & vbLf & vbLf & _
                                 "Do you want to continue?", vbYesNo)
            End Select
            ' Answering No does not stop the run. It only sets the thickness passed to
            ' SetFinThicknessStd in the loop to 0.
            If ris = vbNo Then FinThickness = 0

        End If

        ' Cleared first so the list holds only the rows of this sweep.
        lswVer.Items.Clear()

        ' The nesting order is air velocity outermost, then Tia, Uia and Te innermost, and rows
        ' appear in that order. The call count is the product of the range sizes; for example, 2
        ' velocities by 1 Tia by 1 Uia by 3 Te gives 6 calculations.
        For Tair = AirVelMin To AirVelMax Step AirVelStep

            For Ttub = TiaMin To TiaMax Step TiaStep

                For Uaa = UiaMin To UiaMax Step UiaStep

                    For TSATE = TeMin To TeMax Step TeStep

                        GetGeometricCharacteristics(Geometry, Geom10, Geom13, Geom, Geom12)

                        FinThickness = SetFinThicknessStd(Geom, Fins, FinSpa, FinThickness)
                        ' Writes the thickness actually used back to the form, so the box shows
                        ' the value of the last pass.
                        txtFinThicknessVerify.Text = FinThickness

                        ' Uaa is rounded by CInt here, so fractional Uia steps reach the
                        ' calculation as whole numbers. A return of -1 means success; any other
                        ' value is an error code handled below.
                        Esito = main.Calcola.CalcEVAP_Vallevan_ConAlfaI_e_KappaDPR_e_TEI(False, Geometry, Tube, _
                                                                                       Altezza, Lunghezza, FinSpa, _
                                                                                       Ranghi, CInt(Circuiti), CInt(TubiSaltati), Fins, FinThickness, _
                                                                                       Ttub, CInt(Uaa), Val(cboAirFlowVel.Tag), Tair, TSATE, Tc, Tsub, Tsur, _
                                                                                       CInt(Val(cboRefr.Tag)), Altitude, _
                                                                                       KappaAirFlow, KappaEUK, KappaDPR, Dpsat, DP, DPK, DR, TurnScT, Ret, Geter11, _
                                                                                       Geom, Tpr1, A1, Dph3, Dph4, DeltaTK, TOC_Txt1, TOC_Txt2, Val(txtKappaEvapDPR.Text), Geter99)

                        If Esito = -1 Then

                            ' The DPR value is scaled by a fin thickness and spacing factor before
                            ' it is displayed; the unscaled value is not kept.
                            KappaDPR = KappaDPR * DPAKappaSpessoreAletta(FinThickness, FinSpa)

                            Dim TOC_item As ListViewItem

                            ' main.Datiprezzo is shared state, overwritten for each successful
                            ' row. Its fields are passed into the price call and then read back
                            ' for the row columns.
                            With main.Datiprezzo
                                .TipoRefr = cboRefr.Text
                                .Geom = Geom
                                .Funzionamento = "E"
                                .Flusso = "O1"

                                .TubiPerRango = Tpr1
                                .Ranghi = CInt(Ranghi)
                                .TubiSaltati = CInt(TubiSaltati)
                                ' Fin spacing is multiplied by ten for pricing; for example, 2.1
                                ' becomes 21.
                                .PassoAlette = FinSpa * 10
                                .Lunghezza = CInt(Lunghezza)
                                .Circuiti = CInt(Circuiti)
                                .Circuitazioni = 1

                                .FinsType = Fins
                                .NumeroSpalle = 2
                                .NumeroCoperchi = 2
                                .NumeroConvogliatori = 0

                                .NumeroPiegheBatteria = 0
                                .SviluppoRanghi = "S"
                                .Spezzoni = 0

                                .SpessoreCurvette = 0
                                .SpessoreTelaio = 2

                                ' Frame depth is 40 plus rows times Geom12, rounded up to the next
                                ' multiple of 10. For example, 4 rows with Geom12 = 26 gives 144,
                                ' which becomes 150.
                                .ProfonditaTelaio = CInt(Math.Ceiling((40 + Ranghi * Geom12) / 10) * 10)

                                ' Flange bend is 40 for the six listed geometries and 30 for all
                                ' others; the cover bend below uses the same rule.
                                .PiegaSpalla = IIf(Geom = "1026" Or Geom = "1026R" Or Geom = "1226" Or Geom = "1226R" Or Geom = "1235" Or Geom = "1235R", 40, 30)

                                .NumeroPiegheSpalle = 4

                                .PiegaCoperchio = IIf(Geom = "1026" Or Geom = "1026R" Or Geom = "1226" Or Geom = "1226R" Or Geom = "1235" Or Geom = "1235R", 40, 30)
                                .NumeroPiegheCoperchi = 4

                                ' Maps the frame material: Fe to "Z", Al to "AL", Cu to "CO", and
                                ' anything else to an empty string.
                                .MaterialeTelaio = IIf(cboMat.Text = "Fe", "Z", IIf(cboMat.Text = "Al", "AL", IIf(cboMat.Text = "Cu", "CO", "")))

                                ' Overwrites the integer value set above with a Double read
                                ' straight from the same textbox.
                                .TubiSaltati = CDbl(Val(txtUnusedTube.Text))

                                .FinsThickness = FinThickness

                                ' After this call the row reads .CollIn, .CollOut,
                                ' .FrameThickness, .TubeThickness, .FinsThickness, .SE and .VI,
                                ' plus the three string locals passed here.
                                TOC_Prezzo = main.CalcolaPrezzo.PriceSingle("ESTERO", 1, .TipoRefr, "", "NO", _
                                                          "Gabbia", "AUTO", 120, .Geom, .Funzionamento, _
                                                          .Flusso, .TubiPerRango, .Ranghi, .PassoAlette, _
                                                          .Lunghezza, .Circuiti, .Circuitazioni, .FinsType, FinThickness, .NumeroSpalle, .NumeroCoperchi, .NumeroConvogliatori, 0, "S", .Spezzoni, 0, .SpessoreTelaio, .ProfonditaTelaio, .PiegaSpalla, .NumeroPiegheSpalle, .PiegaCoperchio, .NumeroPiegheCoperchi, 0, .MaterialeTelaio, "P", "P", "P", "EMB", "No", 0, "NO", 0.15, "AUTO", 0, 0, 0, 1, "O", "M", 0.1, 0, 0, 0.15, "", "", "", "", "", "", "", "", "", "", .CollIn, .CollOut, TOC_Install_string1, .FrameThickness, TOC_Install_string2, .TubeThickness, TOC_reader_restart, .FinsThickness, .SE, .VI, Geter2)

                                ' With pricing disabled the price column shows 0. A negative
                                ' pressure drop is clamped to 0 for display only.
                                If P_enabled = False Then TOC_Prezzo = 0
                                If DP < 0 Then DP = 0

                                TOC_item = New ListViewItem(Format(TOC_Prezzo, "0"))

                                ' The second column shows the swept velocity when the third entry
                                ' of cboAirFlowVel is selected, and otherwise the value computed
                                ' by the calculation.
                                If cboAirFlowVel.SelectedIndex = 2 Then
                                    TOC_item.SubItems.Add(Format(Tair, "0"))
                                Else
                                    TOC_item.SubItems.Add(Format(KappaAirFlow, "0"))
                                End If

                                TOC_item.SubItems.Add(Format(KappaEUK, "0.00"))
                                TOC_item.SubItems.Add(Format(KappaDPR, "0"))
                                TOC_item.SubItems.Add(Format(Ttub, "0.0") & "/" & Format(Uaa, "0"))
                                TOC_item.SubItems.Add(Format(Dpsat, "0.0") & "/" & Format(DP, "0"))
                                TOC_item.SubItems.Add(Format(DPK, "0.00"))
                                TOC_item.SubItems.Add(Format(DR, "0.00"))
                                TOC_item.SubItems.Add(Format(TurnScT, "0"))
                                TOC_item.SubItems.Add(Format(TSATE, "0.0") & "/" & Format(Tsur, "0"))
                                TOC_item.SubItems.Add(Format(Tc, "0.0") & "/" & Format(Tsub, "0"))
                                TOC_item.SubItems.Add(Format(Ret, "0"))
                                ' DeltaTK is appended in brackets only when it is positive. For
                                ' example, 12 with 1.34 gives "12[1.3K]", with K written
                                ' literally.
                                If DeltaTK <= 0 Then
                                    TOC_item.SubItems.Add(Format(Geter11, "0"))
                                Else
                                    TOC_item.SubItems.Add(Format(Geter11, "0") & "[" & Format(DeltaTK, "0.0K") & "]")
                                End If
                                TOC_item.SubItems.Add(.CollIn)
                                TOC_item.SubItems.Add(.CollOut)
                                TOC_item.SubItems.Add(TOC_Install_string1)
                                TOC_item.SubItems.Add(Format(.FrameThickness, "0.0"))
                                TOC_item.SubItems.Add(TOC_Install_string2)
                                TOC_item.SubItems.Add(Format(.TubeThickness, "0.00"))
                                TOC_item.SubItems.Add(TOC_reader_restart)
                                TOC_item.SubItems.Add(Format(.FinsThickness, "0.00"))
                                TOC_item.SubItems.Add(Format(.SE, ""))
                                TOC_item.SubItems.Add(Format(.VI, ""))
                                ' Overwritten on every successful row, so the label ends up
                                ' showing the internal volume of the last row.
                                lblVolInt.Text = Format(.VI, "0.0")
                                TOC_item.SubItems.Add(Format(.ProfonditaTelaio, ""))
                                ' The two empty subitems keep the following columns aligned with
                                ' their headers.
                                TOC_item.SubItems.Add("")
                                TOC_item.SubItems.Add("")
                                TOC_item.SubItems.Add(Format(Dph3, "0"))
                                TOC_item.SubItems.Add(Format(Dph4, "0"))
                                lswVer.Items.AddRange(New ListViewItem() {TOC_item})

                                ' Records that at least one combination succeeded; this decides
                                ' the button states after the loops.
                                ManyY = True

                            End With

                        Else

                            ' Each error code moves focus to the input it refers to, and codes 9
                            ' and 13 both go to txtTeMin. Codes not listed change nothing. The
                            ' loops continue after a failure, so later combinations are still
                            ' calculated.
                            Select Case Esito
                                Case 0
                                    cboAirFlowVel.Focus()
                                Case 1
                                    cboRefr.Focus()
                                Case 2
                                    txtH.Focus()
                                Case 3
                                    txtL.Focus()
                                Case 4
                                    txtRow.Focus()
                                Case 5
                                    txtCirc.Focus()
                                Case 6
                                    txtUnusedTube.Focus()
                                Case 7
                                    txtAirFlowVelMin.Focus()
                                Case 8
                                    txtUiaMin.Focus()
                                Case 9
                                    txtTeMin.Focus()
                                Case 10
                                    txtTsur.Focus()
                                Case 11
                                    txtTsub.Focus()
                                Case 12
                                    txtTc.Focus()
                                Case 13
                                    txtTeMin.Focus()
                                Case 14
                                    txtTiaMin.Focus()
                                Case 100
                                    cmdCalc.Focus()
                            End Select

                        End If
                    Next TSATE
                Next Uaa
            Next Ttub
        Next Tair

        ' Printing and copying are available only when this run produced at least one row.
        If ManyY Then
            cboPrintLanguage.Enabled = True
            cmdSendToPrinter.Enabled = True
            cmdCopy.Enabled = True

        Else
            cboPrintLanguage.Enabled = False
            cmdSendToPrinter.Enabled = False
            cmdCopy.Enabled = False
        End If

        ' Runs after every completed sweep, so focus returns to the calculate button even if an
        ' error code had moved it elsewhere.
        cmdCalc.Focus()

    End Sub

End Class
