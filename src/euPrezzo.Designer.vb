Partial Class euPrezzo
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(euPrezzo))
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.lblFinsTitle = New System.Windows.Forms.Label()
        Me.lblFins = New System.Windows.Forms.Label()
        Me.lblTubeTitle = New System.Windows.Forms.Label()
        Me.lblTube = New System.Windows.Forms.Label()
        Me.lblFrameTitle = New System.Windows.Forms.Label()
        Me.lblFrame = New System.Windows.Forms.Label()
        Me.lblSiglaTitle = New System.Windows.Forms.Label()
        Me.lblSigla = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.lblDiamColl = New System.Windows.Forms.Label()
        Me.lblDiamDistr = New System.Windows.Forms.Label()
        Me.lblPassoAlette = New System.Windows.Forms.Label()
        Me.lblAltezza = New System.Windows.Forms.Label()
        Me.txtProfondita = New System.Windows.Forms.TextBox()
        Me.txtCoperchioInf = New System.Windows.Forms.TextBox()
        Me.txtCoperchioSup = New System.Windows.Forms.TextBox()
        Me.lblLunghezza = New System.Windows.Forms.Label()
        Me.txtSpallaDx = New System.Windows.Forms.TextBox()
        Me.txtSpallaSx = New System.Windows.Forms.TextBox()
        Me.txtLT = New System.Windows.Forms.TextBox()
        Me.txtHT = New System.Windows.Forms.TextBox()
        Me.rbPrintUK = New System.Windows.Forms.RadioButton()
        Me.rbPrintIT = New System.Windows.Forms.RadioButton()
        Me.rbPrintDE = New System.Windows.Forms.RadioButton()
        Me.rbPrintFR = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.lblPriceValidity = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdPrint.Location = New System.Drawing.Point(838, 341)
        Me.cmdPrint.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(341, 57)
        Me.cmdPrint.TabIndex = 74
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdUpdate.Location = New System.Drawing.Point(839, 276)
        Me.cmdUpdate.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(341, 57)
        Me.cmdUpdate.TabIndex = 52
        Me.cmdUpdate.Text = "Update"
        Me.cmdUpdate.UseVisualStyleBackColor = False
        '
        'lblFinsTitle
        '
        Me.lblFinsTitle.BackColor = System.Drawing.Color.White
        Me.lblFinsTitle.Location = New System.Drawing.Point(899, 233)
        Me.lblFinsTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.lblFinsTitle.Name = "lblFinsTitle"
        Me.lblFinsTitle.Size = New System.Drawing.Size(160, 16)
        Me.lblFinsTitle.TabIndex = 73
        Me.lblFinsTitle.Text = "Aletta"
        Me.lblFinsTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFins
        '
        Me.lblFins.AutoSize = True
        Me.lblFins.BackColor = System.Drawing.Color.White
        Me.lblFins.Location = New System.Drawing.Point(899, 253)
        Me.lblFins.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFins.Name = "lblFins"
        Me.lblFins.Size = New System.Drawing.Size(72, 16)
        Me.lblFins.TabIndex = 72
        Me.lblFins.Text = "XX 0.00mm"
        Me.lblFins.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTubeTitle
        '
        Me.lblTubeTitle.BackColor = System.Drawing.Color.White
        Me.lblTubeTitle.Location = New System.Drawing.Point(899, 193)
        Me.lblTubeTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.lblTubeTitle.Name = "lblTubeTitle"
        Me.lblTubeTitle.Size = New System.Drawing.Size(160, 16)
        Me.lblTubeTitle.TabIndex = 71
        Me.lblTubeTitle.Text = "Tubo"
        Me.lblTubeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTube
        '
        Me.lblTube.AutoSize = True
        Me.lblTube.BackColor = System.Drawing.Color.White
        Me.lblTube.Location = New System.Drawing.Point(899, 213)
        Me.lblTube.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTube.Name = "lblTube"
        Me.lblTube.Size = New System.Drawing.Size(112, 16)
        Me.lblTube.TabIndex = 70
        Me.lblTube.Text = "XX Ø0.00x0.00mm"
        Me.lblTube.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFrameTitle
        '
        Me.lblFrameTitle.BackColor = System.Drawing.Color.White
        Me.lblFrameTitle.Location = New System.Drawing.Point(899, 153)
        Me.lblFrameTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.lblFrameTitle.Name = "lblFrameTitle"
        Me.lblFrameTitle.Size = New System.Drawing.Size(160, 16)
        Me.lblFrameTitle.TabIndex = 69
        Me.lblFrameTitle.Text = "Telaio"
        Me.lblFrameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFrame
        '
        Me.lblFrame.AutoSize = True
        Me.lblFrame.BackColor = System.Drawing.Color.White
        Me.lblFrame.Location = New System.Drawing.Point(899, 173)
        Me.lblFrame.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFrame.Name = "lblFrame"
        Me.lblFrame.Size = New System.Drawing.Size(72, 16)
        Me.lblFrame.TabIndex = 68
        Me.lblFrame.Text = "XX 0.00mm"
        Me.lblFrame.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSiglaTitle
        '
        Me.lblSiglaTitle.BackColor = System.Drawing.Color.White
        Me.lblSiglaTitle.Location = New System.Drawing.Point(899, 113)
        Me.lblSiglaTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.lblSiglaTitle.Name = "lblSiglaTitle"
        Me.lblSiglaTitle.Size = New System.Drawing.Size(160, 16)
        Me.lblSiglaTitle.TabIndex = 67
        Me.lblSiglaTitle.Text = "Geometria"
        Me.lblSiglaTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSigla
        '
        Me.lblSigla.AutoSize = True
        Me.lblSigla.BackColor = System.Drawing.Color.White
        Me.lblSigla.Location = New System.Drawing.Point(899, 133)
        Me.lblSigla.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSigla.Name = "lblSigla"
        Me.lblSigla.Size = New System.Drawing.Size(86, 16)
        Me.lblSigla.TabIndex = 66
        Me.lblSigla.Text = "XXxXX.XXmm"
        Me.lblSigla.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(1036, 66)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 25)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "€"
        '
        'lblPrice
        '
        Me.lblPrice.BackColor = System.Drawing.Color.White
        Me.lblPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrice.Location = New System.Drawing.Point(839, 66)
        Me.lblPrice.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(191, 27)
        Me.lblPrice.TabIndex = 64
        Me.lblPrice.Text = "0"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDiamColl
        '
        Me.lblDiamColl.BackColor = System.Drawing.Color.White
        Me.lblDiamColl.Location = New System.Drawing.Point(97, 229)
        Me.lblDiamColl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDiamColl.Name = "lblDiamColl"
        Me.lblDiamColl.Size = New System.Drawing.Size(95, 26)
        Me.lblDiamColl.TabIndex = 63
        Me.lblDiamColl.Text = "1x Ø102mm"
        Me.lblDiamColl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDiamDistr
        '
        Me.lblDiamDistr.BackColor = System.Drawing.Color.White
        Me.lblDiamDistr.Location = New System.Drawing.Point(99, 38)
        Me.lblDiamDistr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDiamDistr.Name = "lblDiamDistr"
        Me.lblDiamDistr.Size = New System.Drawing.Size(93, 22)
        Me.lblDiamDistr.TabIndex = 62
        Me.lblDiamDistr.Text = "1x Ø42mm"
        Me.lblDiamDistr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPassoAlette
        '
        Me.lblPassoAlette.AutoSize = True
        Me.lblPassoAlette.BackColor = System.Drawing.Color.White
        Me.lblPassoAlette.Location = New System.Drawing.Point(392, 132)
        Me.lblPassoAlette.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPassoAlette.Name = "lblPassoAlette"
        Me.lblPassoAlette.Size = New System.Drawing.Size(24, 16)
        Me.lblPassoAlette.TabIndex = 61
        Me.lblPassoAlette.Text = "2.1"
        '
        'lblAltezza
        '
        Me.lblAltezza.AutoSize = True
        Me.lblAltezza.BackColor = System.Drawing.Color.White
        Me.lblAltezza.Location = New System.Drawing.Point(541, 132)
        Me.lblAltezza.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAltezza.Name = "lblAltezza"
        Me.lblAltezza.Size = New System.Drawing.Size(35, 16)
        Me.lblAltezza.TabIndex = 60
        Me.lblAltezza.Text = "2000"
        '
        'txtProfondita
        '
        Me.txtProfondita.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtProfondita.Location = New System.Drawing.Point(712, 263)
        Me.txtProfondita.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProfondita.Name = "txtProfondita"
        Me.txtProfondita.Size = New System.Drawing.Size(55, 15)
        Me.txtProfondita.TabIndex = 58
        Me.txtProfondita.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCoperchioInf
        '
        Me.txtCoperchioInf.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCoperchioInf.Location = New System.Drawing.Point(541, 230)
        Me.txtCoperchioInf.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCoperchioInf.Name = "txtCoperchioInf"
        Me.txtCoperchioInf.Size = New System.Drawing.Size(49, 15)
        Me.txtCoperchioInf.TabIndex = 57
        Me.txtCoperchioInf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCoperchioSup
        '
        Me.txtCoperchioSup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCoperchioSup.Location = New System.Drawing.Point(541, 46)
        Me.txtCoperchioSup.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCoperchioSup.Name = "txtCoperchioSup"
        Me.txtCoperchioSup.Size = New System.Drawing.Size(49, 15)
        Me.txtCoperchioSup.TabIndex = 56
        Me.txtCoperchioSup.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblLunghezza
        '
        Me.lblLunghezza.AutoSize = True
        Me.lblLunghezza.BackColor = System.Drawing.Color.White
        Me.lblLunghezza.Location = New System.Drawing.Point(357, 263)
        Me.lblLunghezza.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLunghezza.Name = "lblLunghezza"
        Me.lblLunghezza.Size = New System.Drawing.Size(42, 16)
        Me.lblLunghezza.TabIndex = 59
        Me.lblLunghezza.Text = "10000"
        '
        'txtSpallaDx
        '
        Me.txtSpallaDx.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSpallaDx.Location = New System.Drawing.Point(503, 263)
        Me.txtSpallaDx.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpallaDx.Name = "txtSpallaDx"
        Me.txtSpallaDx.Size = New System.Drawing.Size(44, 15)
        Me.txtSpallaDx.TabIndex = 55
        Me.txtSpallaDx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSpallaSx
        '
        Me.txtSpallaSx.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSpallaSx.Location = New System.Drawing.Point(212, 263)
        Me.txtSpallaSx.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpallaSx.Name = "txtSpallaSx"
        Me.txtSpallaSx.Size = New System.Drawing.Size(44, 15)
        Me.txtSpallaSx.TabIndex = 54
        Me.txtSpallaSx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLT
        '
        Me.txtLT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLT.Enabled = False
        Me.txtLT.Location = New System.Drawing.Point(345, 310)
        Me.txtLT.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLT.Name = "txtLT"
        Me.txtLT.Size = New System.Drawing.Size(73, 15)
        Me.txtLT.TabIndex = 75
        Me.txtLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLT.Visible = False
        '
        'txtHT
        '
        Me.txtHT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHT.Enabled = False
        Me.txtHT.Location = New System.Drawing.Point(587, 133)
        Me.txtHT.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHT.Name = "txtHT"
        Me.txtHT.Size = New System.Drawing.Size(73, 15)
        Me.txtHT.TabIndex = 76
        Me.txtHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHT.Visible = False
        '
        'rbPrintUK
        '
        Me.rbPrintUK.AutoSize = True
        Me.rbPrintUK.Location = New System.Drawing.Point(837, 151)
        Me.rbPrintUK.Margin = New System.Windows.Forms.Padding(4)
        Me.rbPrintUK.Name = "rbPrintUK"
        Me.rbPrintUK.Size = New System.Drawing.Size(46, 20)
        Me.rbPrintUK.TabIndex = 77
        Me.rbPrintUK.TabStop = True
        Me.rbPrintUK.Text = "UK"
        Me.rbPrintUK.UseVisualStyleBackColor = True
        '
        'rbPrintIT
        '
        Me.rbPrintIT.AutoSize = True
        Me.rbPrintIT.Location = New System.Drawing.Point(837, 111)
        Me.rbPrintIT.Margin = New System.Windows.Forms.Padding(4)
        Me.rbPrintIT.Name = "rbPrintIT"
        Me.rbPrintIT.Size = New System.Drawing.Size(40, 20)
        Me.rbPrintIT.TabIndex = 78
        Me.rbPrintIT.TabStop = True
        Me.rbPrintIT.Text = "IT"
        Me.rbPrintIT.UseVisualStyleBackColor = True
        '
        'rbPrintDE
        '
        Me.rbPrintDE.AutoSize = True
        Me.rbPrintDE.Location = New System.Drawing.Point(837, 191)
        Me.rbPrintDE.Margin = New System.Windows.Forms.Padding(4)
        Me.rbPrintDE.Name = "rbPrintDE"
        Me.rbPrintDE.Size = New System.Drawing.Size(47, 20)
        Me.rbPrintDE.TabIndex = 79
        Me.rbPrintDE.TabStop = True
        Me.rbPrintDE.Text = "DE"
        Me.rbPrintDE.UseVisualStyleBackColor = True
        '
        'rbPrintFR
        '
        Me.rbPrintFR.AutoSize = True
        Me.rbPrintFR.Location = New System.Drawing.Point(838, 231)
        Me.rbPrintFR.Margin = New System.Windows.Forms.Padding(4)
        Me.rbPrintFR.Name = "rbPrintFR"
        Me.rbPrintFR.Size = New System.Drawing.Size(46, 20)
        Me.rbPrintFR.TabIndex = 80
        Me.rbPrintFR.TabStop = True
        Me.rbPrintFR.Text = "FR"
        Me.rbPrintFR.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.lblPassoAlette)
        Me.Panel1.Controls.Add(Me.lblDiamDistr)
        Me.Panel1.Controls.Add(Me.lblDiamColl)
        Me.Panel1.Controls.Add(Me.lblLunghezza)
        Me.Panel1.Controls.Add(Me.txtCoperchioInf)
        Me.Panel1.Controls.Add(Me.txtLT)
        Me.Panel1.Controls.Add(Me.txtSpallaDx)
        Me.Panel1.Controls.Add(Me.txtProfondita)
        Me.Panel1.Controls.Add(Me.txtCoperchioSup)
        Me.Panel1.Controls.Add(Me.txtSpallaSx)
        Me.Panel1.Controls.Add(Me.lblAltezza)
        Me.Panel1.Location = New System.Drawing.Point(-1, 2)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(829, 496)
        Me.Panel1.TabIndex = 81
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(837, 406)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(341, 57)
        Me.cmdExit.TabIndex = 82
        Me.cmdExit.Text = "Cancel"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'lblPriceValidity
        '
        Me.lblPriceValidity.BackColor = System.Drawing.Color.White
        Me.lblPriceValidity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceValidity.Location = New System.Drawing.Point(839, 40)
        Me.lblPriceValidity.Margin = New System.Windows.Forms.Padding(4)
        Me.lblPriceValidity.Name = "lblPriceValidity"
        Me.lblPriceValidity.Size = New System.Drawing.Size(339, 23)
        Me.lblPriceValidity.TabIndex = 83
        Me.lblPriceValidity.Text = "Validità prezzo fino al 99.99.9999"
        Me.lblPriceValidity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'euPrezzo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1191, 498)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblPriceValidity)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.rbPrintFR)
        Me.Controls.Add(Me.rbPrintDE)
        Me.Controls.Add(Me.rbPrintIT)
        Me.Controls.Add(Me.rbPrintUK)
        Me.Controls.Add(Me.txtHT)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.lblFinsTitle)
        Me.Controls.Add(Me.lblFins)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTubeTitle)
        Me.Controls.Add(Me.lblTube)
        Me.Controls.Add(Me.lblFrameTitle)
        Me.Controls.Add(Me.lblFrame)
        Me.Controls.Add(Me.lblSiglaTitle)
        Me.Controls.Add(Me.lblSigla)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "euPrezzo"
        Me.Text = "euPrice"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents lblFinsTitle As System.Windows.Forms.Label
    Friend WithEvents lblFins As System.Windows.Forms.Label
    Friend WithEvents lblTubeTitle As System.Windows.Forms.Label
    Friend WithEvents lblTube As System.Windows.Forms.Label
    Friend WithEvents lblFrameTitle As System.Windows.Forms.Label
    Friend WithEvents lblFrame As System.Windows.Forms.Label
    Friend WithEvents lblSiglaTitle As System.Windows.Forms.Label
    Friend WithEvents lblSigla As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents lblDiamColl As System.Windows.Forms.Label
    Friend WithEvents lblDiamDistr As System.Windows.Forms.Label
    Friend WithEvents lblPassoAlette As System.Windows.Forms.Label
    Friend WithEvents lblAltezza As System.Windows.Forms.Label
    Friend WithEvents txtProfondita As System.Windows.Forms.TextBox
    Friend WithEvents txtCoperchioInf As System.Windows.Forms.TextBox
    Friend WithEvents txtCoperchioSup As System.Windows.Forms.TextBox
    Friend WithEvents lblLunghezza As System.Windows.Forms.Label
End Class
