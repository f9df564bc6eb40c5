' Runs a condenser-coil verification sweep from the form's inputs. It reads the geometry, air and
' refrigerant fields, checks the ranges and steps, and then evaluates every combination of air
' velocity, inlet air temperature and condensing temperature. Each combination goes to
' main.Calcola.CalcCOND_Vallevan_ConAlfaI_e_KappaDPR. A result code of -1 fills the shared
' main.Datiprezzo, prices it through main.CalcolaPrezzo.PriceSingle and adds one row to lswVer,
' while other codes move focus to the related input. Option Compare Text makes the string
' comparisons below case-insensitive, so "fe" matches "Fe" and "s" matches "S".
Option Compare Text

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does all validation before clearing lswVer, so any early Exit Sub leaves the previous
    ''' results on screen.
    ''' </summary>
    Private Sub CalcCOND_Vallevan()

        Dim tc1 As Decimal
        Dim Curva As Single
        Dim TcIn As Single
        Dim TcOut As Single
        Dim SE As Single
        Dim Kap As Single
        Dim H As Single
        Dim A As Single
        Dim hpfm As Single
        Dim V30bar As Single
        Dim Err As Integer
        Dim MP As Single
        Dim MP1 As Single
        Dim VelAria As Decimal

        Dim LungColl As Single
        Dim DimColl As Single
        Dim PC As Single
        Dim M As Single

        Dim NumeroAlette As Single
        Dim CT As Integer
        Dim L2 As Single
        Dim StringaSearialNumber As String
        Dim StringaSearialNumberSingoloProgetto As String
        Dim StringaOpzioni As String
        Dim FinDatatoDPA As Single
        Dim PriceEUR As Single = 0

        ' Set only when a row is added, and at the end it decides whether the print and copy
        ' controls are enabled.
        Dim BatValido As Boolean
        BatValido = False
        ' Val reads the leading number of the text, so blank or non-numeric fields come in as 0,
        ' which the defaults below rely on.
        H = CSng(Val(Me.txtH.Text))
        L2 = CSng(Val(txtL.Text))
        FinDatatoDPA = CSng(Val(Me.txtFinThicknessVerify.Text))

        ' For fin type "S" a length above 2500 stops the run and puts focus on the length field.
        If Fins = "S" And L2 > 2500 Then
            Me.txtL.Focus()
            Exit Sub
        End If
        Dim A_1 As Decimal
        A = CSng(Val(Me.txtRow.Text))
        Curva = CSng(Val(Me.txtCirc.Text))
        Dim inutili As Single
        inutili = CSng(Val(Me.txtUnusedTube.Text))
        Dim PassoAlettaDPA As Single
        TcIn = CSng(Val(Me.txtTiaMin.Text))
        TcOut = CSng(Val(Me.txtTiaMax.Text))
        Dim stpTcOut As Single
        stpTcOut = CSng(Val(Me.txtTiaStep.Text))
        ' A zero step becomes 1 so the For loop advances. A zero maximum collapses the range to
        ' the minimum, so a Min of 20 with a blank Max gives a single pass at 20.
        If stpTcOut = 0 Then
            stpTcOut = 1
        End If
        If TcOut = 0 Then
            TcOut = TcIn
        End If
        MP = CSng(Val(txtAirFlowVelMin.Text))
        MP1 = CSng(Val(txtAirFlowVelMax.Text))
        Dim StpMP1 As Single
        StpMP1 = CSng(Val(txtAirFlowVelStep.Text))
        If StpMP1 = 0 Then
            StpMP1 = 1
        End If
        If MP1 = 0 Then
            MP1 = MP
        End If
        '======================================================================
        Dim Qmacch As Single
        Dim vborddelta As Single
        Dim vborddh As Single
        Dim Altitud As Integer
        Altitud = CInt(Val(Me.txtAltitude.Text))
        Dim TcMin As Single
        TcMin = CSng(Val(txtTcMin.Text))
        Dim TcMax As Single
        TcMax = CSng(Val(txtTcMax.Text))
        Dim Stp As Single
        Stp = CSng(Val(txtTcStep.Text))
        If Stp = 0 Then
            Stp = 1
        End If
        If TcMax = 0 Then
            TcMax = TcMin
        End If
        Dim Tei As Single
        Tei = Val(txtTe.Text)
        Dim TsottoCond As Single
        TsottoCond = CSng(Val(txtTsubCond.Text))
        Dim TsurCond As Single
        TsurCond = CSng(Val(txtTsurCond.Text))

        ' Altitude must lie within 0 to 3000 inclusive.
        If (Altitud < 0 Or Altitud > 3000) Then
            txtAltitude.Focus()
            Exit Sub
        End If

        ' A step wider than a non-zero span is rejected: Min 25, Max 30, Step 10 gives a span of 5
        ' and moves focus to the step field. A zero span skips the check, so any step yields one
        ' pass.
        If (TcOut - TcIn <> 0 And stpTcOut > System.Math.Abs(TcOut - TcIn)) Then
            txtTiaStep.Focus()
            Exit Sub
        End If

        If (MP1 - MP <> 0 And StpMP1 > System.Math.Abs(MP1 - MP)) Then
            txtAirFlowVelStep.Focus()
            Exit Sub
        End If

        If (TcMax - TcMin <> 0 And Stp > System.Math.Abs(TcMax - TcMin)) Then
            Me.txtTcStep.Focus()
            Exit Sub
        End If

        Dim passoalloggaggio As Single = 0.0F
        Dim tipoalogg As Integer = 0
        ' This first call supplies Geom for the standard-thickness check before the sweep.
        Call GetGeometricCharacteristics(Geometry, LungColl, DimColl, Geom, PassoAlettaDPA)

        ' Called with 0 as the last argument, it gives the reference thickness for this geometry,
        ' fin type and spacing. The user is asked only when that reference is below the entered
        ' value.
        passoalloggaggio = SetFinThicknessStd(Geom, Fins, FinSpa, 0)
        If passoalloggaggio < FinDatatoDPA Then
            ' A language tag outside these four shows no dialog, so tipoalogg stays 0 and the
            ' entered thickness is kept.
            Select Case Me.tsddbLanguage.Tag

                Case "IT"
                    tipoalogg = MsgBox("Spessore alette inserito non è quello standard!" & vbLf & vbLf & _
                                            "Si vuole continuare?", MsgBoxStyle.YesNo)

                Case "DE"
                    tipoalogg = MsgBox("Eingesetzte Lamellenwandstärke ist nicht Standard!" & vbLf & vbLf & _
                                            "Möchten Sie fortfahren?", MsgBoxStyle.YesNo)
                Case "FR"
                    tipoalogg = MsgBox("Epaisseur ailettes inséré n'est pas le standard!" & vbLf & vbLf & _
                                          "Voulez-vous continuer?", MsgBoxStyle.YesNo)
                Case "UK"
                    tipoalogg = MsgBox("Fin spacing entered is not standard!" & vbLf & vbLf & _
                                           "Do you want to continue?", MsgBoxStyle.YesNo)
            End Select
            ' 7 is MsgBoxResult.No. Zeroing the thickness means the in-loop SetFinThicknessStd
            ' call gets the same arguments as the reference call above.
            If tipoalogg = 7 Then
                FinDatatoDPA = 0.0F
            End If
        End If
        Me.lswVer.Items.Clear()
        ' The loops run on Decimal values with velocity outermost and condensing temperature
        ' innermost, so rows come out grouped by velocity, then inlet air. Example: Min 2, Max 3,
        ' Step 0.5 gives 2, 2.5 and 3.
        For VelAria = MP To MP1 Step StpMP1
            For A_1 = TcIn To TcOut Step stpTcOut

                For tc1 = TcMin To TcMax Step Stp
                    ' Geometry data is read again on every pass. Geom and PassoAlettaDPA feed the
                    ' calculation and the frame depth below.
                    Call GetGeometricCharacteristics(Geometry, LungColl, DimColl, Geom, PassoAlettaDPA)

                    FinDatatoDPA = SetFinThicknessStd(Geom, Fins, FinSpa, FinDatatoDPA)

                    ' Writes the thickness actually used back to the input field, so the form
                    ' shows the value behind the rows.
                    txtFinThicknessVerify.Text = FinDatatoDPA

                    ' The Tags of cboAirFlowVel and cboRefrCond are parsed as numbers. PC through
                    ' M are read after the call to build the row, and the last argument is the
                    ' kappa value typed on the form.
                    Err = main.Calcola.CalcCOND_Vallevan_ConAlfaI_e_KappaDPR(False, Geometry, Tube, H, L2, A, FinSpa, Curva, inutili,
                        Fins, FinDatatoDPA, A_1, CSng(Val(Me.cboAirFlowVel.Tag)), VelAria, tc1, Tei, TsurCond, TsottoCond, CInt(Val(Me.cboRefrCond.Tag)),
                        Altitud,
                        PC, NumeroAlette, SE, Kap, Qmacch, hpfm, V30bar,
                        Geom, Tpr1, A1,
                        vborddelta, vborddh, M,
                        CSng(Val(Me.txtKappaCondDPR.Text)))

                    ' Only -1 counts as success and yields a row.
                    If Err = -1 Then
                        ' SE is scaled by a factor taken from fin thickness and fin spacing before
                        ' it is displayed.
                        SE = SE * DPAKappaSpessoreAletta(FinDatatoDPA, FinSpa)
                        main.Datiprezzo.TipoRefr = Me.cboRefrCond.Text
                        main.Datiprezzo.Geom = Geom
                        main.Datiprezzo.Funzionamento = "C"
                        main.Datiprezzo.Flusso = "O1"
                        main.Datiprezzo.TubiPerRango = Tpr1
                        main.Datiprezzo.Ranghi = CInt(A)
                        main.Datiprezzo.TubiSaltati = CInt(inutili)
                        ' FinSpa is multiplied by 10 for the price data.
                        main.Datiprezzo.PassoAlette = FinSpa * 10
                        main.Datiprezzo.Lunghezza = CInt(L2)
                        main.Datiprezzo.Circuiti = CInt(Curva)
                        main.Datiprezzo.Circuitazioni = 1
                        main.Datiprezzo.FinsType = Fins
                        main.Datiprezzo.NumeroSpalle = 2
                        main.Datiprezzo.NumeroCoperchi = 2
                        main.Datiprezzo.NumeroConvogliatori = 0
                        main.Datiprezzo.NumeroPiegheBatteria = 0
                        main.Datiprezzo.SpessoreCurvette = 0
                        main.Datiprezzo.SpessoreTelaio = 2
                        ' Frame depth is 40 plus rows times PassoAlettaDPA, rounded up to a
                        ' multiple of 10. For example, 3 rows at 22 gives 106, which becomes 110,
                        ' and 4 rows at 25 gives exactly 140.
                        main.Datiprezzo.ProfonditaTelaio = CInt(Math.Ceiling((40 + A * PassoAlettaDPA) / 10) * 10)
                        ' The six listed geometries get a 40 bend and all others get 30. The cover
                        ' bend below uses the same rule.
                        main.Datiprezzo.PiegaSpalla = CInt(IIf(Geom = "1026" Or Geom = "1026R" Or Geom = "1226" Or Geom = "1226R" Or Geom = "1235" Or Geom = "1235R", 40, 30))
                        main.Datiprezzo.NumeroPiegheSpalle = 4
                        main.Datiprezzo.PiegaCoperchio = CInt(IIf(Geom = "1026" Or Geom = "1026R" Or Geom = "1226" Or Geom = "1226R" Or Geom = "1235" Or Geom = "1235R", 40, 30))
                        main.Datiprezzo.NumeroPiegheCoperchi = 4
                        ' Fe maps to "Z", Al to "AL", Cu to "CO", and any other material to an
                        ' empty code.
                        main.Datiprezzo.MaterialeTelaio = CStr(IIf((Me.cboMat.Text = "Fe"), "Z", IIf((Me.cboMat.Text = "Al"), "AL", IIf((Me.cboMat.Text = "Cu"), "CO", ""))))
                        main.Datiprezzo.TubiSaltati = CInt(Val(Me.txtUnusedTube.Text))
                        main.Datiprezzo.FinsThickness = FinDatatoDPA

                        ' Besides returning the price, the row below reads CollIn, CollOut,
                        ' FrameThickness, TubeThickness, SE, VI and the serial and option strings
                        ' after this call.
                        PriceEUR = main.CalcolaPrezzo.PriceSingle("ESTERO", 1, main.Datiprezzo.TipoRefr, _
                                      "", "NO", "Gabbia", "AUTO", 120, _
                                      main.Datiprezzo.Geom, main.Datiprezzo.Funzionamento, main.Datiprezzo.Flusso, _
                                      main.Datiprezzo.TubiPerRango, main.Datiprezzo.Ranghi, main.Datiprezzo.PassoAlette, main.Datiprezzo.Lunghezza, _
                                      main.Datiprezzo.Circuiti, main.Datiprezzo.Circuitazioni, main.Datiprezzo.FinsType, FinDatatoDPA, _
                                      main.Datiprezzo.NumeroSpalle, main.Datiprezzo.NumeroCoperchi, main.Datiprezzo.NumeroConvogliatori, 0, "S", _
                                      main.Datiprezzo.Spezzoni, 0, main.Datiprezzo.SpessoreTelaio, _
                                      main.Datiprezzo.ProfonditaTelaio, main.Datiprezzo.PiegaSpalla, _
                                      main.Datiprezzo.NumeroPiegheSpalle, main.Datiprezzo.PiegaCoperchio, _
                                      main.Datiprezzo.NumeroPiegheCoperchi, 0, main.Datiprezzo.MaterialeTelaio, _
                                      "P", "P", "P", "EMB", "No", 0, "NO", 0.15, _
                                      "AUTO", 0, 0, 0, 1, "O", "M", 0.1, 0, 0, 0.15, _
                                      "", "", "", "", "", "", "", "", "", "", main.Datiprezzo.CollIn, _
                                      main.Datiprezzo.CollOut, StringaSearialNumber, main.Datiprezzo.FrameThickness, StringaOpzioni, main.Datiprezzo.TubeThickness, StringaSearialNumberSingoloProgetto, main.Datiprezzo.FinsThickness, main.Datiprezzo.SE, _
                                      main.Datiprezzo.VI, CT)

                        ' When pricing is disabled the row still appears, with a price of "0".
                        If Not P_enabled Then
                            PriceEUR = 0
                        End If
                        Dim objprice As New System.Windows.Forms.ListViewItem(Format(PriceEUR, "0"))

                        ' With the third air-flow mode selected, the second column shows the
                        ' velocity of this pass instead of PC.
                        If Me.cboAirFlowVel.SelectedIndex = 2 Then
                            objprice.SubItems.Add(Format(VelAria, "0"))
                        Else
                            objprice.SubItems.Add(Format(PC, "0"))

                        End If
                        objprice.SubItems.Add(Format(NumeroAlette, "0.00"))
                        objprice.SubItems.Add(Format(SE, "0"))
                        objprice.SubItems.Add(Format(A_1, "0.0"))
                        objprice.SubItems.Add(Format(Kap, "0.0"))
                        objprice.SubItems.Add(Format(Qmacch, "0.00"))
                        objprice.SubItems.Add(Format(tc1, "0.0") & "/" & Format(TsottoCond, "0"))
                        objprice.SubItems.Add(Format(Tei, "0.0") & "/" & Format(TsurCond, "0"))
                        objprice.SubItems.Add(Format(hpfm, "0"))
                        ' A positive M is appended in brackets, so V30bar 12 with M 3.14 shows
                        ' "12[3.1K]".
                        If M <= 0 Then
                            objprice.SubItems.Add(Format(V30bar, "0"))
                        Else
                            objprice.SubItems.Add(Format(V30bar, "0") & "[" & Format(M, "0.0K") & "]")
                        End If
                        ' Empty subitems keep the later values in their fixed column positions.
                        objprice.SubItems.Add("")
                        objprice.SubItems.Add(main.Datiprezzo.CollIn)        'Collection In
                        objprice.SubItems.Add(main.Datiprezzo.CollOut)        'Collection Out
                        objprice.SubItems.Add(StringaSearialNumber)
                        objprice.SubItems.Add(Format(main.Datiprezzo.FrameThickness, "0.0")) 'FrameThickness
                        objprice.SubItems.Add(StringaOpzioni)
                        objprice.SubItems.Add(Format(main.Datiprezzo.TubeThickness, "0.00"))  'TubeThickness
                        objprice.SubItems.Add(StringaSearialNumberSingoloProgetto)
                        objprice.SubItems.Add(Format(main.Datiprezzo.FinsThickness, "0.00")) 'FinsThick
                        objprice.SubItems.Add(Format(main.Datiprezzo.SE, ""))
                        objprice.SubItems.Add(Format(main.Datiprezzo.VI, ""))
                        ' The label is overwritten for each row, so after the sweep it shows the
                        ' internal volume of the last valid combination.
                        Me.lblVolInt.Text = Format(main.Datiprezzo.VI, "0.0")
                        objprice.SubItems.Add(Format(main.Datiprezzo.ProfonditaTelaio, ""))
                        objprice.SubItems.Add("")
                        objprice.SubItems.Add("")
                        objprice.SubItems.Add(Format(vborddelta, "0"))    'Vdelta
                        objprice.SubItems.Add(Format(vborddh, "0"))    'Dh

                        Me.lswVer.Items.AddRange(New System.Windows.Forms.ListViewItem() {objprice})
                        BatValido = True
                    Else

                        ' Each failure code moves focus to one input, and the sweep continues with
                        ' the next combination. Codes not listed here change nothing and add no
                        ' row.
                        If Err = 0 Then
                            Call Me.cboAirFlowVel.Focus()
                        End If
                        If Err = 1 Then
                            Call Me.cboRefr.Focus()
                        End If
                        If Err = 2 Then
                            Call Me.txtH.Focus()
                        End If
                        If Err = 3 Then
                            Call Me.txtL.Focus()
                        End If
                        If Err = 4 Then
                            Call Me.txtRow.Focus()
                        End If
                        If Err = 5 Then
                            Call Me.txtCirc.Focus()
                        End If
                        If Err = 6 Then
                            Call Me.txtUnusedTube.Focus()
                        End If
                        If Err = 7 Then
                            Call Me.txtAirFlowVelMin.Focus()
                        End If
                        If Err = 8 Then
                            Call Me.txtTe.Focus()
                        End If
                        If Err = 9 Then
                            Call Me.txtTsur.Focus()
                        End If
                        If Err = 10 Then
                            Call Me.txtTsub.Focus()
                        End If
                        If Err = 11 Then
                            Call Me.txtTe.Focus()
                        End If
                        If Err = 12 Then
                            Call Me.txtTcMin.Focus()
                        End If
                        If Err = 100 Then
                            Call Me.cmdCalc.Focus()
                        End If
                    End If
                Next tc1
            Next A_1
        Next VelAria
        ' Printing and copying are enabled only if at least one combination produced a row.
        If BatValido = True Then
            Me.cboPrintLanguage.Enabled = True
            Me.cmdSendToPrinter.Enabled = True
            Me.cmdCopy.Enabled = True
        Else
            Me.cboPrintLanguage.Enabled = False
            Me.cmdSendToPrinter.Enabled = False
            Me.cmdCopy.Enabled = False
        End If
        Me.cmdCalc.Focus()

    End Sub

End Class
