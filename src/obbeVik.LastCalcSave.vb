Option Compare Text

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The mirror of ReadDatafromLastCalc and cboProjects_SelectedIndexChanged: the inputs on screen
    ''' go into a Record written at CurrentRecord (a new record at the end when there is none yet),
    ''' the key Cli &amp; " " &amp; Prj (61 characters) goes to the last-calculation file, and the
    ''' project list is rebuilt as ReadDatafromLastCalc builds it, with its handler detached so the
    ''' screen is not reloaded (this runs just before a calculation, whose inputs must stay).
    ''' </summary>
    Private Sub SaveDataOfLastCalc()
        Dim aRecord As New main.Record
        Dim RecLen As Integer = Len(aRecord)
        Dim RecordCount As Long

        ' Options are saved as Checked (True gives -1); the readers take any nonzero value as
        ' checked. Numbers go through Val, as the calculations read them, so a blank box saves 0.
        ' Customer and project are padded to their fixed 30 characters, as FilePut writes them.
        ' Lists are saved by their handlers' SelectedIndex holders, which the restore reads back.
        aRecord.Lang = tsddbLanguage.Tag
        aRecord.DimVer = tabDimVer.SelectedIndex
        aRecord.Cli = LSet(txtCustomer.Text, 30)
        aRecord.Prj = LSet(txtProject.Text, 30)
        aRecord.EvapCondHeatCoolDim = tabEvapCondHeatCoolDim.SelectedIndex
        aRecord.L0500Dim = rb0500LDim.Checked
        aRecord.R0500Dim = rb0500RDim.Checked
        aRecord.L0700Dim = rb0700LDim.Checked
        aRecord.R0700Dim = rb0700RDim.Checked
        aRecord.L0794Dim = rb0794LDim.Checked
        aRecord.R0794Dim = rb0794RDim.Checked
        aRecord.L0952Dim = rb0952LDim.Checked
        aRecord.R0952Dim = rb0952RDim.Checked
        aRecord.L1200Dim = rb1200LDim.Checked
        aRecord.R1200Dim = rb1200RDim.Checked
        aRecord.F1200Dim = rb1200SDim.Checked
        aRecord.G2017Dim = rb2017Dim.Checked
        aRecord.G2512Dim = rb2512Dim.Checked
        aRecord.G2522Dim = rb2522Dim.Checked
        aRecord.G2525Dim = rb2525Dim.Checked
        aRecord.G3026Dim = rb3026Dim.Checked
        aRecord.G4035Dim = rb4035Dim.Checked
        aRecord.ADim = rbADim.Checked
        aRecord.CDim = rbCDim.Checked
        aRecord.GDim = rbGDim.Checked
        aRecord.IDim = rbIDim.Checked
        aRecord.KDim = rbKDim.Checked
        aRecord.PDim = rbPDim.Checked
        aRecord.SDim = rbSDim.Checked
        aRecord.TDim = rbTDim.Checked
        aRecord.A50Dim = cb50Dim.Checked
        aRecord.A48Dim = cb48Dim.Checked
        aRecord.A45Dim = cb45Dim.Checked
        aRecord.A42Dim = cb42Dim.Checked
        aRecord.A40Dim = cb40Dim.Checked
        aRecord.A38Dim = cb38Dim.Checked
        aRecord.A36Dim = cb36Dim.Checked
        aRecord.A32Dim = cb32Dim.Checked
        aRecord.A30Dim = cb30Dim.Checked
        aRecord.A28Dim = cb28Dim.Checked
        aRecord.A25Dim = cb25Dim.Checked
        aRecord.A23Dim = cb23Dim.Checked
        aRecord.A21Dim = cb21Dim.Checked
        aRecord.A20Dim = cb20Dim.Checked
        aRecord.A19Dim = cb19Dim.Checked
        aRecord.A18Dim = cb18Dim.Checked
        aRecord.A17Dim = cb17Dim.Checked
        aRecord.A16Dim = cb16Dim.Checked
        aRecord.A15Dim = cb15Dim.Checked
        aRecord.A14Dim = cb14Dim.Checked
        aRecord.FinThicknessDim = Val(txtFinThicknessDim.Text)
        aRecord.HDim = Val(txtHDim.Text)
        aRecord.LDim = Val(txtLDim.Text)
        aRecord.flgMatDim = SelectedIndexMatDim
        aRecord.flgTQDim = SelectedIndexTuaQrDim
        aRecord.TuaQrDim = Val(txtTuaQrDim.Text)
        aRecord.TiaDim = Val(txtTiaDim.Text)
        aRecord.UiaDim = Val(txtUiaDim.Text)
        aRecord.flgAFVDim = SelectedIndexAirFlowVelDim
        aRecord.AFVDim = Val(txtAirFlowVelDim.Text)
        aRecord.AltitudeDim = Val(txtAltitudeDim.Text)
        aRecord.flgRefrDim = SelectedIndexRefrDim
        aRecord.TeDim = Val(txtTeDim.Text)
        aRecord.TcDim = Val(txtTcDim.Text)
        aRecord.TsurDim = Val(txtTsurDim.Text)
        aRecord.TsubDim = Val(txtTsubDim.Text)
        aRecord.TcCondDim = Val(txtTcCondDim.Text)
        aRecord.TeCondDim = Val(txtTeCondDim.Text)
        aRecord.TsubCondDim = Val(txtTsubCondDim.Text)
        aRecord.TsurCondDim = Val(txtTsurCondDim.Text)
        aRecord.flgRefrCondDim = SelectedIndexRefrCondDim
        aRecord.TwiDim = Val(txtTwiDim.Text)
        aRecord.TwiCoolDim = Val(txtTwiCoolDim.Text)
        aRecord.flgTwuFVDim = SelectedIndexTwuFlowVelDim
        aRecord.flgTwuFVCoolDim = SelectedIndexTwuFlowVelCoolDim
        aRecord.TwuFVDim = Val(txtTwuFlowVelDim.Text)
        aRecord.TwuFVCoolDim = Val(txtTwuFlowVelCoolDim.Text)
        aRecord.GliDim = Val(txtGliDim.Text)
        aRecord.GliCoolDim = Val(txtGliCoolDim.Text)
        aRecord.MaxDPWDim = Val(txtMaxDPWDim.Text)
        aRecord.MaxDPWCoolDim = Val(txtMaxDPWCoolDim.Text)
        aRecord.flgPrintLanguage = SelectedIndexPrintLanguage
        aRecord.EvapCondHeatCoolVer = tabEvapCondHeatCoolVer.SelectedIndex

        aRecord.L0500 = rb0500L.Checked
        aRecord.R0500 = rb0500R.Checked
        aRecord.L0700 = rb0700L.Checked
        aRecord.R0700 = rb0700R.Checked
        aRecord.L0794 = rb0794L.Checked
        aRecord.R0794 = rb0794R.Checked
        aRecord.L0952 = rb0952L.Checked
        aRecord.R0952 = rb0952R.Checked
        aRecord.L1200 = rb1200L.Checked
        aRecord.R1200 = rb1200R.Checked
        aRecord.F1200 = rb1200S.Checked
        aRecord.G2017 = rb2017.Checked
        aRecord.G2512 = rb2512.Checked
        aRecord.G2522 = rb2522.Checked
        aRecord.G2525 = rb2525.Checked
        aRecord.G3026 = rb3026.Checked
        aRecord.G4035 = rb4035.Checked
        aRecord.A = rbA.Checked
        aRecord.C = rbC.Checked
        aRecord.G = rbG.Checked
        aRecord.I = rbI.Checked
        aRecord.K = rbK.Checked
        aRecord.P = rbP.Checked
        aRecord.S = rbS.Checked
        aRecord.T = rbT.Checked
        aRecord.A50 = rb50.Checked
        aRecord.A48 = rb48.Checked
        aRecord.A45 = rb45.Checked
        aRecord.A42 = rb42.Checked
        aRecord.A40 = rb40.Checked
        aRecord.A38 = rb38.Checked
        aRecord.A36 = rb36.Checked
        aRecord.A32 = rb32.Checked
        aRecord.A30 = rb30.Checked
        aRecord.A28 = rb28.Checked
        aRecord.A25 = rb25.Checked
        aRecord.A23 = rb23.Checked
        aRecord.A21 = rb21.Checked
        aRecord.A20 = rb20.Checked
        aRecord.A19 = rb19.Checked
        aRecord.A18 = rb18.Checked
        aRecord.A17 = rb17.Checked
        aRecord.A16 = rb16.Checked
        aRecord.A15 = rb15.Checked
        aRecord.A14 = rb14.Checked
        aRecord.FinThicknessVerify = Val(txtFinThicknessVerify.Text)
        aRecord.H = Val(txtH.Text)
        aRecord.L = Val(txtL.Text)
        aRecord.Row = Val(txtRow.Text)
        aRecord.Circ = Val(txtCirc.Text)
        aRecord.UnTube = Val(txtUnusedTube.Text)
        aRecord.flgMat = SelectedIndexMat
        aRecord.TiaMin = Val(txtTiaMin.Text)
        aRecord.TiaMax = Val(txtTiaMax.Text)
        aRecord.TiaStp = Val(txtTiaStep.Text)
        aRecord.UiaMin = Val(txtUiaMin.Text)
        aRecord.UiaMax = Val(txtUiaMax.Text)
        aRecord.UiaStp = Val(txtUiaStep.Text)
        aRecord.flgAFV = SelectedIndexAirFlowVel
        aRecord.AFVmin = Val(txtAirFlowVelMin.Text)
        aRecord.AFVmax = Val(txtAirFlowVelMax.Text)
        aRecord.AFVstp = Val(txtAirFlowVelStep.Text)
        aRecord.Altitude = Val(txtAltitude.Text)
        aRecord.flgRefr = SelectedIndexRefr
        aRecord.TeMin = Val(txtTeMin.Text)
        aRecord.TeMax = Val(txtTeMax.Text)
        aRecord.TeStp = Val(txtTeStep.Text)
        aRecord.Tc = Val(txtTc.Text)
        aRecord.Tsur = Val(txtTsur.Text)
        aRecord.Tsub = Val(txtTsub.Text)
        aRecord.TcMin = Val(txtTcMin.Text)
        aRecord.TcMax = Val(txtTcMax.Text)
        aRecord.TcStp = Val(txtTcStep.Text)
        aRecord.Te = Val(txtTe.Text)
        aRecord.TsubCond = Val(txtTsubCond.Text)
        aRecord.TsurCond = Val(txtTsurCond.Text)
        aRecord.flgRefrCond = SelectedIndexRefrCond
        aRecord.TwiMin = Val(txtTwiMin.Text)
        aRecord.TwiMax = Val(txtTwiMax.Text)
        aRecord.TwiStp = Val(txtTwiStep.Text)
        aRecord.TwiCoolMin = Val(txtTwiCoolMin.Text)
        aRecord.TwiCoolMax = Val(txtTwiCoolMax.Text)
        aRecord.TwiCoolStp = Val(txtTwiCoolStep.Text)
        aRecord.flgTwuFV = SelectedIndexTuwFlowVel
        aRecord.TwuFVmin = Val(txtTuwFlowVelMin.Text)
        aRecord.TwuFVmax = Val(txtTuwFlowVelMax.Text)
        aRecord.TwuFVstp = Val(txtTuwFlowVelStep.Text)
        aRecord.flgTwuFVCool = SelectedIndexTuwFlowVelCool
        aRecord.TwuFVCoolmin = Val(txtTuwFlowVelCoolMin.Text)
        aRecord.TwuFVCoolmax = Val(txtTuwFlowVelCoolMax.Text)
        aRecord.TwuFVCoolstp = Val(txtTuwFlowVelCoolStep.Text)
        aRecord.Gli = Val(txtGli.Text)
        aRecord.GliCool = Val(txtGliCool.Text)

        FileOpen(1, main.Path & "\obbeVikDATABASE6.DAT", OpenMode.Random, , , RecLen)
        RecordCount = FileLen(main.Path & "\obbeVikDATABASE6.DAT") / RecLen
        ' Nessun progetto corrente (primo avvio): il record va in coda
        If main.CurrentRecord < 1 Then main.CurrentRecord = RecordCount + 1
        FilePut(1, aRecord, main.CurrentRecord)
        If main.CurrentRecord > RecordCount Then RecordCount = main.CurrentRecord

        ' Riallinea la lista dei progetti senza ricaricare lo schermo: item m is record m + 1.
        RemoveHandler cboProjects.SelectedIndexChanged, AddressOf cboProjects_SelectedIndexChanged
        cboProjects.Items.Clear()
        For recordnumber As Long = 1 To RecordCount
            FileGet(1, aRecord, recordnumber)
            cboProjects.Items.Add(aRecord.Cli & [String].Concat(" ", aRecord.Prj, "   ", Str(recordnumber)))
        Next
        cboProjects.SelectedIndex = main.CurrentRecord - 1
        AddHandler cboProjects.SelectedIndexChanged, AddressOf cboProjects_SelectedIndexChanged
        FileClose(1)
        tslblRecordNr.Text = Format(main.CurrentRecord, "0")

        ' Salva la chiave dell'ultimo progetto, cercata al prossimo avvio (obbeVik.LastCalcRead.vb)
        FileOpen(1, main.Path & "\obbeVikLASTCALC6.DAT", OpenMode.Output)
        PrintLine(1, Strings.Left(cboProjects.Items(main.CurrentRecord - 1), 61))
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Called on exit, after the save and just before End. Rewrites the records file through
    ''' DATABASE1.DAT (as tsCurrentCalcDEL_Click does) sorted by customer and project, dropping the
    ''' records with neither (the empty ones New calculation leaves). The next start finds the last
    ''' project by its key, not by its number. Any error leaves the old file in place: exit goes on.
    ''' </summary>
    Private Sub ResortRecordBeforeExit()
        Dim aRecord As New main.Record
        Dim RecLen As Integer = Len(aRecord)
        Dim RecordCount As Long
        Dim Keys As New List(Of String)
        Dim Records As New List(Of main.Record)

        On Error Resume Next
        Kill(main.Path & "\DATABASE1.DAT")
        On Error GoTo L0

        FileOpen(1, main.Path & "\obbeVikDATABASE6.DAT", OpenMode.Random, , , RecLen)
        RecordCount = FileLen(main.Path & "\obbeVikDATABASE6.DAT") / RecLen
        For recordnumber As Long = 1 To RecordCount
            FileGet(1, aRecord, recordnumber)
            If Trim(aRecord.Cli) & Trim(aRecord.Prj) <> "" Then
                ' The record number keeps equal names in their old order.
                Keys.Add(aRecord.Cli & " " & aRecord.Prj & Format(recordnumber, "000000"))
                Records.Add(aRecord)
            End If
        Next
        FileClose(1)

        Dim KeyArray() As String = Keys.ToArray()
        Dim RecordArray() As main.Record = Records.ToArray()
        Array.Sort(KeyArray, RecordArray, StringComparer.CurrentCultureIgnoreCase)

        FileOpen(2, main.Path & "\DATABASE1.DAT", OpenMode.Random, , , RecLen)
        For Counter As Integer = 0 To RecordArray.Length - 1
            FilePut(2, RecordArray(Counter), Counter + 1)
        Next
        FileClose(2)

        Kill(main.Path & "\obbeVikDATABASE6.DAT")
        Rename(main.Path & "\DATABASE1.DAT", main.Path & "\obbeVikDATABASE6.DAT")
        Exit Sub
L0:
        On Error Resume Next
        FileClose(1)
        FileClose(2)
    End Sub
End Class
