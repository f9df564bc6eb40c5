' Copies the first selected row of the evaporator list lswVer, the current Tube/Geometry choice
' and several form inputs into the shared Datiprezzo record, then shows euPrezzo. The geometry
' blocks fill the pitch and bend values, a long run of fixed defaults fills the rest, and the
' list's columns supply price, frame, tube, fin and performance data. Option Compare Text makes
' every string comparison here case-insensitive, so Tube = "05r" matches the "05R" test. If no row
' is selected, Datiprezzo is left untouched and euPrezzo is still shown.
Option Compare Text

Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields
Imports System.Drawing.Printing

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the module-level values Tube, Geometry, Tpr1, FinSpa, Fins and TipoClientePerPrezzo,
    ''' so these must be set before the call. It writes only into Datiprezzo, field by field, and
    ''' relies on lswVer's column order, indices 0 to 23, matching the assignments below.
    ''' </summary>
    Private Sub CalcolaPrezzoEVAP()
        Dim W As Single = 0
        ' Only the first selected row is used, because the Exit For at the end of the body stops
        ' the scan once that row is copied.
        For r As Integer = 0 To lswVer.Items.Count - 1
            If lswVer.Items(r).Selected Then
                Datiprezzo.TipoManoDopera = TipoClientePerPrezzo
                Datiprezzo.TempoPreparazioneMacchina = 120
                Datiprezzo.TipoRefr = cboRefr.Text
                Datiprezzo.MaterialeFalsaSpalla = "N"
                ' Only the five codes ending in R give "R". Every other code, including "12S",
                ' gives "L". IIf evaluates both branches, which is harmless here because both are
                ' constants.
                Datiprezzo.Tubo = IIf(Tube = "05R" Or Tube = "07R" Or Tube = "08R" Or Tube = "10R" Or Tube = "12R", "R", "L")
                ' These are independent Ifs, not ElseIf, but each tests a distinct Tube/Geometry
                ' pair, so at most one matches. If none matches, Geom, PassoTubi, PassoRanghi and
                ' the bend fields keep whatever Datiprezzo held from an earlier call.
                If Tube = "05" And Geometry = "17" Then
                    Datiprezzo.Geom = "0517"
                    Datiprezzo.PassoTubi = 20
                    Datiprezzo.PassoRanghi = 17.3
                    Datiprezzo.PiegaSpalla = 30
                    Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "05R" And Geometry = "17" Then
                    Datiprezzo.Geom = "0517R"
                    Datiprezzo.PassoTubi = 20
                    Datiprezzo.PassoRanghi = 17.3
                    Datiprezzo.PiegaSpalla = 30
                    Datiprezzo.PiegaCoperchio = 30
                End If

                If Tube = "07" And Geometry = "22" Then
                    Datiprezzo.Geom = "0722"
                    Datiprezzo.PassoTubi = 25
                    Datiprezzo.PassoRanghi = 21.65
                    Datiprezzo.PiegaSpalla = 30
                    Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "07R" And Geometry = "22" Then
                    Datiprezzo.Geom = "0722R"
                    Datiprezzo.PassoTubi = 25
                    Datiprezzo.PassoRanghi = 21.65
                    Datiprezzo.PiegaSpalla = 30
                    Datiprezzo.PiegaCoperchio = 30
                End If

                If Tube = "08" And Geometry = "22" Then
                    Datiprezzo.Geom = "0822"
                    Datiprezzo.PassoTubi = 25
                    Datiprezzo.PassoRanghi = 21.65
                    Datiprezzo.PiegaSpalla = 30
                    Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "08R" And Geometry = "22" Then
                    Datiprezzo.Geom = "0822R"
                    Datiprezzo.PassoTubi = 25
                    Datiprezzo.PassoRanghi = 21.65
                    Datiprezzo.PiegaSpalla = 30
                    Datiprezzo.PiegaCoperchio = 30
                End If

                ' For tube "10" with geometry 12, 22 or 25, the Geom code starts with "25" rather
                ' than "10". For example, Tube "10" with Geometry "12" gives Geom "2512",
                ' PassoTubi 25 and PassoRanghi 12.5.
                If Tube = "10" And Geometry = "12" Then
                    Datiprezzo.Geom = "2512"
                    Datiprezzo.PassoTubi = 25
                    Datiprezzo.PassoRanghi = 12.5
                    Datiprezzo.PiegaSpalla = 30
                    Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "10R" And Geometry = "12" Then
                    Datiprezzo.Geom = "2512R"
                    Datiprezzo.PassoTubi = 25
                    Datiprezzo.PassoRanghi = 12.5
                    Datiprezzo.PiegaSpalla = 30
                    Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "10" And Geometry = "22" Then
                    Datiprezzo.Geom = "2522"
                    Datiprezzo.PassoTubi = 25
                    Datiprezzo.PassoRanghi = 21.65
                    Datiprezzo.PiegaSpalla = 30
                    Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "10R" And Geometry = "22" Then
                    Datiprezzo.Geom = "2522R"
                    Datiprezzo.PassoTubi = 25
                    Datiprezzo.PassoRanghi = 21.65
                    Datiprezzo.PiegaSpalla = 30
                    Datiprezzo.PiegaCoperchio = 30
                End If

                'geometria del 25**********************************************
                If Tube = "10" And Geometry = "25" Then
                    Datiprezzo.Geom = "2525"
                    Datiprezzo.PassoTubi = 25
                    Datiprezzo.PassoRanghi = 25
                    Datiprezzo.PiegaSpalla = 30
                    Datiprezzo.PiegaCoperchio = 30
                End If
                If Tube = "10R" And Geometry = "25" Then
                    Datiprezzo.Geom = "2525R"
                    Datiprezzo.PassoTubi = 25
                    Datiprezzo.PassoRanghi = 25
                    Datiprezzo.PiegaSpalla = 30
                    Datiprezzo.PiegaCoperchio = 30
                End If


                ' Geometries 26 and 35 use bends of 40 on side plate and cover, against 30 for the
                ' smaller geometries above.
                If Tube = "10" And Geometry = "26" Then
                    Datiprezzo.Geom = "1026"
                    Datiprezzo.PassoTubi = 30
                    Datiprezzo.PassoRanghi = 26
                    Datiprezzo.PiegaSpalla = 40
                    Datiprezzo.PiegaCoperchio = 40
                End If
                If Tube = "10R" And Geometry = "26" Then
                    Datiprezzo.Geom = "1026R"
                    Datiprezzo.PassoTubi = 30
                    Datiprezzo.PassoRanghi = 26
                    Datiprezzo.PiegaSpalla = 40
                    Datiprezzo.PiegaCoperchio = 40
                End If
                If Tube = "12" And Geometry = "26" Then
                    Datiprezzo.Geom = "1226"
                    Datiprezzo.PassoTubi = 30
                    Datiprezzo.PassoRanghi = 26
                    Datiprezzo.PiegaSpalla = 40
                    Datiprezzo.PiegaCoperchio = 40
                End If
                If Tube = "12R" And Geometry = "26" Then
                    Datiprezzo.Geom = "1226R"
                    Datiprezzo.PassoTubi = 30
                    Datiprezzo.PassoRanghi = 26
                    Datiprezzo.PiegaSpalla = 40
                    Datiprezzo.PiegaCoperchio = 40
                End If
                If Tube = "12" And Geometry = "35" Then
                    Datiprezzo.Geom = "1235"
                    Datiprezzo.PassoTubi = 40
                    Datiprezzo.PassoRanghi = 35
                    Datiprezzo.PiegaSpalla = 40
                    Datiprezzo.PiegaCoperchio = 40
                End If
                If Tube = "12R" And Geometry = "35" Then
                    Datiprezzo.Geom = "1235R"
                    Datiprezzo.PassoTubi = 40
                    Datiprezzo.PassoRanghi = 35
                    Datiprezzo.PiegaSpalla = 40
                    Datiprezzo.PiegaCoperchio = 40
                End If
                ' The "S" tube variant exists only for geometry 35. Tube "12S" with any other
                ' geometry matches no block.
                If Tube = "12S" And Geometry = "35" Then
                    Datiprezzo.Geom = "1235S"
                    Datiprezzo.PassoTubi = 40
                    Datiprezzo.PassoRanghi = 35
                    Datiprezzo.PiegaSpalla = 40
                    Datiprezzo.PiegaCoperchio = 40
                End If

                ' Builds the code string from the same inputs stored below. For example, Geom
                ' "0722", Tpr1 8, rows "4", FinSpa 2.1, length "1200" and circuits "6" give "0722
                ' EXX 08 04 21 1200 06" followed by Fins, with no space before Fins. Non-numeric
                ' text boxes give Val = 0 and print as "00" or "0000".
                Datiprezzo.Sigla = Datiprezzo.Geom + " EXX " + Format(Tpr1, "00 ") + Format(Val(txtRow.Text), "00 ") + Format(FinSpa * 10, "00 ") + Format(Val(txtL.Text), "0000 ") + Format(Val(txtCirc.Text), "00") + Fins
                Datiprezzo.Funzionamento = "E"
                Datiprezzo.Flusso = "O1"

                ' Height is taken from txtH but is not part of Sigla.
                Datiprezzo.Altezza = Val(txtH.Text)
                Datiprezzo.TubiPerRango = Tpr1
                Datiprezzo.Ranghi = Val(txtRow.Text)
                ' Matches the fin-pitch field inside Sigla, so both hold FinSpa × 10.
                Datiprezzo.PassoAlette = FinSpa * 10
                Datiprezzo.Lunghezza = Val(txtL.Text)
                Datiprezzo.Circuiti = Val(txtCirc.Text)
                Datiprezzo.TipoAletta = Fins
                Datiprezzo.Spezzoni = 0
                Datiprezzo.TubiSaltati = Val(txtUnusedTube.Text)

                ' Everything from here to the collector groups is a fixed default for this
                ' evaporator quote, not read from the form.
                Datiprezzo.Circuitazioni = 1
                Datiprezzo.CircuitiImbricati = "EMB"
                Datiprezzo.NumeroPiegheBatteria = 0
                Datiprezzo.SviluppoRanghi = "S"
                Datiprezzo.SpessoreAletta = 0
                Datiprezzo.SpessoreTubo = 0
                Datiprezzo.SpessoreCurvette = 0

                ' Maps the frame material Fe to "Z", Al to "AL" and Cu to "CO". Any other text
                ' gives an empty string. Thanks to Option Compare Text, "fe" or "AL" also match.
                Datiprezzo.MaterialeTelaio = IIf(cboMat.Text = "Fe", "Z", IIf(cboMat.Text = "Al", "AL", IIf(cboMat.Text = "Cu", "CO", "")))
                Datiprezzo.SpessoreTelaio = 2
                ' Column 23 is copied as text, so its format depends on how the list was filled.
                Datiprezzo.ProfonditaTelaio = lswVer.Items(r).SubItems(23).Text
                Datiprezzo.NumeroSpalle = 2
                Datiprezzo.NumeroPiegheSpalle = 4
                Datiprezzo.PunzonaturaSpalla = "P"
                Datiprezzo.NumeroCoperchi = 2

                Datiprezzo.NumeroPiegheCoperchi = 4
                Datiprezzo.PunzonaturaCoperchio = "P"
                Datiprezzo.NumeroConvogliatori = 0
                Datiprezzo.PunzonaturaConvogliatore = ""
                Datiprezzo.TipoVerniciatura = "NO"
                Datiprezzo.Coll48 = 0
                Datiprezzo.TipoMandrinatura = "O"
                Datiprezzo.TipoSaldatura = "M"
                Datiprezzo.CollettoreManuale = "AUTO"
                Datiprezzo.LottoProduzione = 1

                ' All four manual-collector groups and, below, both manual-distributor groups are
                ' written as zeros on every call, so no earlier values remain in Datiprezzo.
                Datiprezzo.NumeroCollMan1 = 0
                Datiprezzo.SviluppoCollettore1 = 0
                Datiprezzo.DiametroCollettore1 = 0
                Datiprezzo.SpessoreCollettore1 = 0
                Datiprezzo.CircuitiCollettore1 = 0
                Datiprezzo.OperazioniCollettore1 = 0

                Datiprezzo.NumeroCollMan2 = 0
                Datiprezzo.SviluppoCollettore2 = 0
                Datiprezzo.DiametroCollettore2 = 0
                Datiprezzo.SpessoreCollettore2 = 0
                Datiprezzo.CircuitiCollettore2 = 0
                Datiprezzo.OperazioniCollettore2 = 0

                Datiprezzo.NumeroCollMan3 = 0
                Datiprezzo.SviluppoCollettore3 = 0
                Datiprezzo.DiametroCollettore3 = 0
                Datiprezzo.SpessoreCollettore3 = 0
                Datiprezzo.CircuitiCollettore3 = 0
                Datiprezzo.OperazioniCollettore3 = 0

                Datiprezzo.NumeroCollMan4 = 0
                Datiprezzo.SviluppoCollettore4 = 0
                Datiprezzo.DiametroCollettore4 = 0
                Datiprezzo.SpessoreCollettore4 = 0
                Datiprezzo.CircuitiCollettore4 = 0
                Datiprezzo.OperazioniCollettore4 = 0

                Datiprezzo.NumeroDistMan1 = 0
                Datiprezzo.CircuitiDistMan1 = 0
                Datiprezzo.DiametroDistMan1 = 0
                Datiprezzo.SviluppoDistMan1 = 0
                Datiprezzo.SpessoreDistMan1 = 0

                Datiprezzo.NumeroDistMan2 = 0
                Datiprezzo.CircuitiDistMan2 = 0
                Datiprezzo.DiametroDistMan2 = 0
                Datiprezzo.SviluppoDistMan2 = 0
                Datiprezzo.SpessoreDistMan2 = 0

                ' Extra times and other costs are always zero here, so the price relies only on
                ' the fields above.
                Datiprezzo.TempoAggiuntivo1 = 0
                Datiprezzo.TempoAggiuntivo2 = 0
                Datiprezzo.CostoAltro1 = 0
                Datiprezzo.CostoAltro2 = 0
                Datiprezzo.CostoAltro3 = 0

                ' Columns 13 and 14 hold the inlet and outlet collector text, copied unchanged.
                Datiprezzo.CollIn = lswVer.Items(r).SubItems(13).Text
                Datiprezzo.CollOut = lswVer.Items(r).SubItems(14).Text
                ' The margin of 0.15 and the quantity of 1 are fixed for every quote built here.
                Datiprezzo.Margine = 0.15
                Datiprezzo.Quantity = 1

                ' Val gives 0 for the "NaN" a run without the licence's coefficients lists.
                Datiprezzo.Price = Val(lswVer.Items(r).Text)
                ' Columns 16, 18, 20, 21, 22 and column 6 go through CSng. CSng throws an
                ' InvalidCastException on empty or non-numeric text, whereas the Val calls return
                ' 0. CSng also parses with the current culture, while Val accepts only a period as
                ' the decimal separator.
                Datiprezzo.FrameType = lswVer.Items(r).SubItems(15).Text
                Datiprezzo.FrameThickness = CSng(lswVer.Items(r).SubItems(16).Text)

                Datiprezzo.TubeType = lswVer.Items(r).SubItems(17).Text
                Datiprezzo.TubeThickness = CSng(lswVer.Items(r).SubItems(18).Text)
                Datiprezzo.FinsType = lswVer.Items(r).SubItems(19).Text
                Datiprezzo.FinsThickness = CSng(lswVer.Items(r).SubItems(20).Text)
                Datiprezzo.SE = CSng(lswVer.Items(r).SubItems(21).Text)
                Datiprezzo.VI = CSng(lswVer.Items(r).SubItems(22).Text)
                ' Columns 1 to 12 carry the row's performance figures. Numeric ones use Val, so
                ' text that does not start with a number becomes 0 instead of raising an error.
                Datiprezzo.QA = Val(lswVer.Items(r).SubItems(1).Text)
                Datiprezzo.VA = Val(lswVer.Items(r).SubItems(2).Text)
                Datiprezzo.DPA = Val(lswVer.Items(r).SubItems(3).Text)
                Datiprezzo.TIA = lswVer.Items(r).SubItems(4).Text
                Datiprezzo.TUA = lswVer.Items(r).SubItems(5).Text
                Datiprezzo.POTENZA = CSng(lswVer.Items(r).SubItems(6).Text)
                Datiprezzo.QSEN = Val(lswVer.Items(r).SubItems(7).Text)
                Datiprezzo.DEUM = Val(lswVer.Items(r).SubItems(8).Text)
                Datiprezzo.TE = lswVer.Items(r).SubItems(9).Text
                Datiprezzo.TC = lswVer.Items(r).SubItems(10).Text
                ' These fields have no column in this list, so they are set to empty or zero.
                Datiprezzo.TIW = ""
                Datiprezzo.GLI = 0
                Datiprezzo.QW = 0
                Datiprezzo.VW = 0
                Datiprezzo.QR = Val(lswVer.Items(r).SubItems(11).Text)
                Datiprezzo.DPR = Val(lswVer.Items(r).SubItems(12).Text)
                Datiprezzo.DPW = 0

                ' Leaving the loop here means later selected rows, if the list allows several, are
                ' ignored.
                Exit For
            End If
        Next
        ' Runs whether or not a row was selected. With no selection, euPrezzo sees the Datiprezzo
        ' contents left by a previous call.
        euPrezzo.Show()
    End Sub


End Class
