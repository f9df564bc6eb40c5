' Loads one saved project from a random-access data file into the form when the user picks it in
' the project list, then rebuilds the input screen from that record. The record number comes from
' the end of the selected list text, and the record is read in one open-read-close cycle on file
' number 1 before any control is touched. Each restored tab, option and check box that ends up
' selected is followed by a direct call to its Click handler, so those handlers run in the order
' they appear here. The interface language is applied last, once every field is filled. The record
' number in the status strip is updated even when nothing is selected. Option Compare Text makes
' string comparisons in this file case-insensitive, which includes the language codes matched at
' the end.
Option Compare Text

Imports System.IO
Imports System.Windows.Forms.Integration
Imports Spire.Doc
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every selection change of the project combo box, whether made by the user or by
    ''' code. It reads the folder from main.Path and leaves the loaded record number in
    ''' main.CurrentRecord for the rest of the program.
    ''' </summary>
    Private Sub cboProjects_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProjects.SelectedIndexChanged

        ' SelectedIndex is -1 when the list has no selection. In that case no file is read, and
        ' only the status label and focus at the end are updated.
        If cboProjects.SelectedIndex <> -1 Then

            ' A new record instance lets Len return the structure's size, which FileOpen uses as
            ' the fixed record length. Every record in the file has to be this size for the record
            ' positions to line up.
            Dim aRecord As main.Record
            aRecord = New main.Record
            Dim intRecordLen As Integer = Len(aRecord)

            ' File number 1 is closed first so that FileOpen below does not fail on a number that
            ' is still open.
            FileClose(1)
            ' The record number is taken from the last five characters of the list text through
            ' Val, which skips spaces and stops at the first non-digit. A text ending "00012"
            ' gives 12, one ending "    7" gives 7, and one ending in letters gives 0.
            main.CurrentRecord = Val(Strings.Right(cboProjects.Text, 5))
            FileOpen(1, main.Path & "\obbeVikDATABASE6.DAT", OpenMode.Random, , , intRecordLen)
            ' Zero means no number was found. The first record is read instead, and CurrentRecord
            ' is set to 1 so that the status label at the end shows the record actually loaded.
            If main.CurrentRecord = 0 Then
                FileGet(1, aRecord, 1)
                main.CurrentRecord = 1
            Else
                ' FileGet record positions are 1-based, so CurrentRecord is used directly as the
                ' position.
                FileGet(1, aRecord, main.CurrentRecord)
            End If

            ' The file is closed straight after the single read, so it is not held open while the
            ' Click handlers below run.
            FileClose(1)

            ' The language code is only stored here. It is acted on at the end, after all controls
            ' are filled.
            tsddbLanguage.Tag = aRecord.Lang
            ' Setting SelectedIndex from code does not raise the tab's Click event, so the handler
            ' is called directly. It runs before the options below, so their handlers see the
            ' restored tab already selected.
            tabDimVer.SelectedIndex = aRecord.DimVer
            tabDimVer_Click(sender, e)
            ' Only the customer and project names are trimmed of leading and trailing spaces.
            ' Every other field is assigned exactly as stored.
            txtCustomer.Text = Trim(aRecord.Cli)
            txtProject.Text = Trim(aRecord.Prj)
            ' The second tab control follows the same pattern: its index is restored, then its
            ' Click handler is called explicitly.
            tabEvapCondHeatCoolDim.SelectedIndex = aRecord.EvapCondHeatCoolDim
            tabEvapCondHeatCoolDim_Click(sender, e)

            ' Assigning Checked does not raise Click, so each option is followed by a manual call
            ' to its handler, but only when it ends up checked. Unchecked options get no call. The
            ' test reads the control after the assignment, not the record field.
            rb0500LDim.Checked = aRecord.L0500Dim
            If rb0500LDim.Checked Then
                rb0500LDim_Click(sender, e)
            End If

            rb0500RDim.Checked = aRecord.R0500Dim
            If rb0500RDim.Checked Then
                rb0500RDim_Click(sender, e)
            End If

            rb0700LDim.Checked = aRecord.L0700Dim
            If rb0700LDim.Checked Then
                rb0700LDim_Click(sender, e)
            End If

            rb0700RDim.Checked = aRecord.R0700Dim
            If rb0700RDim.Checked Then
                rb0700RDim_Click(sender, e)
            End If

            rb0794LDim.Checked = aRecord.L0794Dim
            If rb0794LDim.Checked Then
                rb0794LDim_Click(sender, e)
            End If

            rb0794RDim.Checked = aRecord.R0794Dim
            If rb0794RDim.Checked Then
                rb0794RDim_Click(sender, e)
            End If

            rb0952LDim.Checked = aRecord.L0952Dim
            If rb0952LDim.Checked Then
                rb0952LDim_Click(sender, e)
            End If

            rb0952RDim.Checked = aRecord.R0952Dim
            ' This is the same restore-then-click step written as a single-line If. It behaves
            ' exactly like the block form around it.
            If rb0952RDim.Checked Then rb0952RDim_Click(sender, e)

            rb1200LDim.Checked = aRecord.L1200Dim
            If rb1200LDim.Checked Then
                rb1200Ldim_Click(sender, e)
            End If

            rb1200RDim.Checked = aRecord.R1200Dim
            If rb1200RDim.Checked Then
                rb1200Rdim_Click(sender, e)
            End If

            ' rb1200SDim is driven by the record field F1200Dim, and the next six options by
            ' G-prefixed fields. Control and field names do not share a prefix here, so the
            ' pairing must be kept as written.
            rb1200SDim.Checked = aRecord.F1200Dim
            If rb1200SDim.Checked Then
                rb1200Sdim_Click(sender, e)
            End If

            rb2017Dim.Checked = aRecord.G2017Dim
            If rb2017Dim.Checked Then
                rb2017Dim_Click(sender, e)
            End If

            rb2512Dim.Checked = aRecord.G2512Dim
            If rb2512Dim.Checked Then
                rb2512Dim_Click(sender, e)
            End If

            rb2522Dim.Checked = aRecord.G2522Dim
            If rb2522Dim.Checked Then
                rb2522Dim_Click(sender, e)
            End If

            rb2525Dim.Checked = aRecord.G2525Dim
            If rb2525Dim.Checked Then
                rb2525dim_Click(sender, e)
            End If

            rb3026Dim.Checked = aRecord.G3026Dim
            If rb3026Dim.Checked Then
                rb3026Dim_Click(sender, e)
            End If

            rb4035Dim.Checked = aRecord.G4035Dim
            If rb4035Dim.Checked Then
                rb4035Dim_Click(sender, e)
            End If

            ' The single-letter options are restored with the same checked-then-click pattern, fed
            ' from record fields of the same letter.
            rbADim.Checked = aRecord.ADim
            If rbADim.Checked Then
                rbADim_Click(sender, e)
            End If

            rbCDim.Checked = aRecord.CDim
            If rbCDim.Checked Then
                rbCDim_Click(sender, e)
            End If

            rbGDim.Checked = aRecord.GDim
            If rbGDim.Checked Then
                rbGDim_Click(sender, e)
            End If

            rbIDim.Checked = aRecord.IDim
            If rbIDim.Checked Then
                rbIDim_Click(sender, e)
            End If

            rbKDim.Checked = aRecord.KDim
            If rbKDim.Checked Then
                rbKDim_Click(sender, e)
            End If

            rbPDim.Checked = aRecord.PDim
            If rbPDim.Checked Then
                rbPDim_Click(sender, e)
            End If

            rbSDim.Checked = aRecord.SDim
            If rbSDim.Checked Then
                rbSDim_Click(sender, e)
            End If

            rbTDim.Checked = aRecord.TDim
            If rbTDim.Checked Then
                rbTDim_Click(sender, e)
            End If

            ' From here the Dim block uses check boxes rather than radio buttons. Each is restored
            ' and its Click handler called when checked, in descending order of the number in its
            ' name, from 50 down to 14.
            cb50Dim.Checked = aRecord.A50Dim
            If cb50Dim.Checked Then
                cb50Dim_Click(sender, e)
            End If

            cb48Dim.Checked = aRecord.A48Dim
            If cb48Dim.Checked Then
                cb48Dim_Click(sender, e)
            End If

            cb45Dim.Checked = aRecord.A45Dim
            If cb45Dim.Checked Then
                cb45Dim_Click(sender, e)
            End If

            cb42Dim.Checked = aRecord.A42Dim
            If cb42Dim.Checked Then
                cb42Dim_Click(sender, e)
            End If

            cb40Dim.Checked = aRecord.A40Dim
            If cb40Dim.Checked Then
                cb40Dim_Click(sender, e)
            End If

            cb38Dim.Checked = aRecord.A38Dim
            If cb38Dim.Checked Then
                cb38Dim_Click(sender, e)
            End If

            cb36Dim.Checked = aRecord.A36Dim
            If cb36Dim.Checked Then
                cb36Dim_Click(sender, e)
            End If

            cb32Dim.Checked = aRecord.A32Dim
            If cb32Dim.Checked Then
                cb32Dim_Click(sender, e)
            End If

            cb30Dim.Checked = aRecord.A30Dim
            If cb30Dim.Checked Then
                cb30Dim_Click(sender, e)
            End If

            cb28Dim.Checked = aRecord.A28Dim
            If cb28Dim.Checked Then
                cb28Dim_Click(sender, e)
            End If

            cb25Dim.Checked = aRecord.A25Dim
            If cb25Dim.Checked Then
                cb25Dim_Click(sender, e)
            End If

            cb23Dim.Checked = aRecord.A23Dim
            If cb23Dim.Checked Then
                cb23Dim_Click(sender, e)
            End If

            cb21Dim.Checked = aRecord.A21Dim
            If cb21Dim.Checked Then
                cb21Dim_Click(sender, e)
            End If

            cb20Dim.Checked = aRecord.A20Dim
            If cb20Dim.Checked Then
                cb20Dim_Click(sender, e)
            End If

            cb19Dim.Checked = aRecord.A19Dim
            If cb19Dim.Checked Then
                cb19Dim_Click(sender, e)
            End If

            cb18Dim.Checked = aRecord.A18Dim
            If cb18Dim.Checked Then
                cb18Dim_Click(sender, e)
            End If

            cb17Dim.Checked = aRecord.A17Dim
            If cb17Dim.Checked Then
                cb17Dim_Click(sender, e)
            End If

            cb16Dim.Checked = aRecord.A16Dim
            If cb16Dim.Checked Then
                cb16Dim_Click(sender, e)
            End If

            cb15Dim.Checked = aRecord.A15Dim
            If cb15Dim.Checked Then
                cb15Dim_Click(sender, e)
            End If

            cb14Dim.Checked = aRecord.A14Dim
            If cb14Dim.Checked Then
                cb14Dim_Click(sender, e)
            End If

            ' The single-value text inputs of the Dim block follow. No handler is called
            ' explicitly for them; assigning Text is the whole restore step.
            txtFinThicknessDim.Text = aRecord.FinThicknessDim
            txtHDim.Text = aRecord.HDim
            txtLDim.Text = aRecord.LDim
            ' Flag fields of the record restore list choices through the SelectedIndex members.
            ' These are interleaved with the text fields they belong with, so the assignment order
            ' follows the record layout rather than grouping by kind.
            SelectedIndexMatDim = aRecord.flgMatDim

            SelectedIndexTuaQrDim = aRecord.flgTQDim
            txtTuaQrDim.Text = aRecord.TuaQrDim
            txtTiaDim.Text = aRecord.TiaDim
            txtUiaDim.Text = aRecord.UiaDim
            SelectedIndexAirFlowVelDim = aRecord.flgAFVDim
            txtAirFlowVelDim.Text = aRecord.AFVDim
            txtAltitudeDim.Text = aRecord.AltitudeDim
            SelectedIndexRefrDim = aRecord.flgRefrDim
            txtTeDim.Text = aRecord.TeDim
            txtTcDim.Text = aRecord.TcDim
            txtTsurDim.Text = aRecord.TsurDim
            txtTsubDim.Text = aRecord.TsubDim
            txtTcCondDim.Text = aRecord.TcCondDim
            txtTeCondDim.Text = aRecord.TeCondDim
            txtTsubCondDim.Text = aRecord.TsubCondDim
            txtTsurCondDim.Text = aRecord.TsurCondDim
            ' The condenser refrigerant choice is restored separately from the evaporator one set
            ' earlier from flgRefrDim.
            SelectedIndexRefrCondDim = aRecord.flgRefrCondDim
            txtTwiDim.Text = aRecord.TwiDim
            txtTwiCoolDim.Text = aRecord.TwiCoolDim
            ' The plain and cooling variants each have their own flag and text field, so both
            ' pairs are restored independently.
            SelectedIndexTwuFlowVelDim = aRecord.flgTwuFVDim
            SelectedIndexTwuFlowVelCoolDim = aRecord.flgTwuFVCoolDim
            txtTwuFlowVelDim.Text = aRecord.TwuFVDim
            txtTwuFlowVelCoolDim.Text = aRecord.TwuFVCoolDim
            txtGliDim.Text = aRecord.GliDim
            txtGliCoolDim.Text = aRecord.GliCoolDim
            txtMaxDPWDim.Text = aRecord.MaxDPWDim
            txtMaxDPWCoolDim.Text = aRecord.MaxDPWCoolDim
            ' The print language is kept in its own record field, apart from the interface
            ' language code stored in tsddbLanguage.Tag.
            SelectedIndexPrintLanguage = aRecord.flgPrintLanguage
            ' The second half of the record repeats the sequence for controls without the Dim
            ' suffix. It starts with its own tab and that tab's Click handler, called explicitly
            ' for the same reason as above.
            tabEvapCondHeatCoolVer.SelectedIndex = aRecord.EvapCondHeatCoolVer
            tabEvapCondHeatCoolVer_Click(sender, e)

            ' The same option codes as the first block are restored in the same order, each
            ' handler called only when its control ends up checked.
            rb0500L.Checked = aRecord.L0500
            If rb0500L.Checked Then
                rb0500L_Click(sender, e)
            End If

            rb0500R.Checked = aRecord.R0500
            If rb0500R.Checked Then
                rb0500R_Click(sender, e)
            End If

            rb0700L.Checked = aRecord.L0700
            If rb0700L.Checked Then
                rb0700L_Click(sender, e)
            End If

            rb0700R.Checked = aRecord.R0700
            If rb0700R.Checked Then
                rb0700R_Click(sender, e)
            End If

            rb0794L.Checked = aRecord.L0794
            If rb0794L.Checked Then
                rb0794L_Click(sender, e)
            End If

            rb0794R.Checked = aRecord.R0794
            If rb0794R.Checked Then
                rb0794R_Click(sender, e)
            End If

            rb0952L.Checked = aRecord.L0952
            If rb0952L.Checked Then
                rb0952L_Click(sender, e)
            End If

            rb0952R.Checked = aRecord.R0952
            If rb0952R.Checked Then rb0952R_Click(sender, e)


            rb1200L.Checked = aRecord.L1200
            If rb1200L.Checked Then
                rb1200L_Click(sender, e)
            End If

            rb1200R.Checked = aRecord.R1200
            If rb1200R.Checked Then
                rb1200R_Click(sender, e)
            End If

            rb1200S.Checked = aRecord.F1200
            If rb1200S.Checked Then
                rb1200S_Click(sender, e)
            End If

            rb2017.Checked = aRecord.G2017
            If rb2017.Checked Then
                rb2017_Click(sender, e)
            End If

            rb2512.Checked = aRecord.G2512
            If rb2512.Checked Then
                rb2512_Click(sender, e)
            End If

            rb2522.Checked = aRecord.G2522
            If rb2522.Checked Then
                rb2522_Click(sender, e)
            End If

            rb2525.Checked = aRecord.G2525
            If rb2525.Checked Then
                rb2525_Click(sender, e)
            End If

            rb3026.Checked = aRecord.G3026
            If rb3026.Checked Then
                rb3026_Click(sender, e)
            End If

            rb4035.Checked = aRecord.G4035
            If rb4035.Checked Then
                rb4035_Click(sender, e)
            End If

            rbA.Checked = aRecord.A
            If rbA.Checked Then
                rbA_Click(sender, e)
            End If

            rbC.Checked = aRecord.C
            If rbC.Checked Then
                rbC_Click(sender, e)
            End If

            rbG.Checked = aRecord.G
            If rbG.Checked Then
                rbG_Click(sender, e)
            End If

            rbI.Checked = aRecord.I
            If rbI.Checked Then
                rbI_Click(sender, e)
            End If

            rbK.Checked = aRecord.K
            If rbK.Checked Then
                rbK_Click(sender, e)
            End If

            rbP.Checked = aRecord.P
            If rbP.Checked Then
                rbP_Click(sender, e)
            End If

            rbS.Checked = aRecord.S
            If rbS.Checked Then
                rbS_Click(sender, e)
            End If

            rbT.Checked = aRecord.T
            If rbT.Checked Then
                rbT_Click(sender, e)
            End If

            ' Unlike the first block, these numbered choices are radio buttons rather than check
            ' boxes. They are fed from the A-prefixed fields without the Dim suffix.
            rb50.Checked = aRecord.A50
            If rb50.Checked Then
                rb50_Click(sender, e)
            End If

            rb48.Checked = aRecord.A48
            If rb48.Checked Then
                rb48_Click(sender, e)
            End If

            rb45.Checked = aRecord.A45
            If rb45.Checked Then
                rb45_Click(sender, e)
            End If

            rb42.Checked = aRecord.A42
            If rb42.Checked Then
                rb42_Click(sender, e)
            End If

            rb40.Checked = aRecord.A40
            If rb40.Checked Then
                rb40_Click(sender, e)
            End If

            rb38.Checked = aRecord.A38
            If rb38.Checked Then
                rb38_Click(sender, e)
            End If

            rb36.Checked = aRecord.A36
            If rb36.Checked Then
                rb36_Click(sender, e)
            End If

            rb32.Checked = aRecord.A32
            If rb32.Checked Then
                rb32_Click(sender, e)
            End If

            rb30.Checked = aRecord.A30
            If rb30.Checked Then
                rb30_Click(sender, e)
            End If

            rb28.Checked = aRecord.A28
            If rb28.Checked Then
                rb28_Click(sender, e)
            End If

            rb25.Checked = aRecord.A25
            If rb25.Checked Then
                rb25_Click(sender, e)
            End If

            rb23.Checked = aRecord.A23
            If rb23.Checked Then
                rb23_Click(sender, e)
            End If

            rb21.Checked = aRecord.A21
            If rb21.Checked Then
                rb21_Click(sender, e)
            End If

            rb20.Checked = aRecord.A20
            If rb20.Checked Then
                rb20_Click(sender, e)
            End If

            rb19.Checked = aRecord.A19
            If rb19.Checked Then
                rb19_Click(sender, e)
            End If

            rb18.Checked = aRecord.A18
            If rb18.Checked Then
                rb18_Click(sender, e)
            End If

            rb17.Checked = aRecord.A17
            If rb17.Checked Then
                rb17_Click(sender, e)
            End If

            rb16.Checked = aRecord.A16
            If rb16.Checked Then
                rb16_Click(sender, e)
            End If

            rb15.Checked = aRecord.A15
            If rb15.Checked Then
                rb15_Click(sender, e)
            End If

            rb14.Checked = aRecord.A14
            If rb14.Checked Then
                rb14_Click(sender, e)
            End If

            ' Most inputs from here on come in Min, Max and Step triples. Each triple is stored as
            ' three separate record fields and restored into three text boxes.
            txtH.Text = aRecord.H
            txtL.Text = aRecord.L
            txtRow.Text = aRecord.Row
            txtCirc.Text = aRecord.Circ
            txtUnusedTube.Text = aRecord.UnTube
            SelectedIndexMat = aRecord.flgMat

            txtTiaMin.Text = aRecord.TiaMin
            txtTiaMax.Text = aRecord.TiaMax
            txtTiaStep.Text = aRecord.TiaStp
            txtUiaMin.Text = aRecord.UiaMin
            txtUiaMax.Text = aRecord.UiaMax
            txtUiaStep.Text = aRecord.UiaStp
            SelectedIndexAirFlowVel = aRecord.flgAFV
            txtAirFlowVelMin.Text = aRecord.AFVmin
            txtAirFlowVelMax.Text = aRecord.AFVmax
            txtAirFlowVelStep.Text = aRecord.AFVstp
            txtAltitude.Text = aRecord.Altitude
            SelectedIndexRefr = aRecord.flgRefr
            txtTeMin.Text = aRecord.TeMin
            txtTeMax.Text = aRecord.TeMax
            txtTeStep.Text = aRecord.TeStp
            txtTc.Text = aRecord.Tc
            txtTsur.Text = aRecord.Tsur
            txtTsub.Text = aRecord.Tsub
            txtTcMin.Text = aRecord.TcMin
            txtTcMax.Text = aRecord.TcMax
            txtTcStep.Text = aRecord.TcStp
            txtTe.Text = aRecord.Te
            txtTsubCond.Text = aRecord.TsubCond
            txtTsurCond.Text = aRecord.TsurCond
            SelectedIndexRefrCond = aRecord.flgRefrCond
            ' The plain and cooling variants each keep their own Min, Max and Step fields, so both
            ' ranges are restored even if only one is used.
            txtTwiMin.Text = aRecord.TwiMin
            txtTwiMax.Text = aRecord.TwiMax
            txtTwiStep.Text = aRecord.TwiStp
            txtTwiCoolMin.Text = aRecord.TwiCoolMin
            txtTwiCoolMax.Text = aRecord.TwiCoolMax
            txtTwiCoolStep.Text = aRecord.TwiCoolStp
            ' The flow velocity flag is restored before its three text boxes, matching the order
            ' used for the air flow velocity above.
            SelectedIndexTuwFlowVel = aRecord.flgTwuFV
            txtTuwFlowVelMin.Text = aRecord.TwuFVmin
            txtTuwFlowVelMax.Text = aRecord.TwuFVmax
            txtTuwFlowVelStep.Text = aRecord.TwuFVstp
            SelectedIndexTuwFlowVelCool = aRecord.flgTwuFVCool
            txtTuwFlowVelCoolMin.Text = aRecord.TwuFVCoolmin
            txtTuwFlowVelCoolMax.Text = aRecord.TwuFVCoolmax
            txtTuwFlowVelCoolStep.Text = aRecord.TwuFVCoolstp
            txtGli.Text = aRecord.Gli
            txtGliCool.Text = aRecord.GliCool
            txtFinThicknessVerify.Text = aRecord.FinThicknessVerify

            ' Tag holds the code read from the record. Under Option Compare Text the match ignores
            ' case, so "uk" also selects the UK handler. A code matching none of the four cases
            ' calls no handler and leaves the current interface language in place.
            Select Case tsddbLanguage.Tag

                ' Each handler is reached only through this match, after every other control has
                ' been restored.
                Case "UK"
                    tsmLanguageUK_Click(sender, e)

                Case "IT"
                    tsmLanguageIT_Click(sender, e)

                Case "DE"
                    tsmLanguageDE_Click(sender, e)

                Case "FR"
                    tsmLanguageFR_Click(sender, e)

            End Select

        End If

        ' This runs on every selection change, including when SelectedIndex is -1, in which case
        ' it shows whatever CurrentRecord already held. The "0" format prints a plain integer, so
        ' 12 becomes "12".
        tslblRecordNr.Text = Format(main.CurrentRecord, "0")
        ' Focus goes to the customer name box once loading is done, including when nothing was
        ' loaded.
        txtCustomer.Focus()
    End Sub
End Class
