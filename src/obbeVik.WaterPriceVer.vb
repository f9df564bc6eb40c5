' Builds a price request for a water coil from the first selected row of the lswVer result list
' and from the form's own inputs, then opens the euPrezzo form. All of the data goes into the
' shared record main.Datiprezzo, which euPrezzo is shown on. Tube and Geometry choose the geometry
' code, the pitches and the bend values. txtRow, txtL, txtCirc, txtH, txtUnusedTube, Tpr1, FinSpa
' and Fins give the coil sizes, and CalcType decides which list columns hold which results. Option
' Compare Text makes every string test in the file ignore case, so a Tube of "05r" matches "05R",
' and Option Strict Off lets list text and IIf's Object results be assigned without explicit
' conversion.
Option Compare Text
Option Strict Off

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks the list items in index order and works only on the first one found selected. If no
    ''' item is selected, no field of the record is assigned, and euPrezzo still opens on whatever
    ''' the record already held.
    ''' </summary>
    Private Sub CalcolaPrezzoWATER()
        For i As Integer = 0 To lswVer.Items.Count - 1
            If lswVer.Items(i).Selected Then
                'Calcolo prezzo ?

                main.Datiprezzo.TipoManoDopera = TipoClientePerPrezzo
                ' Set-up time 120, refrigerant type ALTRO and shoulder material N are constants
                ' here, whatever the row or the form holds.
                main.Datiprezzo.TempoPreparazioneMacchina = 120
                main.Datiprezzo.TipoRefr = "ALTRO"
                main.Datiprezzo.MaterialeFalsaSpalla = "N"
                ' Only the five tube codes ending in R give "R". Every other code, including
                ' "12S", gives "L".
                main.Datiprezzo.Tubo = IIf(Tube = "05R" Or Tube = "07R" Or Tube = "08R" Or Tube = "10R" Or Tube = "12R", "R", "L")
                ' Each pair of Tube and Geometry matches at most one of the blocks below, so at
                ' most one block sets Geom, the two pitches and the two bend values. A pair that
                ' no block names, such as Tube "05" with Geometry "22", leaves those five fields
                ' with the values they had before the call.
                If Tube = "05" And Geometry = "17" Then
                    main.Datiprezzo.Geom = "0517"
                    main.Datiprezzo.PassoTubi = 20
                    main.Datiprezzo.PassoRanghi = 17.3
                    main.Datiprezzo.PiegaSpalla = 30
                    main.Datiprezzo.PiegaCoperchio = 30
                End If
                ' Each R variant repeats the numbers of its plain tube and only adds R to Geom.
                If Tube = "05R" And Geometry = "17" Then
                    main.Datiprezzo.Geom = "0517R"
                    main.Datiprezzo.PassoTubi = 20
                    main.Datiprezzo.PassoRanghi = 17.3
                    main.Datiprezzo.PiegaSpalla = 30
                    main.Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "07" And Geometry = "22" Then
                    main.Datiprezzo.Geom = "0722"
                    main.Datiprezzo.PassoTubi = 25
                    main.Datiprezzo.PassoRanghi = 21.65
                    main.Datiprezzo.PiegaSpalla = 30
                    main.Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "07R" And Geometry = "22" Then
                    main.Datiprezzo.Geom = "0722R"
                    main.Datiprezzo.PassoTubi = 25
                    main.Datiprezzo.PassoRanghi = 21.65
                    main.Datiprezzo.PiegaSpalla = 30
                    main.Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "08" And Geometry = "22" Then
                    main.Datiprezzo.Geom = "0822"
                    main.Datiprezzo.PassoTubi = 25
                    main.Datiprezzo.PassoRanghi = 21.65
                    main.Datiprezzo.PiegaSpalla = 30
                    main.Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "08R" And Geometry = "22" Then
                    main.Datiprezzo.Geom = "0822R"
                    main.Datiprezzo.PassoTubi = 25
                    main.Datiprezzo.PassoRanghi = 21.65
                    main.Datiprezzo.PiegaSpalla = 30
                    main.Datiprezzo.PiegaCoperchio = 30
                End If
                ' Tube "10" takes the prefix 25 in Geom for geometries 12, 22 and 25, but 10 for
                ' geometry 26 further down. So Geom is a looked-up code, not Tube joined to
                ' Geometry.
                If Tube = "10" And Geometry = "12" Then
                    main.Datiprezzo.Geom = "2512"
                    main.Datiprezzo.PassoTubi = 25
                    main.Datiprezzo.PassoRanghi = 12.5
                    main.Datiprezzo.PiegaSpalla = 30
                    main.Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "10R" And Geometry = "12" Then
                    main.Datiprezzo.Geom = "2512R"
                    main.Datiprezzo.PassoTubi = 25
                    main.Datiprezzo.PassoRanghi = 12.5
                    main.Datiprezzo.PiegaSpalla = 30
                    main.Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "10" And Geometry = "22" Then
                    main.Datiprezzo.Geom = "2522"
                    main.Datiprezzo.PassoTubi = 25
                    main.Datiprezzo.PassoRanghi = 21.65
                    main.Datiprezzo.PiegaSpalla = 30
                    main.Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "10R" And Geometry = "22" Then
                    main.Datiprezzo.Geom = "2522R"
                    main.Datiprezzo.PassoTubi = 25
                    main.Datiprezzo.PassoRanghi = 21.65
                    main.Datiprezzo.PiegaSpalla = 30
                    main.Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "10" And Geometry = "25" Then
                    main.Datiprezzo.Geom = "2525"
                    main.Datiprezzo.PassoTubi = 25
                    main.Datiprezzo.PassoRanghi = 25
                    main.Datiprezzo.PiegaSpalla = 30
                    main.Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "10R" And Geometry = "25" Then
                    main.Datiprezzo.Geom = "2525R"
                    main.Datiprezzo.PassoTubi = 25
                    main.Datiprezzo.PassoRanghi = 25
                    main.Datiprezzo.PiegaSpalla = 30
                    main.Datiprezzo.PiegaCoperchio = 30
                End If
                ' From geometry 26 on, the tube pitch is 30 and both bend values are 40, against
                ' 20 or 25 and 30 for the smaller geometries.
                If Tube = "10" And Geometry = "26" Then
                    main.Datiprezzo.Geom = "1026"
                    main.Datiprezzo.PassoTubi = 30
                    main.Datiprezzo.PassoRanghi = 26
                    main.Datiprezzo.PiegaSpalla = 40
                    main.Datiprezzo.PiegaCoperchio = 40
                End If
                If Tube = "10R" And Geometry = "26" Then
                    main.Datiprezzo.Geom = "1026R"
                    main.Datiprezzo.PassoTubi = 30
                    main.Datiprezzo.PassoRanghi = 26
                    main.Datiprezzo.PiegaSpalla = 40
                    main.Datiprezzo.PiegaCoperchio = 40
                End If
                If Tube = "12" And Geometry = "26" Then
                    main.Datiprezzo.Geom = "1226"
                    main.Datiprezzo.PassoTubi = 30
                    main.Datiprezzo.PassoRanghi = 26
                    main.Datiprezzo.PiegaSpalla = 40
                    main.Datiprezzo.PiegaCoperchio = 40
                End If
                If Tube = "12R" And Geometry = "26" Then
                    main.Datiprezzo.Geom = "1226R"
                    main.Datiprezzo.PassoTubi = 30
                    main.Datiprezzo.PassoRanghi = 26
                    main.Datiprezzo.PiegaSpalla = 40
                    main.Datiprezzo.PiegaCoperchio = 40
                End If
                If Tube = "12" And Geometry = "35" Then
                    main.Datiprezzo.Geom = "1235"
                    main.Datiprezzo.PassoTubi = 30
                    main.Datiprezzo.PassoRanghi = 26
                    main.Datiprezzo.PiegaSpalla = 40
                    main.Datiprezzo.PiegaCoperchio = 40
                End If
                If Tube = "12R" And Geometry = "35" Then
                    main.Datiprezzo.Geom = "1235R"
                    main.Datiprezzo.PassoTubi = 30
                    main.Datiprezzo.PassoRanghi = 26
                    main.Datiprezzo.PiegaSpalla = 40
                    main.Datiprezzo.PiegaCoperchio = 40
                End If
                ' The S variant exists only with geometry 35, and its Tubo was already set to L
                ' above.
                If Tube = "12S" And Geometry = "35" Then
                    main.Datiprezzo.Geom = "1235S"
                    main.Datiprezzo.PassoTubi = 30
                    main.Datiprezzo.PassoRanghi = 26
                    main.Datiprezzo.PiegaSpalla = 40
                    main.Datiprezzo.PiegaCoperchio = 40
                End If
                ' The code is built from Tpr1, FinSpa and Fins, plus the rows, length and
                ' circuits of the form (the record gets them only below). Example: Geom "2522",
                ' Tpr1 12, Ranghi 4, FinSpa 2.1, Lunghezza 1200, Circuiti 6, Fins "A" gives "2522
                ' WXX 12 04 21 1200 06A". Fins is appended with no space.
                main.Datiprezzo.Sigla = main.Datiprezzo.Geom + " WXX " + Format(Tpr1, "00 ") + Format(Val(txtRow.Text), "00 ") + Format(FinSpa * 10, "00 ") + Format(Val(txtL.Text), "0000 ") + Format(Val(txtCirc.Text), "00") + Fins
                ' The coil sizes assigned below repeat the values already joined into Sigla, so a
                ' change to how one is read must be made in both places to keep the code and the
                ' fields in step.
                main.Datiprezzo.Funzionamento = "W"
                main.Datiprezzo.Flusso = "O1"
                ' Val reads the leading number of the text and gives 0 for blank or non-numeric
                ' input. An empty height field is therefore sent as 0 instead of raising an error,
                ' and "800mm" is read as 800.
                main.Datiprezzo.Altezza = Val(txtH.Text)
                main.Datiprezzo.TubiPerRango = Tpr1
                main.Datiprezzo.Ranghi = Val(txtRow.Text)
                ' Uses the same scaling as the Sigla code: FinSpa 2.1 gives 21.
                main.Datiprezzo.PassoAlette = FinSpa * 10
                main.Datiprezzo.Lunghezza = Val(txtL.Text)
                main.Datiprezzo.Circuiti = Val(txtCirc.Text)
                main.Datiprezzo.TipoAletta = Fins
                main.Datiprezzo.Spezzoni = 0
                main.Datiprezzo.TubiSaltati = Val(txtUnusedTube.Text)
                ' From here to Quantity, every field except the frame material and the frame depth
                ' gets a constant that no form control or list column changes.
                main.Datiprezzo.Circuitazioni = 1
                main.Datiprezzo.CircuitiImbricati = "EMB"
                main.Datiprezzo.NumeroPiegheBatteria = 0
                main.Datiprezzo.SviluppoRanghi = "S"
                ' These thickness fields are set to zero. The frame, tube and fin thicknesses read
                ' from the list below go into the separate FrameThickness, TubeThickness and
                ' FinsThickness fields.
                main.Datiprezzo.SpessoreAletta = 0#
                main.Datiprezzo.SpessoreTubo = 0#
                main.Datiprezzo.SpessoreCurvette = 0#
                ' Maps the frame material combo: Fe gives Z, Al gives AL and Cu gives CO. Any
                ' other text, including an empty one, gives an empty string. IIf evaluates every
                ' branch, which does no harm here because each branch is a constant.
                main.Datiprezzo.MaterialeTelaio = IIf(cboMat.Text = "Fe", "Z", IIf(cboMat.Text = "Al", "AL", IIf(cboMat.Text = "Cu", "CO", "")))
                main.Datiprezzo.SpessoreTelaio = 2
                main.Datiprezzo.ProfonditaTelaio = Val(lswVer.Items(i).SubItems(23).Text)
                main.Datiprezzo.NumeroSpalle = 2
                main.Datiprezzo.NumeroPiegheSpalle = 4
                main.Datiprezzo.PunzonaturaSpalla = "P"
                main.Datiprezzo.NumeroCoperchi = 2
                main.Datiprezzo.NumeroPiegheCoperchi = 4
                main.Datiprezzo.PunzonaturaCoperchio = "P"
                main.Datiprezzo.NumeroConvogliatori = 0
                main.Datiprezzo.PunzonaturaConvogliatore = ""
                main.Datiprezzo.TipoVerniciatura = "NO"
                main.Datiprezzo.Coll48 = 0
                main.Datiprezzo.TipoMandrinatura = "O"
                main.Datiprezzo.TipoSaldatura = "M"
                main.Datiprezzo.CollettoreManuale = "AUTO"
                main.Datiprezzo.LottoProduzione = 1
                ' All four manual collectors and both manual distributors are zeroed on each call,
                ' so no value for them carries over from an earlier request held in the shared
                ' record.
                main.Datiprezzo.NumeroCollMan1 = 0
                main.Datiprezzo.SviluppoCollettore1 = 0
                main.Datiprezzo.DiametroCollettore1 = 0
                main.Datiprezzo.SpessoreCollettore1 = 0
                main.Datiprezzo.CircuitiCollettore1 = 0
                main.Datiprezzo.OperazioniCollettore1 = 0
                main.Datiprezzo.NumeroCollMan2 = 0
                main.Datiprezzo.SviluppoCollettore2 = 0
                main.Datiprezzo.DiametroCollettore2 = 0
                main.Datiprezzo.SpessoreCollettore2 = 0
                main.Datiprezzo.CircuitiCollettore2 = 0
                main.Datiprezzo.OperazioniCollettore2 = 0
                main.Datiprezzo.NumeroCollMan3 = 0
                main.Datiprezzo.SviluppoCollettore3 = 0
                main.Datiprezzo.DiametroCollettore3 = 0
                main.Datiprezzo.SpessoreCollettore3 = 0
                main.Datiprezzo.CircuitiCollettore3 = 0
                main.Datiprezzo.OperazioniCollettore3 = 0
                main.Datiprezzo.NumeroCollMan4 = 0
                main.Datiprezzo.SviluppoCollettore4 = 0
                main.Datiprezzo.DiametroCollettore4 = 0
                main.Datiprezzo.SpessoreCollettore4 = 0
                main.Datiprezzo.CircuitiCollettore4 = 0
                main.Datiprezzo.OperazioniCollettore4 = 0
                main.Datiprezzo.NumeroDistMan1 = 0
                main.Datiprezzo.CircuitiDistMan1 = 0
                main.Datiprezzo.DiametroDistMan1 = 0
                main.Datiprezzo.SviluppoDistMan1 = 0
                main.Datiprezzo.SpessoreDistMan1 = 0
                main.Datiprezzo.NumeroDistMan2 = 0
                main.Datiprezzo.CircuitiDistMan2 = 0
                main.Datiprezzo.DiametroDistMan2 = 0
                main.Datiprezzo.SviluppoDistMan2 = 0
                main.Datiprezzo.SpessoreDistMan2 = 0
                ' Extra times and other costs are reset for the same reason, so nothing from a
                ' previous request stays in the record.
                main.Datiprezzo.TempoAggiuntivo1 = 0
                main.Datiprezzo.TempoAggiuntivo2 = 0
                main.Datiprezzo.CostoAltro1 = 0
                main.Datiprezzo.CostoAltro2 = 0
                main.Datiprezzo.CostoAltro3 = 0
                ' The margin and the quantity are fixed here and are not read from the form.
                main.Datiprezzo.Margine = 0.15
                main.Datiprezzo.Quantity = 1

                ' The two column layouts differ by two columns. Rows that are not HEAT hold QSEN
                ' and DEUM at 7 and 8, which moves every later column two places to the right. So
                ' the collector, frame, tube and fin data sit in columns 12 to 22 for HEAT and in
                ' 14 to 24 otherwise. An item with fewer subitems than the highest index read
                ' makes SubItems throw an out-of-range exception.
                If CalcType = "HEAT" Then
                    main.Datiprezzo.CollIn = lswVer.Items(i).SubItems(12).Text
                    main.Datiprezzo.CollOut = lswVer.Items(i).SubItems(13).Text
                    main.Datiprezzo.FrameType = lswVer.Items(i).SubItems(14).Text
                    main.Datiprezzo.FrameThickness = lswVer.Items(i).SubItems(15).Text
                    main.Datiprezzo.TubeType = lswVer.Items(i).SubItems(16).Text
                    main.Datiprezzo.TubeThickness = lswVer.Items(i).SubItems(17).Text
                    main.Datiprezzo.FinsType = lswVer.Items(i).SubItems(18).Text
                    main.Datiprezzo.FinsThickness = lswVer.Items(i).SubItems(19).Text
                    main.Datiprezzo.SE = lswVer.Items(i).SubItems(20).Text
                    main.Datiprezzo.VI = lswVer.Items(i).SubItems(21).Text
                    main.Datiprezzo.ProfonditaTelaio = lswVer.Items(i).SubItems(22).Text
                    ' The price comes from the item's own text, which is the first column, in both
                    ' layouts.
                    main.Datiprezzo.Price = Val(lswVer.Items(i).Text)
                Else
                    main.Datiprezzo.CollIn = lswVer.Items(i).SubItems(14).Text
                    main.Datiprezzo.CollOut = lswVer.Items(i).SubItems(15).Text
                    main.Datiprezzo.FrameType = lswVer.Items(i).SubItems(16).Text
                    main.Datiprezzo.FrameThickness = lswVer.Items(i).SubItems(17).Text
                    main.Datiprezzo.TubeType = lswVer.Items(i).SubItems(18).Text
                    main.Datiprezzo.TubeThickness = lswVer.Items(i).SubItems(19).Text
                    main.Datiprezzo.FinsType = lswVer.Items(i).SubItems(20).Text
                    main.Datiprezzo.FinsThickness = lswVer.Items(i).SubItems(21).Text
                    main.Datiprezzo.SE = lswVer.Items(i).SubItems(22).Text
                    main.Datiprezzo.VI = lswVer.Items(i).SubItems(23).Text
                    main.Datiprezzo.ProfonditaTelaio = lswVer.Items(i).SubItems(24).Text
                    main.Datiprezzo.Price = Val(lswVer.Items(i).Text)
                End If

                ' Columns 1 to 6 hold the same air-side values and power in both layouts, so they
                ' are read outside the CalcType test.
                main.Datiprezzo.QA = Val(lswVer.Items(i).SubItems(1).Text)
                main.Datiprezzo.VA = Val(lswVer.Items(i).SubItems(2).Text)
                main.Datiprezzo.DPA = Val(lswVer.Items(i).SubItems(3).Text)
                ' TIA, TUA and POTENZA are given the cell text without Val, unlike the converted
                ' values around them.
                main.Datiprezzo.TIA = lswVer.Items(i).SubItems(4).Text
                main.Datiprezzo.TUA = lswVer.Items(i).SubItems(5).Text
                main.Datiprezzo.POTENZA = lswVer.Items(i).SubItems(6).Text
                ' This is the same test as above. The water columns start at 7 for HEAT and at 9
                ' otherwise, for example QW is read from column 7 in one layout and column 9 in
                ' the other.
                If CalcType = "HEAT" Then
                    main.Datiprezzo.QW = Val(lswVer.Items(i).SubItems(7).Text)
                    main.Datiprezzo.VW = lswVer.Items(i).SubItems(8).Text
                    main.Datiprezzo.TIW = lswVer.Items(i).SubItems(9).Text
                    main.Datiprezzo.GLI = Val(lswVer.Items(i).SubItems(10).Text)
                    main.Datiprezzo.DPW = Val(lswVer.Items(i).SubItems(11).Text)
                Else
                    main.Datiprezzo.QSEN = Val(lswVer.Items(i).SubItems(7).Text)
                    main.Datiprezzo.DEUM = Val(lswVer.Items(i).SubItems(8).Text)
                    main.Datiprezzo.QW = Val(lswVer.Items(i).SubItems(9).Text)
                    main.Datiprezzo.VW = lswVer.Items(i).SubItems(10).Text
                    main.Datiprezzo.TIW = lswVer.Items(i).SubItems(11).Text
                    main.Datiprezzo.GLI = Val(lswVer.Items(i).SubItems(12).Text)
                    main.Datiprezzo.DPW = Val(lswVer.Items(i).SubItems(13).Text)
                End If
                ' Stops at the first selected item, so when several items are selected only the
                ' one with the lowest index is priced.
                Exit For
            End If
        Next
        ' Show opens the form without blocking, so this method returns at once. It runs even when
        ' the loop found no selected item.
        My.Forms.euPrezzo.Show()
    End Sub

    ''' <summary>
    ''' Sends the focus back while the customer field is empty or holds only spaces, so the user
    ''' cannot move off it until something is typed.
    ''' </summary>
    Private Sub txtCustomer_LostFocus(sender As Object, e As EventArgs) Handles txtCustomer.LostFocus
        If Len(Trim(txtCustomer.Text)) = 0 Then
            txtCustomer.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The same rule applies to the project field once the customer field is filled. While both
    ''' are blank only the customer field pulls the focus back, so the two do not take it in turns.
    ''' </summary>
    Private Sub txtProject_LostFocus(sender As Object, e As EventArgs) Handles txtProject.LostFocus
        ' Trim makes a field of spaces count as empty here as well. And does not short-circuit, so
        ' both conditions are evaluated each time, which does no harm because both are plain
        ' reads.
        If Len(Trim(txtProject.Text)) = 0 And Len(Trim(txtCustomer.Text)) <> 0 Then
            txtProject.Focus()
        End If
    End Sub

End Class
