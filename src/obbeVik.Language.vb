' Four language menu items each pass a language file name to SetLanguageText, which reads that
' file from the folder in `path` one line at a time and assigns each line, in a fixed order, to a
' control caption, a combo box entry or a message-text field. The order of the reads is the file
' format: each line position feeds exactly one target, so adding or moving a control means
' inserting a line at the same position in every .LNG file. After the captions, combo boxes get
' their earlier selection back from shared SelectedIndex fields, and the installed-printer list is
' refreshed. Last, the numbered outputDim and output .docx files in `path` are counted, and the
' two status labels show those counts with a prefix chosen by the language code read from the
' file.
Option Compare Text

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The language code used later to pick the status-label wording comes from the fifth line of
    ''' the chosen file, not from which menu item was clicked.
    ''' </summary>
    Private Sub tsmLanguageUK_Click(sender As Object, e As EventArgs) Handles tsmLanguageUK.Click
        Call SetLanguageText("UK.LNG")
    End Sub

    Private Sub tsmLanguageIT_Click(sender As Object, e As EventArgs) Handles tsmLanguageIT.Click
        Call SetLanguageText("IT.LNG")
    End Sub

    Private Sub tsmLanguageDE_Click(sender As Object, e As EventArgs) Handles tsmLanguageDE.Click
        Call SetLanguageText("DE.LNG")
    End Sub

    Private Sub tsmLanguageFR_Click(sender As Object, e As EventArgs) Handles tsmLanguageFR.Click
        Call SetLanguageText("FR.LNG")
    End Sub

