' Builds a price-estimate record from the coil currently selected in the lswVer results list, then
' opens the euPrezzo form. CalcolaPrezzoCOND fills the shared datiprezzo object from several
' sources: the Tube and Geometry values pick the geometry code, pitches and bend values; the
' form's text boxes and combos supply dimensions and frame material; the selected list row
' supplies performance and material columns; everything else gets a fixed value. Only the first
' selected row is used. Option Compare Text makes every string comparison below case-insensitive,
' so Tube = "05r" matches "05R" and cboMat "fe" matches "Fe".
Option Compare Text
Option Explicit On

Imports System.IO.Ports
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Media
Imports System.Windows
Imports System.Data.SqlClient
Imports System.Windows.Controls
Imports System.Windows.Media
Imports Spire.Doc
Imports Spire.Doc.Documents
Imports System.Net.Mail


Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Works on the shared datiprezzo object rather than a local one, so any field not assigned
    ''' here keeps the value it had from an earlier call.
    ''' </summary>
    Private Sub CalcolaPrezzoCOND()


        ' Scans the list for the first selected row and stops there through Exit For. If no row is
        ' selected, no field is touched and the loop simply ends.
        For i = 0 To lswVer.Items.Count - 1
            If lswVer.Items.Item(i).Selected = True Then
                'Riempio array per lancio preventivazione
                datiprezzo.TipoManoDopera = TipoClientePerPrezzo
                ' These four values are constants for every condenser estimate; only the
                ' refrigerant comes from the form.
                datiprezzo.TempoPreparazioneMacchina = 120
                datiprezzo.TipoRefr = cboRefrCond.Text
                datiprezzo.MaterialeFalsaSpalla = "N"

                ' Any tube code ending in R maps to "R"; every other code maps to "L", including
                ' "12S" and plain codes such as "10".
                If (Tube = "05R" Or Tube = "07R" Or Tube = "08R" Or Tube = "10R" Or Tube = "12R") Then
                    datiprezzo.Tubo = "R"
                Else
                    datiprezzo.Tubo = "L"
                End If

                ' The geometry blocks are separate If statements, not ElseIf. Each Tube/Geometry
                ' pair appears once, so at most one block runs. An unlisted pair, for example Tube
                ' "05" with Geometry "22", matches none, and Geom, PassoTubi, PassoRanghi and both
                ' bend values keep their previous contents.
                If Tube = "05" And Geometry = "17" Then
                    datiprezzo.Geom = "0517"
                    datiprezzo.PassoTubi = 20.0
                    datiprezzo.PassoRanghi = 17.3
                    datiprezzo.PiegaSpalla = 30
                    datiprezzo.PiegaCoperchio = 30
                End If

                If Tube = "05R" And Geometry = "17" Then
                    datiprezzo.Geom = "0517R"
                    datiprezzo.PassoTubi = 20.0
                    datiprezzo.PassoRanghi = 17.3
                    datiprezzo.PiegaSpalla = 30
                    datiprezzo.PiegaCoperchio = 30
                End If


                If Tube = "07" And Geometry = "22" Then
                    datiprezzo.Geom = "0722"
                    datiprezzo.PassoTubi = 25
                    datiprezzo.PassoRanghi = 21.65
                    datiprezzo.PiegaSpalla = 30
                    datiprezzo.PiegaCoperchio = 30
                End If

                If Tube = "07R" And Geometry = "22" Then
                    datiprezzo.Geom = "0722R"
                    datiprezzo.PassoTubi = 25
                    datiprezzo.PassoRanghi = 21.65
                    datiprezzo.PiegaSpalla = 30
                    datiprezzo.PiegaCoperchio = 30
                End If

                If Tube = "08" And Geometry = "22" Then
                    datiprezzo.Geom = "0822"
                    datiprezzo.PassoTubi = 25
                    datiprezzo.PassoRanghi = 21.65
                    datiprezzo.PiegaSpalla = 30
                    datiprezzo.PiegaCoperchio = 30
                End If

                If Tube = "08R" And Geometry = "22" Then
                    datiprezzo.Geom = "0822R"
                    datiprezzo.PassoTubi = 25
                    datiprezzo.PassoRanghi = 21.65
                    datiprezzo.PiegaSpalla = 30
                    datiprezzo.PiegaCoperchio = 30
                End If

                ' For Tube "10" with geometries 12, 22 and 25, the code starts with "25" and the
                ' tube pitch is 25. With geometry 26 below, the code starts with "10" and the
                ' pitch becomes 30.
                If Tube = "10" And Geometry = "12" Then
                    datiprezzo.Geom = "2512"
                    datiprezzo.PassoTubi = 25
                    datiprezzo.PassoRanghi = 12.5
                    datiprezzo.PiegaSpalla = 30
                    datiprezzo.PiegaCoperchio = 30
                End If

                If Tube = "10R" And Geometry = "12" Then
                    datiprezzo.Geom = "2512R"
                    datiprezzo.PassoTubi = 25
                    datiprezzo.PassoRanghi = 12.5
                    datiprezzo.PiegaSpalla = 30
                    datiprezzo.PiegaCoperchio = 30
                End If

                If Tube = "10" And Geometry = "22" Then
                    datiprezzo.Geom = "2522"
                    datiprezzo.PassoTubi = 25
                    datiprezzo.PassoRanghi = 21.65
                    datiprezzo.PiegaSpalla = 30
                    datiprezzo.PiegaCoperchio = 30
                End If

                If Tube = "10R" And Geometry = "22" Then
                    datiprezzo.Geom = "2522R"
                    datiprezzo.PassoTubi = 25
                    datiprezzo.PassoRanghi = 21.65
                    datiprezzo.PiegaSpalla = 30
                    datiprezzo.PiegaCoperchio = 30
                End If


                If Tube = "10" And Geometry = "25" Then
                    datiprezzo.Geom = "2525"
                    datiprezzo.PassoTubi = 25
                    datiprezzo.PassoRanghi = 25.0
                    datiprezzo.PiegaSpalla = 30
                    datiprezzo.PiegaCoperchio = 30
                End If

                If Tube = "10R" And Geometry = "25" Then
                    datiprezzo.Geom = "2525R"
                    datiprezzo.PassoTubi = 25
                    datiprezzo.PassoRanghi = 25.0
                    datiprezzo.PiegaSpalla = 30
                    datiprezzo.PiegaCoperchio = 30
                End If

                ' From geometry 26 upward, both bend values rise from 30 to 40 and the tube pitch
                ' grows to 30, or to 40 for geometry 35.
                If Tube = "10" And Geometry = "26" Then
                    datiprezzo.Geom = "1026"
                    datiprezzo.PassoTubi = 30
                    datiprezzo.PassoRanghi = 26.0
                    datiprezzo.PiegaSpalla = 40
                    datiprezzo.PiegaCoperchio = 40

                End If

                If Tube = "10R" And Geometry = "26" Then
                    datiprezzo.Geom = "1026R"
                    datiprezzo.PassoTubi = 30
                    datiprezzo.PassoRanghi = 26.0
                    datiprezzo.PiegaSpalla = 40
                    datiprezzo.PiegaCoperchio = 40

                End If

                If Tube = "12" And Geometry = "26" Then
                    datiprezzo.Geom = "1226"
                    datiprezzo.PassoTubi = 30
                    datiprezzo.PassoRanghi = 26.0
                    datiprezzo.PiegaSpalla = 40
                    datiprezzo.PiegaCoperchio = 40
                End If

                If Tube = "12R" And Geometry = "26" Then
                    datiprezzo.Geom = "1226R"
                    datiprezzo.PassoTubi = 30
                    datiprezzo.PassoRanghi = 26.0
                    datiprezzo.PiegaSpalla = 40
                    datiprezzo.PiegaCoperchio = 40
                End If

                If Tube = "12" And Geometry = "35" Then
                    datiprezzo.Geom = "1235"
                    datiprezzo.PassoTubi = 40
                    datiprezzo.PassoRanghi = 35.0
                    datiprezzo.PiegaSpalla = 40
                    datiprezzo.PiegaCoperchio = 40
                End If

                If Tube = "12R" And Geometry = "35" Then
                    datiprezzo.Geom = "1235R"
                    datiprezzo.PassoTubi = 40
                    datiprezzo.PassoRanghi = 35.0
                    datiprezzo.PiegaSpalla = 40
                    datiprezzo.PiegaCoperchio = 40
                End If

                ' "12S" is only handled with geometry 35. Its Tubo was already set to "L" by the
                ' suffix test above, because only the R suffix gives "R".
                If Tube = "12S" And Geometry = "35" Then
                    datiprezzo.Geom = "1235S"
                    datiprezzo.PassoTubi = 40
                    datiprezzo.PassoRanghi = 35.0
                    datiprezzo.PiegaSpalla = 40
                    datiprezzo.PiegaCoperchio = 40
                End If

                datiprezzo.Funzionamento = "C"
                datiprezzo.Flusso = "O1"
                ' Val reads the leading numeric part of the text and returns 0 for empty or
                ' non-numeric input. For example, "1200mm" gives 1200 and "" gives 0. The same
                ' holds for every Val call below.
                datiprezzo.Altezza = Val(txtH.Text)
                datiprezzo.TubiPerRango = Tpr1
                datiprezzo.Ranghi = Val(txtRow.Text)
                ' FinSpa is scaled by ten, so a FinSpa of 2.1 stores 21. The same product is
                ' reused in the Sigla below.
                datiprezzo.PassoAlette = FinSpa * 10
                datiprezzo.Lunghezza = Val(txtL.Text)
                datiprezzo.Circuiti = Val(txtCirc.Text)

                ' The identifier concatenates the geometry code, a fixed "CXX" and zero-padded
                ' fields, each followed by a space except the last. For example, Geom "0722", Tpr1
                ' 24, 4 rows, FinSpa 2.1, length 1200 and 8 circuits give "0722 CXX 24 04 21 1200
                ' 08", with Fins appended directly after the circuit count and no space.
                datiprezzo.Sigla = datiprezzo.Geom & " CXX " & Format(Tpr1, "00 ") & Format(datiprezzo.Ranghi, "00 ") &
                              Format(FinSpa * 10, "00 ") & Format(datiprezzo.Lunghezza, "0000 ") & Format(datiprezzo.Circuiti, "00") & Fins

                datiprezzo.TipoAletta = Fins
                ' All thicknesses and counts in this group are fixed at zero or set to constants;
                ' none are read from the form.
                datiprezzo.Spezzoni = 0
                datiprezzo.TubiSaltati = Val(txtUnusedTube.Text)
                datiprezzo.Circuitazioni = 1
                datiprezzo.CircuitiImbricati = "EMB"
                datiprezzo.NumeroPiegheBatteria = 0 'non utilizzato
                datiprezzo.SviluppoRanghi = "S"
                datiprezzo.SpessoreAletta = 0
                datiprezzo.SpessoreTubo = 0
                datiprezzo.SpessoreCurvette = 0
                ' Maps the frame material combo: "Fe" becomes "Z", "Al" becomes "AL", "Cu" becomes
                ' "CO", and any other text becomes an empty string.
                datiprezzo.MaterialeTelaio = IIf(cboMat.Text = "Fe", "Z", IIf(cboMat.Text = "Al", "AL", IIf(cboMat.Text = "Cu", "CO", "")))
                datiprezzo.SpessoreTelaio = 2
                ' The frame depth comes from column 22 of the selected row, so every row in lswVer
                ' must carry subitems up to index 22 for this lookup to succeed.
                datiprezzo.ProfonditaTelaio = lswVer.Items.Item(i).SubItems.Item(22).Text
                datiprezzo.NumeroSpalle = 2
                datiprezzo.NumeroPiegheSpalle = 4
                datiprezzo.PunzonaturaSpalla = "P"
                datiprezzo.NumeroCoperchi = 2
                datiprezzo.NumeroPiegheCoperchi = 4
                datiprezzo.PunzonaturaCoperchio = "P"
                datiprezzo.NumeroConvogliatori = 0
                datiprezzo.PunzonaturaConvogliatore = ""
                datiprezzo.TipoVerniciatura = "NO"
                datiprezzo.Coll48 = 0
                datiprezzo.TipoMandrinatura = "O"
                datiprezzo.TipoSaldatura = "M"
                ' With the collector set to "AUTO", every manual collector and manual distributor
                ' slot below is zeroed. This clears values that an earlier call might have left in
                ' the shared record.
                datiprezzo.CollettoreManuale = "AUTO"
                datiprezzo.LottoProduzione = 1
                datiprezzo.NumeroCollMan1 = 0
                datiprezzo.SviluppoCollettore1 = 0
                datiprezzo.DiametroCollettore1 = 0
                datiprezzo.SpessoreCollettore1 = 0
                datiprezzo.CircuitiCollettore1 = 0
                datiprezzo.OperazioniCollettore1 = 0
                datiprezzo.NumeroCollMan2 = 0
                datiprezzo.SviluppoCollettore2 = 0
                datiprezzo.DiametroCollettore2 = 0
                datiprezzo.SpessoreCollettore2 = 0
                datiprezzo.CircuitiCollettore2 = 0
                datiprezzo.OperazioniCollettore2 = 0
                datiprezzo.NumeroCollMan3 = 0
                datiprezzo.SviluppoCollettore3 = 0
                datiprezzo.DiametroCollettore3 = 0
                datiprezzo.SpessoreCollettore3 = 0
                datiprezzo.CircuitiCollettore3 = 0
                datiprezzo.OperazioniCollettore3 = 0
                datiprezzo.NumeroCollMan4 = 0
                datiprezzo.SviluppoCollettore4 = 0
                datiprezzo.DiametroCollettore4 = 0
                datiprezzo.SpessoreCollettore4 = 0
                datiprezzo.CircuitiCollettore4 = 0
                datiprezzo.OperazioniCollettore4 = 0
                datiprezzo.NumeroDistMan1 = 0
                datiprezzo.CircuitiDistMan1 = 0
                datiprezzo.DiametroDistMan1 = 0
                datiprezzo.SviluppoDistMan1 = 0
                datiprezzo.SpessoreDistMan1 = 0
                datiprezzo.NumeroDistMan2 = 0
                datiprezzo.CircuitiDistMan2 = 0
                datiprezzo.DiametroDistMan2 = 0
                datiprezzo.SviluppoDistMan2 = 0
                datiprezzo.SpessoreDistMan2 = 0
                datiprezzo.TempoAggiuntivo1 = 0
                datiprezzo.TempoAggiuntivo2 = 0
                datiprezzo.CostoAltro1 = 0
                datiprezzo.CostoAltro2 = 0
                datiprezzo.CostoAltro3 = 0
                ' The inlet and outlet collector values are copied as raw text from columns 12 and
                ' 13, without numeric parsing.
                datiprezzo.CollIn = lswVer.Items.item(i).SubItems.Item(12).Text
                datiprezzo.CollOut = lswVer.Items.item(i).SubItems.Item(13).Text
                ' The margin is fixed at 0.15 and the quantity at 1. The base price is parsed with
                ' Val from the row's main text, which is column 0.
                datiprezzo.Margine = 0.15
                datiprezzo.Quantity = 1
                datiprezzo.Price = Val(lswVer.Items.item(i).Text)
                datiprezzo.FrameType = lswVer.Items.item(i).SubItems.Item(14).Text
                datiprezzo.FrameThickness = lswVer.Items.Item(i).SubItems.Item(15).Text
                datiprezzo.TubeType = lswVer.Items.Item(i).SubItems.Item(16).Text
                datiprezzo.TubeThickness = lswVer.Items.item(i).SubItems.Item(17).Text
                datiprezzo.FinsType = lswVer.Items.item(i).SubItems.Item(18).Text
                datiprezzo.FinsThickness = lswVer.Items.item(i).SubItems.Item(19).Text
                datiprezzo.SE = lswVer.Items.item(i).SubItems.Item(20).Text
                datiprezzo.VI = lswVer.Items.item(i).SubItems.Item(21).Text
                ' QA, VA and DPA, from columns 1 to 3, go through Val, while TIA, TUA and POTENZA,
                ' from columns 4 to 6, are copied as text.
                datiprezzo.QA = Val(lswVer.Items.item(i).SubItems.Item(1).Text)
                datiprezzo.VA = Val(lswVer.Items.item(i).SubItems.Item(2).Text)
                datiprezzo.DPA = Val(lswVer.Items.item(i).SubItems.Item(3).Text)
                datiprezzo.TIA = lswVer.Items.item(i).SubItems.Item(4).Text
                datiprezzo.TUA = lswVer.Items.item(i).SubItems.Item(5).Text
                datiprezzo.POTENZA = lswVer.Items.item(i).SubItems.Item(6).Text
                ' QSEN is given the same value as POTENZA, so the two fields always match after
                ' this call.
                datiprezzo.QSEN = datiprezzo.POTENZA
                ' TE is read from column 8 and TC from column 7.
                datiprezzo.TE = lswVer.Items.item(i).SubItems.Item(8).Text
                datiprezzo.TC = lswVer.Items.item(i).SubItems.Item(7).Text
                ' The remaining fields, which are not read from the row, are set to an empty
                ' string or zero. QR and DPR, from columns 9 and 10, are the only other numeric
                ' values parsed.
                datiprezzo.TIW = ""
                datiprezzo.GLI = 0
                datiprezzo.QW = 0
                datiprezzo.VW = 0
                datiprezzo.QR = Val(lswVer.Items.item(i).SubItems.Item(9).Text)
                datiprezzo.DPR = Val(lswVer.Items.item(i).SubItems.Item(10).Text)
                datiprezzo.DPW = 0

                ' Leaves the loop after the first selected row, so any additional selected rows
                ' are ignored.
                Exit For
            End If
        Next

        ' euPrezzo is shown after the loop whether or not a row was found. With no selection,
        ' datiprezzo still holds whatever an earlier call left in it.
        euPrezzo.Show()

    End Sub

End Class
