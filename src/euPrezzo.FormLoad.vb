Option Compare Text

Partial Public Class euPrezzo
    Inherits Form

    ''' <summary>
    ''' Shows the coil that the CalcolaPrezzo routine of the double-clicked row put in Datiprezzo:
    ''' price, geometry, frame, tube and fins on the right, the coil's sizes on the drawing. Covers
    ''' and shoulders start at the record's bends and may be edited; Update adds them up.
    ''' </summary>
    Private Sub euPrezzo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Geometria: passo tubi x passo ranghi, e.g. "25x21.65mm".
        Datiprezzo.GeomDescription = Format(Datiprezzo.PassoTubi, "0") & "x" & Format(Datiprezzo.PassoRanghi, "0.00") & "mm"
        lblSigla.Text = Datiprezzo.GeomDescription
        lblFrame.Text = Datiprezzo.FrameType & " " & Format(Datiprezzo.FrameThickness, "0.00") & "mm"
        lblTube.Text = Datiprezzo.Tubo & " Ø" & Datiprezzo.TubeType & "x" & Format(Datiprezzo.TubeThickness, "0.00") & "mm"
        lblFins.Text = Datiprezzo.FinsType & " " & Format(Datiprezzo.FinsThickness, "0.00") & "mm"
        lblPrice.Text = Format(Datiprezzo.Price, "0")
        lblPriceValidity.Text = "Validità prezzo fino al " & Format(PriceValidity, "dd.MM.yyyy")

        ' Distributore (ingresso) in alto, collettore (uscita) in basso.
        lblDiamDistr.Text = "1x Ø" & Datiprezzo.CollIn & "mm"
        lblDiamColl.Text = "1x Ø" & Datiprezzo.CollOut & "mm"
        lblPassoAlette.Text = Format(Datiprezzo.PassoAlette / 10, "0.0")
        lblAltezza.Text = Datiprezzo.Altezza
        lblLunghezza.Text = Datiprezzo.Lunghezza
        txtProfondita.Text = Datiprezzo.ProfonditaTelaio
        txtCoperchioSup.Text = Datiprezzo.PiegaCoperchio
        txtCoperchioInf.Text = Datiprezzo.PiegaCoperchio
        txtSpallaSx.Text = Datiprezzo.PiegaSpalla
        txtSpallaDx.Text = Datiprezzo.PiegaSpalla

        ' The quote is printed in the program's language unless another one is chosen.
        Select Case obbeVik.tsddbLanguage.Tag
            Case "IT" : rbPrintIT.Checked = True
            Case "DE" : rbPrintDE.Checked = True
            Case "FR" : rbPrintFR.Checked = True
            Case Else : rbPrintUK.Checked = True
        End Select

        Call cmdUpdate_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Total height and length: the finned size plus the covers and the shoulders as typed (Val
    ''' reads empty text as 0).
    ''' </summary>
    Private Sub cmdUpdate_Click(sender As Object, e As EventArgs) Handles cmdUpdate.Click
        txtHT.Text = Val(lblAltezza.Text) + Val(txtCoperchioSup.Text) + Val(txtCoperchioInf.Text)
        txtLT.Text = Val(lblLunghezza.Text) + Val(txtSpallaSx.Text) + Val(txtSpallaDx.Text)
    End Sub

    ''' <summary>
    ''' The buttons' texts are the language codes cmdPrint_Click selects on.
    ''' </summary>
    Private Sub rbPrint_CheckedChanged(sender As Object, e As EventArgs) Handles rbPrintUK.CheckedChanged, rbPrintIT.CheckedChanged, rbPrintDE.CheckedChanged, rbPrintFR.CheckedChanged
        If CType(sender, RadioButton).Checked Then LanguageToPrint = CType(sender, RadioButton).Text
    End Sub

End Class
