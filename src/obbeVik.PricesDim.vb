Option Compare Text

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dimensioning twin of CalcolaPrezzoEVAP: copies the first selected row of lswDim, as
    ''' CalcEVAP_DIM_Vallevan writes it, together with the Dim tab's inputs, into Datiprezzo, then
    ''' opens euPrezzo. Columns 10 to 15 hold capacity, sensible capacity, TE, TC, refrigerant flow
    ''' and pressure drop; the row carries no dehumidification.
    ''' </summary>
    Private Sub CalcolaPrezzoEVAP_DIM()
        ' Only the first selected row is used. With no row selected, Datiprezzo keeps its earlier
        ' contents and the price form still opens, as in the Verification twin.
        For r As Integer = 0 To lswDim.Items.Count - 1
            If lswDim.Items(r).Selected Then
                Datiprezzo.TipoRefr = cboRefrDim.Text
                Datiprezzo.Funzionamento = "E"
                Call DatiprezzoDaRigaDim(lswDim.Items(r))

                Datiprezzo.QSEN = Val(lswDim.Items(r).SubItems(11).Text)
                Datiprezzo.DEUM = 0
                Datiprezzo.TE = lswDim.Items(r).SubItems(12).Text
                Datiprezzo.TC = lswDim.Items(r).SubItems(13).Text
                ' Val reads the leading number, so "12[3.4K]" gives 12.
                Datiprezzo.QR = Val(lswDim.Items(r).SubItems(14).Text)
                Datiprezzo.DPR = Val(lswDim.Items(r).SubItems(15).Text)
                Datiprezzo.TIW = ""
                Datiprezzo.GLI = 0
                Datiprezzo.QW = 0
                Datiprezzo.VW = 0
                Datiprezzo.DPW = 0

                Exit For
            End If
        Next
        euPrezzo.Show()
    End Sub

    ''' <summary>
    ''' Dimensioning twin of CalcolaPrezzoCOND, on the rows of CalcCOND_DIM_Vallevan: columns 11
    ''' to 14 hold TC, TE, refrigerant flow and pressure drop.
    ''' </summary>
    Private Sub CalcolaPrezzoCOND_DIM()
        For r As Integer = 0 To lswDim.Items.Count - 1
            If lswDim.Items(r).Selected Then
                Datiprezzo.TipoRefr = cboRefrCondDim.Text
                Datiprezzo.Funzionamento = "C"
                Call DatiprezzoDaRigaDim(lswDim.Items(r))

                ' The same capacity figure is also sent as the sensible capacity.
                Datiprezzo.QSEN = Datiprezzo.POTENZA
                Datiprezzo.TC = lswDim.Items(r).SubItems(11).Text
                Datiprezzo.TE = lswDim.Items(r).SubItems(12).Text
                Datiprezzo.QR = Val(lswDim.Items(r).SubItems(13).Text)
                Datiprezzo.DPR = Val(lswDim.Items(r).SubItems(14).Text)
                Datiprezzo.TIW = ""
                Datiprezzo.GLI = 0
                Datiprezzo.QW = 0
                Datiprezzo.VW = 0
                Datiprezzo.DPW = 0

                Exit For
            End If
        Next
        euPrezzo.Show()
    End Sub

    ''' <summary>
    ''' Dimensioning twin of CalcolaPrezzoWATER, for HEAT and COOL. The heating row
    ''' (CalcHEAT_DIM_Vallevan) holds water in/out, flow, velocity and pressure drop in columns 11
    ''' to 14; the cooling row (CalcCOOL_DIM_Vallevan) has the sensible capacity in column 11, which
    ''' moves them to 12 to 15. The glycol is the one the Dim page was calculated with.
    ''' </summary>
    Private Sub CalcolaPrezzoWATER_DIM()
        For r As Integer = 0 To lswDim.Items.Count - 1
            If lswDim.Items(r).Selected Then
                Datiprezzo.TipoRefr = "ALTRO"
                Datiprezzo.Funzionamento = "W"
                Call DatiprezzoDaRigaDim(lswDim.Items(r))

                If CalcTypeDim = "HEAT" Then
                    Datiprezzo.QSEN = 0
                    Datiprezzo.TIW = lswDim.Items(r).SubItems(11).Text
                    Datiprezzo.QW = Val(lswDim.Items(r).SubItems(12).Text)
                    Datiprezzo.VW = CSng(lswDim.Items(r).SubItems(13).Text)
                    Datiprezzo.DPW = Val(lswDim.Items(r).SubItems(14).Text)
                    Datiprezzo.GLI = Val(txtGliDim.Text)
                Else
                    Datiprezzo.QSEN = CSng(lswDim.Items(r).SubItems(11).Text)
                    Datiprezzo.TIW = lswDim.Items(r).SubItems(12).Text
                    Datiprezzo.QW = Val(lswDim.Items(r).SubItems(13).Text)
                    Datiprezzo.VW = CSng(lswDim.Items(r).SubItems(14).Text)
                    Datiprezzo.DPW = Val(lswDim.Items(r).SubItems(15).Text)
                    Datiprezzo.GLI = Val(txtGliCoolDim.Text)
                End If
                Datiprezzo.DEUM = 0

                Exit For
            End If
        Next
        euPrezzo.Show()
    End Sub

    ''' <summary>
    ''' What the three Dimensioning rows have in common: the coil (designation in column 1, rows,
    ''' fin spacing and circuits in 2 to 4), the air side in 5 to 10, and from column 16 on the
    ''' collectors, frame, tube and fin data, surface, volume, frame depth and skipped tubes; the
    ''' geometry, tube, fins and frame material come from the Dim tab, the fixed manufacturing
    ''' defaults are those of the Verification twins.
    ''' </summary>
    Private Sub DatiprezzoDaRigaDim(Riga As ListViewItem)
        Dim Rmax As Single = 0

        Datiprezzo.TipoManoDopera = TipoClientePerPrezzo
        Datiprezzo.TempoPreparazioneMacchina = 120
        Datiprezzo.MaterialeFalsaSpalla = "N"
        Datiprezzo.Tubo = IIf(TubeDim = "05R" Or TubeDim = "07R" Or TubeDim = "08R" Or TubeDim = "10R" Or TubeDim = "12R", "R", "L")
        ' Geom, tube pitch and row pitch of the Dim tab's pattern and tube.
        GetGeometricCharacteristics(GeometryDim, Datiprezzo.PassoTubi, Rmax, Datiprezzo.Geom, Datiprezzo.PassoRanghi, TubeDim)
        ' Geometries 26 and 35 use bends of 40 instead of 30.
        Datiprezzo.PiegaSpalla = IIf(GeometryDim = "26" Or GeometryDim = "35", 40, 30)
        Datiprezzo.PiegaCoperchio = Datiprezzo.PiegaSpalla

        ' The designation as the row shows it: "2522 EXX 24 04 25 1000 12A" holds the tubes per
        ' row in its third field, and the coil's height is those tubes times the tube pitch.
        Datiprezzo.Sigla = Riga.SubItems(1).Text
        Datiprezzo.Flusso = "O1"
        Datiprezzo.TubiPerRango = Val(Split(Datiprezzo.Sigla, " ")(2))
        Datiprezzo.Altezza = Datiprezzo.TubiPerRango * Datiprezzo.PassoTubi
        Datiprezzo.Ranghi = Val(Riga.SubItems(2).Text)
        ' The fin spacing is stored times ten, so 2.5 gives 25.
        Datiprezzo.PassoAlette = CSng(Riga.SubItems(3).Text) * 10
        Datiprezzo.Lunghezza = Val(txtLDim.Text)
        Datiprezzo.Circuiti = Val(Riga.SubItems(4).Text)
        Datiprezzo.TipoAletta = FinsDim
        Datiprezzo.Spezzoni = 0
        Datiprezzo.TubiSaltati = Val(Riga.SubItems(27).Text)

        Datiprezzo.Circuitazioni = 1
        Datiprezzo.CircuitiImbricati = "EMB"
        Datiprezzo.NumeroPiegheBatteria = 0
        Datiprezzo.SviluppoRanghi = "S"
        Datiprezzo.SpessoreAletta = 0
        Datiprezzo.SpessoreTubo = 0
        Datiprezzo.SpessoreCurvette = 0

        Datiprezzo.MaterialeTelaio = IIf(cboMatDim.Text = "Fe", "Z", IIf(cboMatDim.Text = "Al", "AL", IIf(cboMatDim.Text = "Cu", "CO", "")))
        Datiprezzo.SpessoreTelaio = 2
        Datiprezzo.ProfonditaTelaio = Val(Riga.SubItems(26).Text)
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
        Datiprezzo.TempoAggiuntivo1 = 0
        Datiprezzo.TempoAggiuntivo2 = 0
        Datiprezzo.CostoAltro1 = 0
        Datiprezzo.CostoAltro2 = 0
        Datiprezzo.CostoAltro3 = 0
        Datiprezzo.Margine = 0.15
        Datiprezzo.Quantity = 1

        ' Val gives 0 for the "NaN" a run without the licence's coefficients lists.
        Datiprezzo.Price = Val(Riga.Text)
        Datiprezzo.CollIn = Riga.SubItems(16).Text
        Datiprezzo.CollOut = Riga.SubItems(17).Text
        Datiprezzo.FrameType = Riga.SubItems(18).Text
        Datiprezzo.FrameThickness = CSng(Riga.SubItems(19).Text)
        Datiprezzo.TubeType = Riga.SubItems(20).Text
        Datiprezzo.TubeThickness = CSng(Riga.SubItems(21).Text)
        Datiprezzo.FinsType = Riga.SubItems(22).Text
        Datiprezzo.FinsThickness = CSng(Riga.SubItems(23).Text)
        Datiprezzo.SE = CSng(Riga.SubItems(24).Text)
        Datiprezzo.VI = CSng(Riga.SubItems(25).Text)

        Datiprezzo.QA = Val(Riga.SubItems(5).Text)
        Datiprezzo.VA = Val(Riga.SubItems(6).Text)
        Datiprezzo.DPA = Val(Riga.SubItems(7).Text)
        Datiprezzo.TIA = Riga.SubItems(8).Text
        Datiprezzo.TUA = Riga.SubItems(9).Text
        Datiprezzo.POTENZA = CSng(Riga.SubItems(10).Text)
    End Sub

End Class