#Region "ENGLISH LANGUAGE"
    ''' <summary>
    ''' The file must hold at least as many lines as there are LineInput calls below, because
    ''' LineInput throws EndOfStreamException when it runs past the end. An extra trailing line is
    ''' simply ignored.
    ''' </summary>
    Private Sub SetLanguageText(File As String)
        Dim i As Integer
        ' File number 1 is used for every read below, so opening fails if number 1 is already open
        ' when this runs.
        FileOpen(1, path & "\" & File, OpenMode.Input)
        ' These first three lines go into fields rather than controls, so message boxes shown
        ' later use the newly loaded language.
        MsgBoxDataCopiedText = LineInput(1)
        NewCalcTextForMessageBox = LineInput(1)
        CurrentCalcDELETETextForMessageBox = LineInput(1)
        tsCurrentCalcDEL.Text = LineInput(1)
        ' The Tag receives the language code that the Select Case blocks at the end compare
        ' against "IT", "DE", "FR" and "UK". Option Compare Text makes that match ignore case. Any
        ' other code leaves both print-count labels unchanged.
        tsddbLanguage.Tag = LineInput(1)
        tsddbLanguage.Text = LineInput(1)
        ' The image name is read from the file and joined to `path` with "/" rather than "\";
        ' Windows paths accept either. Image.FromFile throws if the named file is missing.
        tsddbLanguage.Image = Image.FromFile(path & "/" & LineInput(1))
        tsbNewCalc.Text = LineInput(1)
        tabDimVer.TabPages(0).Text = LineInput(1)
        ' The caption line is still read before being blanked, so the read position stays aligned
        ' whether or not WithDimension is set.
        If WithDimension = False Then
            tabDimVer.TabPages(0).Text = ""
        End If
        tabDimVer.TabPages(1).Text = LineInput(1)
        tsmSetupPrintLegend.Text = LineInput(1)
        tsbPrinterSelection.Text = LineInput(1)
        lblCustomer.Text = LineInput(1)
        lblProject.Text = LineInput(1)
        tabEvapCondHeatCoolDim.TabPages(0).Text = LineInput(1)
        tabEvapCondHeatCoolDim.TabPages(1).Text = LineInput(1)
        tabEvapCondHeatCoolDim.TabPages(2).Text = LineInput(1)
        tabEvapCondHeatCoolDim.TabPages(3).Text = LineInput(1)
        tabEvapCondHeatCoolVer.TabPages(0).Text = LineInput(1)
        tabEvapCondHeatCoolVer.TabPages(1).Text = LineInput(1)
        tabEvapCondHeatCoolVer.TabPages(2).Text = LineInput(1)
        tabEvapCondHeatCoolVer.TabPages(3).Text = LineInput(1)
        grbGeomTubeDim.Text = LineInput(1)
        rb0500LDim.Text = LineInput(1)
        rb0500RDim.Text = LineInput(1)
        rb0700LDim.Text = LineInput(1)
        rb0700RDim.Text = LineInput(1)
        rb0794LDim.Text = LineInput(1)
        rb0794RDim.Text = LineInput(1)
        rb0952LDim.Text = LineInput(1)
        rb0952RDim.Text = LineInput(1)
        rb1200LDim.Text = LineInput(1)
        rb1200RDim.Text = LineInput(1)
        rb1200SDim.Text = LineInput(1)
        grbGeomTube.Text = LineInput(1)
        rb0500L.Text = LineInput(1)
        rb0500R.Text = LineInput(1)
        rb0700L.Text = LineInput(1)
        rb0700R.Text = LineInput(1)
        rb0794L.Text = LineInput(1)
        rb0794R.Text = LineInput(1)
        rb0952L.Text = LineInput(1)
        rb0952R.Text = LineInput(1)
        rb1200L.Text = LineInput(1)
        rb1200R.Text = LineInput(1)
        rb1200S.Text = LineInput(1)
        grbGeomPatternDim.Text = LineInput(1)
        rb2017Dim.Text = LineInput(1)
        rb2512Dim.Text = LineInput(1)
        rb2522Dim.Text = LineInput(1)
        rb2525Dim.Text = LineInput(1)
        rb3026Dim.Text = LineInput(1)
        rb4035Dim.Text = LineInput(1)
        grbGeomPattern.Text = LineInput(1)
        rb2017.Text = LineInput(1)
        rb2512.Text = LineInput(1)
        rb2522.Text = LineInput(1)
        rb2525.Text = LineInput(1)
        rb3026.Text = LineInput(1)
        rb4035.Text = LineInput(1)
        grbFinsTypeDim.Text = LineInput(1)
        rbADim.Text = LineInput(1)
        rbCDim.Text = LineInput(1)
        rbGDim.Text = LineInput(1)
        rbIDim.Text = LineInput(1)
        rbKDim.Text = LineInput(1)
        rbPDim.Text = LineInput(1)
        rbSDim.Text = LineInput(1)
        rbTDim.Text = LineInput(1)
        grbFinsType.Text = LineInput(1)
        rbA.Text = LineInput(1)
        rbC.Text = LineInput(1)
        rbG.Text = LineInput(1)
        rbI.Text = LineInput(1)
        rbK.Text = LineInput(1)
        rbP.Text = LineInput(1)
        rbS.Text = LineInput(1)
        rbT.Text = LineInput(1)
        lblFinThinknessVerify.Text = LineInput(1)
        grbFinsSpacingDim.Text = LineInput(1)
        grbFinsSpacing.Text = LineInput(1)
        grbDimensionDim.Text = LineInput(1)
        grbDimension.Text = LineInput(1)
        lblRowsEvap.Text = LineInput(1)
        lblCircuitsEvap.Text = LineInput(1)
        lblUnusedTubesEvap.Text = LineInput(1)
        lblMatDim.Text = LineInput(1)
        lblMat.Text = LineInput(1)
        ' Clearing first stops repeated language switches from piling up entries. The selection is
        ' then restored by position, so the same material stays chosen in the new language.
        ' SelectedIndexMatDim must be 0 to 2 here, as there is no clamp; anything else throws
        ' ArgumentOutOfRangeException.
        cboMatDim.Items.Clear()
        cboMatDim.Items.Add(LineInput(1))
        cboMatDim.Items.Add(LineInput(1))
        cboMatDim.Items.Add(LineInput(1))
        cboMatDim.Text = cboMatDim.Items(SelectedIndexMatDim)
        cboMat.Items.Clear()
        cboMat.Items.Add(LineInput(1))
        cboMat.Items.Add(LineInput(1))
        cboMat.Items.Add(LineInput(1))
        cboMat.Text = cboMat.Items(SelectedIndexMat)
        grbAirDim.Text = LineInput(1)
        ' Only two entries are read for this combo, so SelectedIndexTuaQrDim must be 0 or 1.
        cboTuaQrDim.Items.Clear()
        cboTuaQrDim.Items.Add(LineInput(1))
        cboTuaQrDim.Items.Add(LineInput(1))
        cboTuaQrDim.Text = cboTuaQrDim.Items(CInt(SelectedIndexTuaQrDim))
        lblTiaDim.Text = LineInput(1)
        lblUiaDim.Text = LineInput(1)
        ' Three entries are read, so the restored index must be 0 to 2.
        cboAirFlowVelDim.Items.Clear()
        cboAirFlowVelDim.Items.Add(LineInput(1))
        cboAirFlowVelDim.Items.Add(LineInput(1))
        cboAirFlowVelDim.Items.Add(LineInput(1))
        cboAirFlowVelDim.Text = cboAirFlowVelDim.Items(CInt(SelectedIndexAirFlowVelDim))
        lblAltitudeDim.Text = LineInput(1)
        grbAir.Text = LineInput(1)
        lblTiaEvap.Text = LineInput(1)
        lblHumidityEvap.Text = LineInput(1)
        cboAirFlowVel.Items.Clear()
        cboAirFlowVel.Items.Add(LineInput(1))
        cboAirFlowVel.Items.Add(LineInput(1))
        cboAirFlowVel.Items.Add(LineInput(1))
        cboAirFlowVel.Text = cboAirFlowVel.Items(CInt(SelectedIndexAirFlowVel))
        lblAltitude.Text = LineInput(1)
        grbRefrEvapDim.Text = LineInput(1)
        lblTeDim.Text = LineInput(1)
        lblTcEvaDim.Text = LineInput(1)
        lblToveDim.Text = LineInput(1)
        lblTsubDim.Text = LineInput(1)
        lblRefrEvaDim.Text = LineInput(1)
        ' Exactly 19 refrigerant lines are consumed here and in each of the three refrigerant
        ' lists below. Changing the count in the files without changing it here shifts every later
        ' caption.
        cboRefrDim.Items.Clear()
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        cboRefrDim.Items.Add(LineInput(1))
        ' A negative index, such as -1 when nothing was selected, is clamped to 0 and written back
        ' to the shared field, so the first refrigerant is shown. Indexes of 19 or more are not
        ' clamped.
        If SelectedIndexRefrDim < 0 Then SelectedIndexRefrDim = 0
        cboRefrDim.Text = cboRefrDim.Items(CInt(SelectedIndexRefrDim))
        grbRefrEvap.Text = LineInput(1)
        lblTeEvap.Text = LineInput(1)
        lblTcEvap.Text = LineInput(1)
        lblToveEvap.Text = LineInput(1)
        lblTsubEvap.Text = LineInput(1)
        lblRefrigerantEvap.Text = LineInput(1)
        cboRefr.Items.Clear()
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        cboRefr.Items.Add(LineInput(1))
        If SelectedIndexRefr < 0 Then SelectedIndexRefr = 0
        cboRefr.Text = cboRefr.Items(CInt(SelectedIndexRefr))
        ' The condenser lists repeat the evaporator pattern: five captions, then 19 entries and a
        ' clamped index restore.
        grbRefrCondDim.Text = LineInput(1)
        lblTcCondDim.Text = LineInput(1)
        lblTeCondDim.Text = LineInput(1)
        lblToveCondDim.Text = LineInput(1)
        lblTsubCondDim.Text = LineInput(1)
        lblRefrCondDim.Text = LineInput(1)
        cboRefrCondDim.Items.Clear()
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        cboRefrCondDim.Items.Add(LineInput(1))
        If SelectedIndexRefrCondDim < 0 Then SelectedIndexRefrCondDim = 0
        cboRefrCondDim.Text = cboRefrCondDim.Items(CInt(SelectedIndexRefrCondDim))
        grbRefrCond.Text = LineInput(1)
        lblTcCond.Text = LineInput(1)
        lblTeCond.Text = LineInput(1)
        lblTsurCond.Text = LineInput(1)
        lblTsubCond.Text = LineInput(1)
        lblRefrCond.Text = LineInput(1)
        cboRefrCond.Items.Clear()
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        cboRefrCond.Items.Add(LineInput(1))
        If SelectedIndexRefrCond < 0 Then SelectedIndexRefrCond = 0
        cboRefrCond.Text = cboRefrCond.Items(CInt(SelectedIndexRefrCond))
        ' Both water flow lists take four entries each, and their indexes are restored without a
        ' negative clamp.
        grbWaterDim.Text = LineInput(1)
        lblTwiDim.Text = LineInput(1)
        cboTwuFlowVelDim.Items.Clear()
        cboTwuFlowVelDim.Items.Add(LineInput(1))
        cboTwuFlowVelDim.Items.Add(LineInput(1))
        cboTwuFlowVelDim.Items.Add(LineInput(1))
        cboTwuFlowVelDim.Items.Add(LineInput(1))
        cboTwuFlowVelDim.Text = cboTwuFlowVelDim.Items(CInt(SelectedIndexTwuFlowVelDim))
        lblGliDim.Text = LineInput(1)
        lblMaxDPWDim.Text = LineInput(1)
        grbWater.Text = LineInput(1)
        lblTwi.Text = LineInput(1)
        cboTuwFlowVel.Items.Clear()
        cboTuwFlowVel.Items.Add(LineInput(1))
        cboTuwFlowVel.Items.Add(LineInput(1))
        cboTuwFlowVel.Items.Add(LineInput(1))
        cboTuwFlowVel.Items.Add(LineInput(1))
        cboTuwFlowVel.Text = cboTuwFlowVel.Items(CInt(SelectedIndexTuwFlowVel))
        lblGlycol.Text = LineInput(1)
        ' The cooling-water group mirrors the water group above, with the same four-entry combos.
        grbWaterCoolDim.Text = LineInput(1)
        lblTwiCoolDim.Text = LineInput(1)
        cboTwuFlowVelCoolDim.Items.Clear()
        cboTwuFlowVelCoolDim.Items.Add(LineInput(1))
        cboTwuFlowVelCoolDim.Items.Add(LineInput(1))
        cboTwuFlowVelCoolDim.Items.Add(LineInput(1))
        cboTwuFlowVelCoolDim.Items.Add(LineInput(1))
        cboTwuFlowVelCoolDim.Text = cboTwuFlowVelCoolDim.Items(CInt(SelectedIndexTwuFlowVelCoolDim))
        lblGliCoolDim.Text = LineInput(1)
        lblMaxDPWCoolDim.Text = LineInput(1)
        grbWaterCool.Text = LineInput(1)
        lblTwiCool.Text = LineInput(1)
        cboTuwFlowVelCool.Items.Clear()
        cboTuwFlowVelCool.Items.Add(LineInput(1))
        cboTuwFlowVelCool.Items.Add(LineInput(1))
        cboTuwFlowVelCool.Items.Add(LineInput(1))
        cboTuwFlowVelCool.Items.Add(LineInput(1))
        cboTuwFlowVelCool.Text = cboTuwFlowVelCool.Items(CInt(SelectedIndexTuwFlowVelCool))
        lblGliCool.Text = LineInput(1)
        cmdCalcDim.Text = LineInput(1)
        ' Four print-language entries are read, and a negative saved index falls back to the first
        ' one.
        cboPrintLanguage.Items.Clear()
        cboPrintLanguage.Items.Add(LineInput(1))
        cboPrintLanguage.Items.Add(LineInput(1))
        cboPrintLanguage.Items.Add(LineInput(1))
        cboPrintLanguage.Items.Add(LineInput(1))
        If SelectedIndexPrintLanguage < 0 Then SelectedIndexPrintLanguage = 0
        cboPrintLanguage.Text = cboPrintLanguage.Items(SelectedIndexPrintLanguage)
        cmdSendToPrinterDim.Text = LineInput(1)
        cmdCopyDim.Text = LineInput(1)
        cmdEndDim.Text = LineInput(1)
        cmdCalc.Text = LineInput(1)
        cmdSendToPrinter.Text = LineInput(1)
        cmdCopy.Text = LineInput(1)
        cmdEnd.Text = LineInput(1)
        ' Closing here frees file number 1 for the next language switch. The code after this point
        ' reads nothing from the file.
        FileClose(1)
        ' The printer list is rebuilt after the captions, so it comes after every file-driven
        ' text.
        PopulateInstalledPrintersCombo()
        ' Probes outputDim1.docx, outputDim2.docx and so on, stopping at the first number that
        ' does not exist. i - 1 is the count of consecutively numbered files. For example, with
        ' outputDim1 and outputDim2 present and outputDim3 absent, i ends at 3 and the label shows
        ' 2. A gap stops the count early: with only 1 and 3 present, it shows 1.
        i = 1
        Do
            If My.Computer.FileSystem.FileExists(path _
                            & "\outputDim" & Format(i, "0") & ".docx") = True Then
                i = i + 1
            Else
                Select Case tsddbLanguage.Tag
                    Case "IT"
                        ' Str puts a leading space before a non-negative number, giving text such
                        ' as "Dimens. da stampare: 2".
                        tslCalculationToPrintDim.Text = "Dimens. da stampare:" & Str(i - 1)
                    Case "DE"
                        tslCalculationToPrintDim.Text = "Dimens. zu drucken:" & Str(i - 1)
                    Case "FR"
                        tslCalculationToPrintDim.Text = "Dimens. à emprimer:" & Str(i - 1)
                    Case "UK"
                        tslCalculationToPrintDim.Text = "Dimens. to print:" & Str(i - 1)
                End Select
                ' The loop exits once the first missing file is found, even when the Tag matched
                ' no Case and the label kept its old text.
                Exit Do
            End If
        Loop
        ' Same consecutive-file count as above, this time for output1.docx, output2.docx and so
        ' on, shown in the second status label.
        i = 1
        Do
            If My.Computer.FileSystem.FileExists(path _
                            & "\output" & Format(i, "0") & ".docx") = True Then
                i = i + 1
            Else
                Select Case tsddbLanguage.Tag
                    Case "IT"
                        tslCalculationToPrint.Text = "Verifiche da stampare:" & Str(i - 1)
                    Case "DE"
                        tslCalculationToPrint.Text = "Nachrech. zu drucken:" & Str(i - 1)
                    Case "FR"
                        tslCalculationToPrint.Text = "Verific. à emprimer:" & Str(i - 1)
                    Case "UK"
                        ' Worked case: output1.docx to output4.docx exist and output5.docx does
                        ' not. i stops at 5, so this shows "Verifing to print: 4".
                        tslCalculationToPrint.Text = "Verifing to print:" & Str(i - 1)
                End Select
                Exit Do
            End If
        Loop
    End Sub
#End Region


End Class
