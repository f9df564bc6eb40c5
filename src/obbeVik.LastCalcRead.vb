' Restores the form to the state of the most recent session from two files in main.Path. One is a
' random-access database of fixed-length main.Record entries; the other is a one-line text file
' naming the last displayed project. Unless Init is set, the database is scanned to rebuild the
' project combo, and its last record is read back into the dimensioning and verification controls,
' each tab or option being set and then its Click handler invoked directly. In both modes the
' saved project line is then matched against the combo, and the active tab's handler and the
' project combo's handler run last, so they see the final selection. File number 1 is reused for
' every open, so it must not be in use elsewhere when this runs.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields
Imports System.Drawing.Color

Partial Public Class obbeVik
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Init True skips the database entirely: the combo and the controls keep their current
    ''' contents, and only the material controls and the last-project selection are handled.
    ''' </summary>
    Public Sub ReadDatafromLastCalc(ByVal Init As Boolean)

        Dim LastProject As String
        Dim SearchedProject As main.Record
        Dim RecLen As Integer
        Dim ListName As String
        Dim RecordCount As Long


        SearchedProject = Nothing
        ListName = Nothing

        ' Len of the record structure gives the fixed record length used both for random-access
        ' I/O and for turning the file size into a record count, so it must match the layout the
        ' database was written with.
        RecLen = Len(SearchedProject)

        If Not Init Then

            FileOpen(1, main.Path + "\" & "obbeVikDATABASE6.DAT", OpenMode.Random, , , RecLen)

            ' The Double quotient is converted to Long, e.g. a 5000-byte file with RecLen 1000
            ' gives 5 records; an empty or zero-length file gives 0 and the loop below does not
            ' run.
            RecordCount = FileLen(main.Path + "\" & "obbeVikDATABASE6.DAT") / RecLen

            'Aggiunge alla combo projects la nuova lista di progetti
            cboProjects.Items.Clear()
            For recordnumber As Long = 1 To RecordCount
                FileGet(1, SearchedProject, recordnumber)

                ' Entries are built as client, a space, project, three spaces and Str of the
                ' record number, which adds its own leading space; client "ABC", project "X1",
                ' record 3 gives "ABC X1    3". Combo index m therefore corresponds to record m +
                ' 1.
                ListName = SearchedProject.Cli & [String].Concat(" ", SearchedProject.Prj, "   ", Str(recordnumber))

                Me.cboProjects.Items.Add(ListName)

            Next

            FileClose(1)


            ' Selects the last record's entry; with 0 records this sets -1, which clears the
            ' selection.
            cboProjects.SelectedIndex = RecordCount - 1


            'Carica il contatore dei records presenti nel database
            On Error GoTo L0
            FileOpen(1, main.Path + "\" & "obbeVikDATABASE6.DAT", OpenMode.Random, , , RecLen)


            ' CurrentRecord becomes the last record number, so the fields below always come from
            ' the newest record; the LastCalc match further down may change CurrentRecord and the
            ' selection, but it does not reread these fields.
            main.CurrentRecord = FileLen(main.Path + "\" & "obbeVikDATABASE6.DAT") / RecLen

            tslblRecordNr.Text = Format(main.CurrentRecord, "0")

            FileGet(1, SearchedProject, main.CurrentRecord)

            tsddbLanguage.Tag = SearchedProject.Lang

            tabDimVer.SelectedIndex = SearchedProject.DimVer
            ' Setting SelectedIndex in code does not raise Click, so the handler is called
            ' explicitly to run its logic for the restored tab.
            tabDimVer_Click(Me, New System.EventArgs())

            txtCustomer.Text = Trim(SearchedProject.Cli)
            txtProject.Text = Trim(SearchedProject.Prj)

            Me.tabEvapCondHeatCoolDim.SelectedIndex = SearchedProject.EvapCondHeatCoolDim
            Me.tabEvapCondHeatCoolDim_Click(Me, New System.EventArgs())

            ' Each option is checked when its stored field is nonzero, and its Click handler runs
            ' only when checked, since setting Checked in code does not raise Click. Where several
            ' fields are nonzero for radio buttons in the same container, WinForms clears the
            ' earlier ones, so the later assignment stays checked.
            rb0500LDim.Checked = SearchedProject.L0500Dim <> 0
            If rb0500LDim.Checked Then rb0500LDim_Click(Me, New System.EventArgs())


            rb0500RDim.Checked = SearchedProject.R0500Dim <> 0
            If rb0500RDim.Checked Then rb0500RDim_Click(Me, New System.EventArgs())

            rb0700LDim.Checked = SearchedProject.L0700Dim <> 0
            If rb0700LDim.Checked Then rb0700LDim_Click(Me, New System.EventArgs())

            rb0700RDim.Checked = SearchedProject.R0700Dim <> 0
            If rb0700RDim.Checked Then rb0700RDim_Click(Me, New System.EventArgs())

            rb0794LDim.Checked = SearchedProject.L0794Dim <> 0
            If rb0794LDim.Checked Then rb0794LDim_Click(Me, New System.EventArgs())

            rb0794RDim.Checked = SearchedProject.R0794Dim <> 0
            If rb0794RDim.Checked Then rb0794RDim_Click(Me, New System.EventArgs())


            rb0952LDim.Checked = SearchedProject.L0952Dim <> 0
            If rb0952LDim.Checked Then rb0952LDim_Click(Me, New System.EventArgs())

            rb0952RDim.Checked = SearchedProject.R0952Dim <> 0
            If rb0952RDim.Checked Then rb0952RDim_Click(Me, New System.EventArgs())

            rb1200LDim.Checked = SearchedProject.L1200Dim <> 0
            If rb1200LDim.Checked Then rb1200Ldim_Click(Me, New System.EventArgs())

            rb1200RDim.Checked = SearchedProject.R1200Dim <> 0
            If rb1200RDim.Checked Then rb1200Rdim_Click(Me, New System.EventArgs())


            rb1200SDim.Checked = SearchedProject.F1200Dim <> 0
            If rb1200SDim.Checked Then rb1200Sdim_Click(Me, New System.EventArgs())

            rb2017Dim.Checked = SearchedProject.G2017Dim <> 0
            If rb2017Dim.Checked Then rb2017Dim_Click(Me, New System.EventArgs())

            rb2512Dim.Checked = SearchedProject.G2512Dim <> 0
            If rb2512Dim.Checked Then rb2512Dim_Click(Me, New System.EventArgs())

            rb2522Dim.Checked = SearchedProject.G2522Dim <> 0
            If rb2522Dim.Checked Then rb2522Dim_Click(Me, New System.EventArgs())

            rb2525Dim.Checked = SearchedProject.G2525Dim <> 0
            If rb2525Dim.Checked Then rb2525dim_Click(Me, New System.EventArgs())


            rb3026Dim.Checked = SearchedProject.G3026Dim <> 0
            If rb3026Dim.Checked Then rb3026Dim_Click(Me, New System.EventArgs())

            rb4035Dim.Checked = SearchedProject.G4035Dim <> 0
            If rb4035Dim.Checked Then rb4035Dim_Click(Me, New System.EventArgs())

            rbADim.Checked = SearchedProject.ADim <> 0
            If rbADim.Checked Then rbADim_Click(Me, New System.EventArgs())

            rbCDim.Checked = SearchedProject.CDim <> 0
            If rbCDim.Checked Then rbCDim_Click(Me, New System.EventArgs())

            rbGDim.Checked = SearchedProject.GDim <> 0
            If rbGDim.Checked Then rbGDim_Click(Me, New System.EventArgs())

            rbIDim.Checked = SearchedProject.IDim <> 0
            If rbIDim.Checked Then rbIDim_Click(Me, New System.EventArgs())

            rbKDim.Checked = SearchedProject.KDim <> 0
            If rbKDim.Checked Then rbKDim_Click(Me, New System.EventArgs())

            rbPDim.Checked = SearchedProject.PDim <> 0
            If rbPDim.Checked Then rbPDim_Click(Me, New System.EventArgs())

            rbSDim.Checked = SearchedProject.SDim <> 0
            If rbSDim.Checked Then rbSDim_Click(Me, New System.EventArgs())

            rbTDim.Checked = SearchedProject.TDim <> 0
            If rbTDim.Checked Then rbTDim_Click(Me, New System.EventArgs())

            ' The same set-then-click pattern for this group: each control is checked from a
            ' nonzero field and its Click handler runs only for the checked ones.
            cb50Dim.Checked = SearchedProject.A50Dim <> 0
            If cb50Dim.Checked Then cb50Dim_Click(Me, New System.EventArgs())

            cb48Dim.Checked = SearchedProject.A48Dim <> 0
            If cb48Dim.Checked Then cb48Dim_Click(Me, New System.EventArgs())

            cb45Dim.Checked = SearchedProject.A45Dim <> 0
            If cb45Dim.Checked Then cb45Dim_Click(Me, New System.EventArgs())

            cb42Dim.Checked = SearchedProject.A42Dim <> 0
            If cb42Dim.Checked Then cb42Dim_Click(Me, New System.EventArgs())

            cb40Dim.Checked = SearchedProject.A40Dim <> 0
            If cb40Dim.Checked Then cb40Dim_Click(Me, New System.EventArgs())

            cb38Dim.Checked = SearchedProject.A38Dim <> 0
            If cb38Dim.Checked Then cb38Dim_Click(Me, New System.EventArgs())

            cb36Dim.Checked = SearchedProject.A36Dim <> 0
            If cb36Dim.Checked Then cb36Dim_Click(Me, New System.EventArgs())

            cb32Dim.Checked = SearchedProject.A32Dim <> 0
            If cb32Dim.Checked Then cb32Dim_Click(Me, New System.EventArgs())

            cb30Dim.Checked = SearchedProject.A30Dim <> 0
            If cb30Dim.Checked Then cb30Dim_Click(Me, New System.EventArgs())

            cb28Dim.Checked = SearchedProject.A28Dim <> 0
            If cb28Dim.Checked Then cb28Dim_Click(Me, New System.EventArgs())

            cb25Dim.Checked = SearchedProject.A25Dim <> 0
            If cb25Dim.Checked Then cb25Dim_Click(Me, New System.EventArgs())

            cb23Dim.Checked = SearchedProject.A23Dim <> 0
            If cb23Dim.Checked Then cb23Dim_Click(Me, New System.EventArgs())

            cb21Dim.Checked = SearchedProject.A21Dim <> 0
            If cb21Dim.Checked Then cb21Dim_Click(Me, New System.EventArgs())

            cb20Dim.Checked = SearchedProject.A20Dim <> 0
            If cb20Dim.Checked Then cb20Dim_Click(Me, New System.EventArgs())

            cb19Dim.Checked = SearchedProject.A19Dim <> 0
            If cb19Dim.Checked Then cb19Dim_Click(Me, New System.EventArgs())

            cb18Dim.Checked = SearchedProject.A18Dim <> 0
            If cb18Dim.Checked Then cb18Dim_Click(Me, New System.EventArgs())

            cb17Dim.Checked = SearchedProject.A17Dim <> 0
            If cb17Dim.Checked Then cb17Dim_Click(Me, New System.EventArgs())

            cb16Dim.Checked = SearchedProject.A16Dim <> 0
            If cb16Dim.Checked Then cb16Dim_Click(Me, New System.EventArgs())

            cb15Dim.Checked = SearchedProject.A15Dim <> 0
            If cb15Dim.Checked Then cb15Dim_Click(Me, New System.EventArgs())

            cb14Dim.Checked = SearchedProject.A14Dim <> 0
            If cb14Dim.Checked Then cb14Dim_Click(Me, New System.EventArgs())

            ' Option Strict Off lets each record field be converted implicitly into the Text
            ' string or index it is assigned to.
            txtFinThicknessDim.Text = SearchedProject.FinThicknessDim
            txtHDim.Text = SearchedProject.HDim
            txtLDim.Text = SearchedProject.LDim
            Me.SelectedIndexMatDim = SearchedProject.flgMatDim

            Me.SelectedIndexTuaQrDim = SearchedProject.flgTQDim

            txtTuaQrDim.Text = SearchedProject.TuaQrDim
            txtTiaDim.Text = SearchedProject.TiaDim
            txtUiaDim.Text = SearchedProject.UiaDim


            Me.SelectedIndexAirFlowVelDim = SearchedProject.flgAFVDim
            txtAirFlowVelDim.Text = SearchedProject.AFVDim
            txtAltitudeDim.Text = SearchedProject.AltitudeDim

            Me.SelectedIndexRefrDim = SearchedProject.flgRefrDim

            txtTeDim.Text = SearchedProject.TeDim
            txtTcDim.Text = SearchedProject.TcDim
            txtTsurDim.Text = SearchedProject.TsurDim
            txtTsubDim.Text = SearchedProject.TsubDim

            txtTcCondDim.Text = SearchedProject.TcCondDim
            txtTeCondDim.Text = SearchedProject.TeCondDim
            txtTsubCondDim.Text = SearchedProject.TsubCondDim
            txtTsurCondDim.Text = SearchedProject.TsurCondDim

            Me.SelectedIndexRefrCondDim = SearchedProject.flgRefrCondDim

            txtTwiDim.Text = SearchedProject.TwiDim
            txtTwiCoolDim.Text = SearchedProject.TwiCoolDim

            Me.SelectedIndexTwuFlowVelDim = SearchedProject.flgTwuFVDim

            Me.SelectedIndexTwuFlowVelCoolDim = SearchedProject.flgTwuFVCoolDim

            txtTwuFlowVelDim.Text = SearchedProject.TwuFVDim
            txtTwuFlowVelCoolDim.Text = SearchedProject.TwuFVCoolDim

            txtGliDim.Text = SearchedProject.GliDim
            txtGliCoolDim.Text = SearchedProject.GliCoolDim

            txtMaxDPWDim.Text = SearchedProject.MaxDPWDim
            txtMaxDPWCoolDim.Text = SearchedProject.MaxDPWCoolDim
            SelectedIndexPrintLanguage = SearchedProject.flgPrintLanguage
            ' The print-language handler is called directly so that the restored index takes
            ' effect as it would after a user change.
            cboPrintLanguage_SelectedIndexChanged(Me, New System.EventArgs())
            tabEvapCondHeatCoolVer.SelectedIndex = SearchedProject.EvapCondHeatCoolVer
            ' The verification tab is restored only after all dimensioning fields, then its Click
            ' handler runs before its own options are set, matching the order used for the
            ' dimensioning tab above.
            Me.tabEvapCondHeatCoolVer_Click(Me, New System.EventArgs())

            ' The verification options follow the same rule as the dimensioning ones: checked when
            ' the field is nonzero, Click handler called only when checked.
            rb0500L.Checked = SearchedProject.L0500 <> 0
            If rb0500L.Checked Then rb0500L_Click(Me, New System.EventArgs())


            rb0500R.Checked = SearchedProject.R0500 <> 0
            If rb0500R.Checked Then rb0500R_Click(Me, New System.EventArgs())

            rb0700L.Checked = SearchedProject.L0700 <> 0
            If rb0700L.Checked Then rb0700L_Click(Me, New System.EventArgs())

            rb0700R.Checked = SearchedProject.R0700 <> 0
            If rb0700R.Checked Then rb0700R_Click(Me, New System.EventArgs())

            rb0794L.Checked = SearchedProject.L0794 <> 0
            If rb0794L.Checked Then rb0794L_Click(Me, New System.EventArgs())


            rb0794R.Checked = SearchedProject.R0794 <> 0
            If rb0794R.Checked Then rb0794R_Click(Me, New System.EventArgs())


            rb0952L.Checked = SearchedProject.L0952 <> 0
            If rb0952L.Checked Then rb0952L_Click(Me, New System.EventArgs())

            rb0952R.Checked = SearchedProject.R0952 <> 0
            If rb0952R.Checked Then rb0952R_Click(Me, New System.EventArgs())


            rb1200L.Checked = SearchedProject.L1200 <> 0
            If rb1200L.Checked Then rb1200L_Click(Me, New System.EventArgs())

            rb1200R.Checked = SearchedProject.R1200 <> 0
            If rb1200R.Checked Then rb1200R_Click(Me, New System.EventArgs())


            rb1200S.Checked = SearchedProject.F1200 <> 0
            If rb1200S.Checked Then rb1200S_Click(Me, New System.EventArgs())

            rb2017.Checked = SearchedProject.G2017 <> 0
            If rb2017.Checked Then rb2017_Click(Me, New System.EventArgs())

            rb2512.Checked = SearchedProject.G2512 <> 0
            If rb2512.Checked Then rb2512_Click(Me, New System.EventArgs())

            rb2522.Checked = SearchedProject.G2522 <> 0
            If rb2522.Checked Then rb2522_Click(Me, New System.EventArgs())

            rb2525.Checked = SearchedProject.G2525 <> 0
            If rb2525.Checked Then rb2525_Click(Me, New System.EventArgs())


            rb3026.Checked = SearchedProject.G3026 <> 0
            If rb3026.Checked Then rb3026_Click(Me, New System.EventArgs())

            rb4035.Checked = SearchedProject.G4035 <> 0
            If rb4035.Checked Then rb4035_Click(Me, New System.EventArgs())

            rbA.Checked = SearchedProject.A <> 0
            If rbA.Checked Then rbA_Click(Me, New System.EventArgs())

            rbC.Checked = SearchedProject.C <> 0
            If rbC.Checked Then rbC_Click(Me, New System.EventArgs())

            rbG.Checked = SearchedProject.G <> 0
            If rbG.Checked Then rbG_Click(Me, New System.EventArgs())

            rbI.Checked = SearchedProject.I <> 0
            If rbI.Checked Then rbI_Click(Me, New System.EventArgs())

            rbK.Checked = SearchedProject.K <> 0
            If rbK.Checked Then rbK_Click(Me, New System.EventArgs())

            rbP.Checked = SearchedProject.P <> 0
            If rbP.Checked Then rbP_Click(Me, New System.EventArgs())

            rbS.Checked = SearchedProject.S <> 0
            If rbS.Checked Then rbS_Click(Me, New System.EventArgs())

            rbT.Checked = SearchedProject.T <> 0
            If rbT.Checked Then rbT_Click(Me, New System.EventArgs())

            rb50.Checked = SearchedProject.A50 <> 0
            If rb50.Checked Then rb50_Click(Me, New System.EventArgs())

            rb48.Checked = SearchedProject.A48 <> 0
            If rb48.Checked Then rb48_Click(Me, New System.EventArgs())

            rb45.Checked = SearchedProject.A45 <> 0
            If rb45.Checked Then rb45_Click(Me, New System.EventArgs())

            rb42.Checked = SearchedProject.A42 <> 0
            If rb42.Checked Then rb42_Click(Me, New System.EventArgs())

            rb40.Checked = SearchedProject.A40 <> 0
            If rb40.Checked Then rb40_Click(Me, New System.EventArgs())

            rb38.Checked = SearchedProject.A38 <> 0
            If rb38.Checked Then rb38_Click(Me, New System.EventArgs())

            rb36.Checked = SearchedProject.A36 <> 0
            If rb36.Checked Then rb36_Click(Me, New System.EventArgs())

            rb32.Checked = SearchedProject.A32 <> 0
            If rb32.Checked Then rb32_Click(Me, New System.EventArgs())

            rb30.Checked = SearchedProject.A30 <> 0
            If rb30.Checked Then rb30_Click(Me, New System.EventArgs())

            rb28.Checked = SearchedProject.A28 <> 0
            If rb28.Checked Then rb28_Click(Me, New System.EventArgs())

            rb25.Checked = SearchedProject.A25 <> 0
            If rb25.Checked Then rb25_Click(Me, New System.EventArgs())

            rb23.Checked = SearchedProject.A23 <> 0
            If rb23.Checked Then rb23_Click(Me, New System.EventArgs())

            rb21.Checked = SearchedProject.A21 <> 0
            If rb21.Checked Then rb21_Click(Me, New System.EventArgs())

            rb20.Checked = SearchedProject.A20 <> 0
            If rb20.Checked Then rb20_Click(Me, New System.EventArgs())

            rb19.Checked = SearchedProject.A19 <> 0
            If rb19.Checked Then rb19_Click(Me, New System.EventArgs())

            rb18.Checked = SearchedProject.A18 <> 0
            If rb18.Checked Then rb18_Click(Me, New System.EventArgs())


            rb17.Checked = SearchedProject.A17 <> 0
            If rb17.Checked Then rb17_Click(Me, New System.EventArgs())

            rb16.Checked = SearchedProject.A16 <> 0
            If rb16.Checked Then rb16_Click(Me, New System.EventArgs())

            rb15.Checked = SearchedProject.A15 <> 0
            If rb15.Checked Then rb15_Click(Me, New System.EventArgs())

            rb14.Checked = SearchedProject.A14 <> 0
            If rb14.Checked Then rb14_Click(Me, New System.EventArgs())


            ' Verification ranges are restored as separate Min, Max and Step texts for each swept
            ' quantity.
            txtFinThicknessVerify.Text = SearchedProject.FinThicknessVerify
            txtH.Text = SearchedProject.H
            txtL.Text = SearchedProject.L
            txtRow.Text = SearchedProject.Row
            txtCirc.Text = SearchedProject.Circ
            txtUnusedTube.Text = SearchedProject.UnTube
            Me.SelectedIndexMat = SearchedProject.flgMat
            txtTiaMin.Text = SearchedProject.TiaMin
            txtTiaMax.Text = SearchedProject.TiaMax
            txtTiaStep.Text = SearchedProject.TiaStp
            txtUiaMin.Text = SearchedProject.UiaMin
            txtUiaMax.Text = SearchedProject.UiaMax
            txtUiaStep.Text = SearchedProject.UiaStp

            Me.SelectedIndexAirFlowVel = SearchedProject.flgAFV

            txtAirFlowVelMin.Text = SearchedProject.AFVmin
            txtAirFlowVelMax.Text = SearchedProject.AFVmax
            txtAirFlowVelStep.Text = SearchedProject.AFVstp
            txtAltitude.Text = SearchedProject.Altitude

            Me.SelectedIndexRefr = SearchedProject.flgRefr

            txtTeMin.Text = SearchedProject.TeMin
            txtTeMax.Text = SearchedProject.TeMax
            txtTeStep.Text = SearchedProject.TeStp
            txtTc.Text = SearchedProject.Tc
            txtTsur.Text = SearchedProject.Tsur
            txtTsub.Text = SearchedProject.Tsub
            txtTcMin.Text = SearchedProject.TcMin
            txtTcMax.Text = SearchedProject.TcMax
            txtTcStep.Text = SearchedProject.TcStp

            txtTe.Text = SearchedProject.Te
            txtTsubCond.Text = SearchedProject.TsubCond
            txtTsurCond.Text = SearchedProject.TsurCond

            Me.SelectedIndexRefrCond = SearchedProject.flgRefrCond

            txtTwiMin.Text = SearchedProject.TwiMin
            txtTwiMax.Text = SearchedProject.TwiMax
            txtTwiStep.Text = SearchedProject.TwiStp
            txtTwiCoolMin.Text = SearchedProject.TwiCoolMin
            txtTwiCoolMax.Text = SearchedProject.TwiCoolMax
            txtTwiCoolStep.Text = SearchedProject.TwiCoolStp
            Me.SelectedIndexTuwFlowVel = SearchedProject.flgTwuFV
            txtTuwFlowVelMin.Text = SearchedProject.TwuFVmin
            txtTuwFlowVelMax.Text = SearchedProject.TwuFVmax
            txtTuwFlowVelStep.Text = SearchedProject.TwuFVstp
            Me.SelectedIndexTuwFlowVelCool = SearchedProject.flgTwuFVCool
            txtTuwFlowVelCoolMin.Text = SearchedProject.TwuFVCoolmin
            txtTuwFlowVelCoolMax.Text = SearchedProject.TwuFVCoolmax
            txtTuwFlowVelCoolStep.Text = SearchedProject.TwuFVCoolstp
            txtGli.Text = SearchedProject.Gli
            txtGliCool.Text = SearchedProject.GliCool
L0:
            On Error GoTo -1 ' ends the handling of a failure, so that Resume Next below catches again
            On Error Resume Next
            ' Runs under Resume Next, so file 1 is closed after both a normal finish and an error
            ' jump, and closing it causes no failure if the open itself had failed.
            FileClose(1)

            'Recupera la lingua dell'ultima sessione
            Select Case tsddbLanguage.Tag
                ' Option Compare Text makes these matches case-insensitive; a Tag matching none of
                ' the four codes runs no language handler and leaves the current language. If the
                ' error jump came before the Tag was set, its previous value is used.
                Case "UK"
                    Call tsmLanguageUK_Click(Me, New System.EventArgs())
                Case "IT"
                    Call tsmLanguageIT_Click(Me, New System.EventArgs())
                Case "DE"
                    Call tsmLanguageDE_Click(Me, New System.EventArgs())
                Case "FR"
                    Call tsmLanguageFR_Click(Me, New System.EventArgs())
            End Select

            ' Repeated after the cleanup so the label shows CurrentRecord even when the jump to L0
            ' skipped the first assignment.
            tslblRecordNr.Text = Format(main.CurrentRecord, "0")

            ' These controls are only ever made visible here, in both branches; when P_enabled is
            ' False their visibility is left as it was.
            If P_enabled Then lblMatDim.Visible = True
            If P_enabled Then lblMat.Visible = True
            If P_enabled Then cboMatDim.Visible = True
            If P_enabled Then cboMat.Visible = True
        Else
            If P_enabled Then lblMatDim.Visible = True
            If P_enabled Then lblMat.Visible = True
            If P_enabled Then cboMatDim.Visible = True
            If P_enabled Then cboMat.Visible = True

        End If
        'carica il progetto visualizzato prima della chiusura del programma
        On Error Resume Next
        ' Resume Next is active on both paths, so a missing file makes the open and LineInput fail
        ' silently and LastProject stays Nothing.
        FileOpen(1, main.Path + "\" & "obbeVikLASTCALC6.DAT", OpenMode.Input, , , -1)
        LastProject = LineInput(1)
        FileClose(1)

        ' A String compared with = Nothing is True for both Nothing and an empty string, so a
        ' missing file or an empty first line both fall back to the last combo entry.
        If LastProject = Nothing Then 'Il file LastCalc è vuoto
            ' With an empty combo this assigns -1, which leaves nothing selected.
            cboProjects.SelectedIndex = cboProjects.Items.Count - 1
        Else
            'Ricerca il progetto presente nella lista
            For m As Integer = 0 To cboProjects.Items.Count - 1
                ' Only the first 61 characters of each entry are compared with the stored line,
                ' case-insensitively under Option Compare Text; the first match wins, so duplicate
                ' entries resolve to the lowest index. If nothing matches, the selection and
                ' CurrentRecord stay as they were.
                If Strings.Left(cboProjects.Items(m), 61) = LastProject Then
                    cboProjects.SelectedIndex = m
                    ' Converts the zero-based combo index to the one-based record number, relying
                    ' on the combo having been filled in record order.
                    main.CurrentRecord = m + 1
                    Exit For
                End If
            Next

        End If

        ' The handler of the active tab runs before the project combo's handler; an index other
        ' than 0 or 1 runs neither.
        Select Case tabDimVer.SelectedIndex

            Case 0
                tabEvapCondHeatCoolDim_Click(Me, New System.EventArgs())
                cboProjects_SelectedIndexChanged(Me, New System.EventArgs())

            Case 1
                tabEvapCondHeatCoolVer_Click(Me, New System.EventArgs())
                cboProjects_SelectedIndexChanged(Me, New System.EventArgs())
        End Select

    End Sub
End Class
