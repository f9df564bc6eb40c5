Partial Class obbeVik
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripLanguage As System.Windows.Forms.ToolStrip
    Friend WithEvents tsddbLanguage As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmLanguageUK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmLanguageIT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmLanguageDE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmLanguageFR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grbRefrEvapDim As System.Windows.Forms.GroupBox
    Friend WithEvents txtTsubDim As System.Windows.Forms.TextBox
    Friend WithEvents txtTsurDim As System.Windows.Forms.TextBox
    Friend WithEvents txtTcDim As System.Windows.Forms.TextBox
    Friend WithEvents txtTeDim As System.Windows.Forms.TextBox
    Friend WithEvents lblTsubDim As System.Windows.Forms.Label
    Friend WithEvents lblToveDim As System.Windows.Forms.Label
    Friend WithEvents lblTcEvaDim As System.Windows.Forms.Label
    Friend WithEvents cboRefrDim As System.Windows.Forms.ComboBox
    Friend WithEvents lblRefrEvaDim As System.Windows.Forms.Label
    Friend WithEvents lblTeDim As System.Windows.Forms.Label
    Friend WithEvents tsdInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrinterSelection As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsbSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbNewCalc As System.Windows.Forms.ToolStripButton
    Friend WithEvents tslblProjetcs As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsCurrentCalcDEL As System.Windows.Forms.ToolStripButton
    Friend WithEvents tslblRecordNr As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboProjects As System.Windows.Forms.ComboBox
    Friend WithEvents tabDimVer As System.Windows.Forms.TabControl
    Friend WithEvents tabDim As System.Windows.Forms.TabPage
    Friend WithEvents lswDim As System.Windows.Forms.ListView
    Friend WithEvents ColPrice As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaSigla As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaNR As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaFinSpa As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaNC As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaQA As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaVA As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHuaDPA As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaTia As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaTua As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaQtot As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaQsen As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaTwi As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaQW As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaVW As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeaDPF As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColCollIn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColCollOut As System.Windows.Forms.ColumnHeader
    Friend WithEvents FrameType As System.Windows.Forms.ColumnHeader
    Friend WithEvents FrameThickness As System.Windows.Forms.ColumnHeader
    Friend WithEvents TubeType As System.Windows.Forms.ColumnHeader
    Friend WithEvents TubeThickness As System.Windows.Forms.ColumnHeader
    Friend WithEvents FinsType As System.Windows.Forms.ColumnHeader
    Friend WithEvents FinsThickness As System.Windows.Forms.ColumnHeader
    Friend WithEvents SupEst As System.Windows.Forms.ColumnHeader
    Friend WithEvents IntVol As System.Windows.Forms.ColumnHeader
    Friend WithEvents colProfLamDim As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdCopyDim As System.Windows.Forms.Button
    Friend WithEvents cmdEndDim As System.Windows.Forms.Button
    Friend WithEvents cmdCalcDim As System.Windows.Forms.Button
    Friend WithEvents grbAirDim As System.Windows.Forms.GroupBox
    Friend WithEvents txtAltitudeDim As System.Windows.Forms.TextBox
    Friend WithEvents lblAltitudeDim As System.Windows.Forms.Label
    Friend WithEvents txtTuaQrDim As System.Windows.Forms.TextBox

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStripLanguage = New System.Windows.Forms.ToolStrip()
        Me.tsddbLanguage = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmLanguageUK = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLanguageIT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLanguageDE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLanguageFR = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbNewCalc = New System.Windows.Forms.ToolStripButton()
        Me.tsCurrentCalcDEL = New System.Windows.Forms.ToolStripButton()
        Me.tslblProjetcs = New System.Windows.Forms.ToolStripLabel()
        Me.tslblRecordNr = New System.Windows.Forms.ToolStripLabel()
        Me.tsbSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrinterSelection = New System.Windows.Forms.ToolStripComboBox()
        Me.tsmSetupPrintLegend = New System.Windows.Forms.ToolStripButton()
        Me.tslCalculationToPrintDim = New System.Windows.Forms.ToolStripButton()
        Me.tslCalculationToPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmSetupCalcolatrice = New System.Windows.Forms.ToolStripButton()
        Me.tsdReleaseHistory = New System.Windows.Forms.ToolStripButton()
        Me.tsdSep1 = New System.Windows.Forms.ToolStripButton()
        Me.tsdInfo = New System.Windows.Forms.ToolStripButton()
        Me.lstReleaseHistory = New System.Windows.Forms.ListBox()
        Me.tabDimVer = New System.Windows.Forms.TabControl()
        Me.tabDim = New System.Windows.Forms.TabPage()
        Me.tabVer = New System.Windows.Forms.TabPage()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.txtCustomer = New System.Windows.Forms.TextBox()
        Me.lblProject = New System.Windows.Forms.Label()
        Me.txtProject = New System.Windows.Forms.TextBox()
        Me.cboProjects = New System.Windows.Forms.ComboBox()
        Me.tabEvapCondHeatCoolDim = New System.Windows.Forms.TabControl()
        Me.lswDim = New System.Windows.Forms.ListView()
        Me.ColPrice = New System.Windows.Forms.ColumnHeader()
        Me.colHeaSigla = New System.Windows.Forms.ColumnHeader()
        Me.colHeaNR = New System.Windows.Forms.ColumnHeader()
        Me.colHeaFinSpa = New System.Windows.Forms.ColumnHeader()
        Me.colHeaNC = New System.Windows.Forms.ColumnHeader()
        Me.colHeaQA = New System.Windows.Forms.ColumnHeader()
        Me.colHeaVA = New System.Windows.Forms.ColumnHeader()
        Me.colHuaDPA = New System.Windows.Forms.ColumnHeader()
        Me.colHeaTia = New System.Windows.Forms.ColumnHeader()
        Me.colHeaTua = New System.Windows.Forms.ColumnHeader()
        Me.colHeaQtot = New System.Windows.Forms.ColumnHeader()
        Me.colHeaQsen = New System.Windows.Forms.ColumnHeader()
        Me.colHeaDeum = New System.Windows.Forms.ColumnHeader()
        Me.colHeaTwi = New System.Windows.Forms.ColumnHeader()
        Me.colHeaQW = New System.Windows.Forms.ColumnHeader()
        Me.colHeaVW = New System.Windows.Forms.ColumnHeader()
        Me.colHeaDPF = New System.Windows.Forms.ColumnHeader()
        Me.ColCollIn = New System.Windows.Forms.ColumnHeader()
        Me.ColCollOut = New System.Windows.Forms.ColumnHeader()
        Me.FrameType = New System.Windows.Forms.ColumnHeader()
        Me.FrameThickness = New System.Windows.Forms.ColumnHeader()
        Me.TubeType = New System.Windows.Forms.ColumnHeader()
        Me.TubeThickness = New System.Windows.Forms.ColumnHeader()
        Me.FinsType = New System.Windows.Forms.ColumnHeader()
        Me.FinsThickness = New System.Windows.Forms.ColumnHeader()
        Me.SupEst = New System.Windows.Forms.ColumnHeader()
        Me.IntVol = New System.Windows.Forms.ColumnHeader()
        Me.colProfLamDim = New System.Windows.Forms.ColumnHeader()
        Me.colTS = New System.Windows.Forms.ColumnHeader()
        Me.colLamin = New System.Windows.Forms.ColumnHeader()
        Me.tabEvapDim = New System.Windows.Forms.TabPage()
        Me.tabCondDim = New System.Windows.Forms.TabPage()
        Me.tabHeatDim = New System.Windows.Forms.TabPage()
        Me.tabCoolDim = New System.Windows.Forms.TabPage()
        Me.tabEvapCondHeatCoolVer = New System.Windows.Forms.TabControl()
        Me.lswVer = New System.Windows.Forms.ListView()
        Me.Price = New System.Windows.Forms.ColumnHeader()
        Me.QairE = New System.Windows.Forms.ColumnHeader()
        Me.VairE = New System.Windows.Forms.ColumnHeader()
        Me.DpaE = New System.Windows.Forms.ColumnHeader()
        Me.TiaE = New System.Windows.Forms.ColumnHeader()
        Me.HiaE = New System.Windows.Forms.ColumnHeader()
        Me.TuaE = New System.Windows.Forms.ColumnHeader()
        Me.HuaE = New System.Windows.Forms.ColumnHeader()
        Me.QtotE = New System.Windows.Forms.ColumnHeader()
        Me.QsenE = New System.Windows.Forms.ColumnHeader()
        Me.TevaE = New System.Windows.Forms.ColumnHeader()
        Me.TsurE = New System.Windows.Forms.ColumnHeader()
        Me.TconE = New System.Windows.Forms.ColumnHeader()
        Me.TsubE = New System.Windows.Forms.ColumnHeader()
        Me.QrefE = New System.Windows.Forms.ColumnHeader()
        Me.DpfE = New System.Windows.Forms.ColumnHeader()
        Me.CollIn = New System.Windows.Forms.ColumnHeader()
        Me.CollOut = New System.Windows.Forms.ColumnHeader()
        Me.colFrameType = New System.Windows.Forms.ColumnHeader()
        Me.colFrameThickness = New System.Windows.Forms.ColumnHeader()
        Me.colTubeType = New System.Windows.Forms.ColumnHeader()
        Me.colTubeThickness = New System.Windows.Forms.ColumnHeader()
        Me.colFinsType = New System.Windows.Forms.ColumnHeader()
        Me.colFinsThickness = New System.Windows.Forms.ColumnHeader()
        Me.colSE = New System.Windows.Forms.ColumnHeader()
        Me.colVI = New System.Windows.Forms.ColumnHeader()
        Me.colProfLam = New System.Windows.Forms.ColumnHeader()
        Me.colLaminVer = New System.Windows.Forms.ColumnHeader()
        Me.colAlfaI = New System.Windows.Forms.ColumnHeader()
        Me.colAlfaE = New System.Windows.Forms.ColumnHeader()
        Me.Deum = New System.Windows.Forms.ColumnHeader()
        Me.tabEvapVer = New System.Windows.Forms.TabPage()
        Me.tabCondVer = New System.Windows.Forms.TabPage()
        Me.tabHeatVer = New System.Windows.Forms.TabPage()
        Me.tabCoolVer = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.txtKappaEvapDPR = New System.Windows.Forms.TextBox()
        Me.txtKappaCondDPR = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblVolInt = New System.Windows.Forms.Label()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.grbGeomTubeDim = New System.Windows.Forms.GroupBox()
        Me.rb0500LDim = New System.Windows.Forms.RadioButton()
        Me.rb0700LDim = New System.Windows.Forms.RadioButton()
        Me.rb0794LDim = New System.Windows.Forms.RadioButton()
        Me.rb0952LDim = New System.Windows.Forms.RadioButton()
        Me.rb1200LDim = New System.Windows.Forms.RadioButton()
        Me.rb1200SDim = New System.Windows.Forms.RadioButton()
        Me.rb0500RDim = New System.Windows.Forms.RadioButton()
        Me.rb0700RDim = New System.Windows.Forms.RadioButton()
        Me.rb0794RDim = New System.Windows.Forms.RadioButton()
        Me.rb0952RDim = New System.Windows.Forms.RadioButton()
        Me.rb1200RDim = New System.Windows.Forms.RadioButton()
        Me.picGeomTubeDim = New System.Windows.Forms.PictureBox()
        Me.grbGeomPatternDim = New System.Windows.Forms.GroupBox()
        Me.rb2017Dim = New System.Windows.Forms.RadioButton()
        Me.rb2512Dim = New System.Windows.Forms.RadioButton()
        Me.rb2522Dim = New System.Windows.Forms.RadioButton()
        Me.rb2525Dim = New System.Windows.Forms.RadioButton()
        Me.rb3026Dim = New System.Windows.Forms.RadioButton()
        Me.rb4035Dim = New System.Windows.Forms.RadioButton()
        Me.picGeomPatternDim = New System.Windows.Forms.PictureBox()
        Me.grbFinsTypeDim = New System.Windows.Forms.GroupBox()
        Me.rbADim = New System.Windows.Forms.RadioButton()
        Me.rbCDim = New System.Windows.Forms.RadioButton()
        Me.rbGDim = New System.Windows.Forms.RadioButton()
        Me.rbIDim = New System.Windows.Forms.RadioButton()
        Me.rbKDim = New System.Windows.Forms.RadioButton()
        Me.rbPDim = New System.Windows.Forms.RadioButton()
        Me.rbSDim = New System.Windows.Forms.RadioButton()
        Me.rbTDim = New System.Windows.Forms.RadioButton()
        Me.picFinsTypeDim = New System.Windows.Forms.PictureBox()
        Me.grbFinsSpacingDim = New System.Windows.Forms.GroupBox()
        Me.cb14Dim = New System.Windows.Forms.CheckBox()
        Me.cb15Dim = New System.Windows.Forms.CheckBox()
        Me.cb16Dim = New System.Windows.Forms.CheckBox()
        Me.cb17Dim = New System.Windows.Forms.CheckBox()
        Me.cb18Dim = New System.Windows.Forms.CheckBox()
        Me.cb19Dim = New System.Windows.Forms.CheckBox()
        Me.cb20Dim = New System.Windows.Forms.CheckBox()
        Me.cb21Dim = New System.Windows.Forms.CheckBox()
        Me.cb23Dim = New System.Windows.Forms.CheckBox()
        Me.cb25Dim = New System.Windows.Forms.CheckBox()
        Me.cb28Dim = New System.Windows.Forms.CheckBox()
        Me.cb30Dim = New System.Windows.Forms.CheckBox()
        Me.cb32Dim = New System.Windows.Forms.CheckBox()
        Me.cb36Dim = New System.Windows.Forms.CheckBox()
        Me.cb38Dim = New System.Windows.Forms.CheckBox()
        Me.cb40Dim = New System.Windows.Forms.CheckBox()
        Me.cb42Dim = New System.Windows.Forms.CheckBox()
        Me.cb45Dim = New System.Windows.Forms.CheckBox()
        Me.cb48Dim = New System.Windows.Forms.CheckBox()
        Me.cb50Dim = New System.Windows.Forms.CheckBox()
        Me.lblFinThicknessDim = New System.Windows.Forms.Label()
        Me.txtFinThicknessDim = New System.Windows.Forms.TextBox()
        Me.picFinsSpacingDim = New System.Windows.Forms.PictureBox()
        Me.grbDimensionDim = New System.Windows.Forms.GroupBox()
        Me.lblHDim = New System.Windows.Forms.Label()
        Me.txtHDim = New System.Windows.Forms.TextBox()
        Me.lblLDim = New System.Windows.Forms.Label()
        Me.txtLDim = New System.Windows.Forms.TextBox()
        Me.lblMatDim = New System.Windows.Forms.Label()
        Me.cboMatDim = New System.Windows.Forms.ComboBox()
        Me.grbAirDim = New System.Windows.Forms.GroupBox()
        Me.cboTuaQrDim = New System.Windows.Forms.ComboBox()
        Me.txtTuaQrDim = New System.Windows.Forms.TextBox()
        Me.lblTiaDim = New System.Windows.Forms.Label()
        Me.txtTiaDim = New System.Windows.Forms.TextBox()
        Me.lblUiaDim = New System.Windows.Forms.Label()
        Me.txtUiaDim = New System.Windows.Forms.TextBox()
        Me.cboAirFlowVelDim = New System.Windows.Forms.ComboBox()
        Me.txtAirFlowVelDim = New System.Windows.Forms.TextBox()
        Me.lblAltitudeDim = New System.Windows.Forms.Label()
        Me.txtAltitudeDim = New System.Windows.Forms.TextBox()
        Me.grbRefrEvapDim = New System.Windows.Forms.GroupBox()
        Me.lblTeDim = New System.Windows.Forms.Label()
        Me.txtTeDim = New System.Windows.Forms.TextBox()
        Me.lblTcEvaDim = New System.Windows.Forms.Label()
        Me.txtTcDim = New System.Windows.Forms.TextBox()
        Me.lblToveDim = New System.Windows.Forms.Label()
        Me.txtTsurDim = New System.Windows.Forms.TextBox()
        Me.lblTsubDim = New System.Windows.Forms.Label()
        Me.txtTsubDim = New System.Windows.Forms.TextBox()
        Me.lblRefrEvaDim = New System.Windows.Forms.Label()
        Me.cboRefrDim = New System.Windows.Forms.ComboBox()
        Me.grbRefrCondDim = New System.Windows.Forms.GroupBox()
        Me.lblTcCondDim = New System.Windows.Forms.Label()
        Me.txtTcCondDim = New System.Windows.Forms.TextBox()
        Me.lblTeCondDim = New System.Windows.Forms.Label()
        Me.txtTeCondDim = New System.Windows.Forms.TextBox()
        Me.lblToveCondDim = New System.Windows.Forms.Label()
        Me.txtTsurCondDim = New System.Windows.Forms.TextBox()
        Me.lblTsubCondDim = New System.Windows.Forms.Label()
        Me.txtTsubCondDim = New System.Windows.Forms.TextBox()
        Me.lblRefrCondDim = New System.Windows.Forms.Label()
        Me.cboRefrCondDim = New System.Windows.Forms.ComboBox()
        Me.grbWaterDim = New System.Windows.Forms.GroupBox()
        Me.lblTwiDim = New System.Windows.Forms.Label()
        Me.txtTwiDim = New System.Windows.Forms.TextBox()
        Me.cboTwuFlowVelDim = New System.Windows.Forms.ComboBox()
        Me.txtTwuFlowVelDim = New System.Windows.Forms.TextBox()
        Me.lblGliDim = New System.Windows.Forms.Label()
        Me.txtGliDim = New System.Windows.Forms.TextBox()
        Me.lblMaxDPWDim = New System.Windows.Forms.Label()
        Me.txtMaxDPWDim = New System.Windows.Forms.TextBox()
        Me.grbWaterCoolDim = New System.Windows.Forms.GroupBox()
        Me.lblTwiCoolDim = New System.Windows.Forms.Label()
        Me.txtTwiCoolDim = New System.Windows.Forms.TextBox()
        Me.cboTwuFlowVelCoolDim = New System.Windows.Forms.ComboBox()
        Me.txtTwuFlowVelCoolDim = New System.Windows.Forms.TextBox()
        Me.lblGliCoolDim = New System.Windows.Forms.Label()
        Me.txtGliCoolDim = New System.Windows.Forms.TextBox()
        Me.lblMaxDPWCoolDim = New System.Windows.Forms.Label()
        Me.txtMaxDPWCoolDim = New System.Windows.Forms.TextBox()
        Me.cmdCalcDim = New System.Windows.Forms.Button()
        Me.ProgressBarDimVer = New System.Windows.Forms.ProgressBar()
        Me.cboPrintLanguage = New System.Windows.Forms.ComboBox()
        Me.cmdSendToPrinterDim = New System.Windows.Forms.Button()
        Me.cmdCopyDim = New System.Windows.Forms.Button()
        Me.cmdEndDim = New System.Windows.Forms.Button()
        Me.grbGeomTube = New System.Windows.Forms.GroupBox()
        Me.rb0500L = New System.Windows.Forms.RadioButton()
        Me.rb0700L = New System.Windows.Forms.RadioButton()
        Me.rb0794L = New System.Windows.Forms.RadioButton()
        Me.rb0952L = New System.Windows.Forms.RadioButton()
        Me.rb1200L = New System.Windows.Forms.RadioButton()
        Me.rb1200S = New System.Windows.Forms.RadioButton()
        Me.rb0500R = New System.Windows.Forms.RadioButton()
        Me.rb0700R = New System.Windows.Forms.RadioButton()
        Me.rb0794R = New System.Windows.Forms.RadioButton()
        Me.rb0952R = New System.Windows.Forms.RadioButton()
        Me.rb1200R = New System.Windows.Forms.RadioButton()
        Me.picGeomTube = New System.Windows.Forms.PictureBox()
        Me.grbGeomPattern = New System.Windows.Forms.GroupBox()
        Me.rb2017 = New System.Windows.Forms.RadioButton()
        Me.rb2512 = New System.Windows.Forms.RadioButton()
        Me.rb2522 = New System.Windows.Forms.RadioButton()
        Me.rb2525 = New System.Windows.Forms.RadioButton()
        Me.rb3026 = New System.Windows.Forms.RadioButton()
        Me.rb4035 = New System.Windows.Forms.RadioButton()
        Me.picGeomPattern = New System.Windows.Forms.PictureBox()
        Me.grbFinsType = New System.Windows.Forms.GroupBox()
        Me.rbA = New System.Windows.Forms.RadioButton()
        Me.rbC = New System.Windows.Forms.RadioButton()
        Me.rbG = New System.Windows.Forms.RadioButton()
        Me.rbI = New System.Windows.Forms.RadioButton()
        Me.rbK = New System.Windows.Forms.RadioButton()
        Me.rbP = New System.Windows.Forms.RadioButton()
        Me.rbS = New System.Windows.Forms.RadioButton()
        Me.rbT = New System.Windows.Forms.RadioButton()
        Me.picFinsType = New System.Windows.Forms.PictureBox()
        Me.grbFinsSpacing = New System.Windows.Forms.GroupBox()
        Me.rb14 = New System.Windows.Forms.RadioButton()
        Me.rb15 = New System.Windows.Forms.RadioButton()
        Me.rb16 = New System.Windows.Forms.RadioButton()
        Me.rb17 = New System.Windows.Forms.RadioButton()
        Me.rb18 = New System.Windows.Forms.RadioButton()
        Me.rb19 = New System.Windows.Forms.RadioButton()
        Me.rb20 = New System.Windows.Forms.RadioButton()
        Me.rb21 = New System.Windows.Forms.RadioButton()
        Me.rb23 = New System.Windows.Forms.RadioButton()
        Me.rb25 = New System.Windows.Forms.RadioButton()
        Me.rb28 = New System.Windows.Forms.RadioButton()
        Me.rb30 = New System.Windows.Forms.RadioButton()
        Me.rb32 = New System.Windows.Forms.RadioButton()
        Me.rb36 = New System.Windows.Forms.RadioButton()
        Me.rb38 = New System.Windows.Forms.RadioButton()
        Me.rb40 = New System.Windows.Forms.RadioButton()
        Me.rb42 = New System.Windows.Forms.RadioButton()
        Me.rb45 = New System.Windows.Forms.RadioButton()
        Me.rb48 = New System.Windows.Forms.RadioButton()
        Me.rb50 = New System.Windows.Forms.RadioButton()
        Me.lblFinThinknessVerify = New System.Windows.Forms.Label()
        Me.txtFinThicknessVerify = New System.Windows.Forms.TextBox()
        Me.picFinsSpacing = New System.Windows.Forms.PictureBox()
        Me.grbDimension = New System.Windows.Forms.GroupBox()
        Me.lblH = New System.Windows.Forms.Label()
        Me.txtH = New System.Windows.Forms.TextBox()
        Me.lblL = New System.Windows.Forms.Label()
        Me.txtL = New System.Windows.Forms.TextBox()
        Me.lblRowsEvap = New System.Windows.Forms.Label()
        Me.txtRow = New System.Windows.Forms.TextBox()
        Me.lblCircuitsEvap = New System.Windows.Forms.Label()
        Me.txtCirc = New System.Windows.Forms.TextBox()
        Me.lblUnusedTubesEvap = New System.Windows.Forms.Label()
        Me.txtUnusedTube = New System.Windows.Forms.TextBox()
        Me.lblMat = New System.Windows.Forms.Label()
        Me.cboMat = New System.Windows.Forms.ComboBox()
        Me.grbAir = New System.Windows.Forms.GroupBox()
        Me.lblMinEvap = New System.Windows.Forms.Label()
        Me.lblMaxEvap = New System.Windows.Forms.Label()
        Me.lblStepEvap = New System.Windows.Forms.Label()
        Me.lblTiaEvap = New System.Windows.Forms.Label()
        Me.txtTiaMin = New System.Windows.Forms.TextBox()
        Me.txtTiaMax = New System.Windows.Forms.TextBox()
        Me.txtTiaStep = New System.Windows.Forms.TextBox()
        Me.lblHumidityEvap = New System.Windows.Forms.Label()
        Me.txtUiaMin = New System.Windows.Forms.TextBox()
        Me.txtUiaMax = New System.Windows.Forms.TextBox()
        Me.txtUiaStep = New System.Windows.Forms.TextBox()
        Me.cboAirFlowVel = New System.Windows.Forms.ComboBox()
        Me.txtAirFlowVelMin = New System.Windows.Forms.TextBox()
        Me.txtAirFlowVelMax = New System.Windows.Forms.TextBox()
        Me.txtAirFlowVelStep = New System.Windows.Forms.TextBox()
        Me.lblAltitude = New System.Windows.Forms.Label()
        Me.txtAltitude = New System.Windows.Forms.TextBox()
        Me.grbRefrEvap = New System.Windows.Forms.GroupBox()
        Me.lblMin1Evap = New System.Windows.Forms.Label()
        Me.lblMax1Evap = New System.Windows.Forms.Label()
        Me.lblStep1Evap = New System.Windows.Forms.Label()
        Me.lblTeEvap = New System.Windows.Forms.Label()
        Me.txtTeMin = New System.Windows.Forms.TextBox()
        Me.txtTeMax = New System.Windows.Forms.TextBox()
        Me.txtTeStep = New System.Windows.Forms.TextBox()
        Me.lblTcEvap = New System.Windows.Forms.Label()
        Me.txtTc = New System.Windows.Forms.TextBox()
        Me.lblToveEvap = New System.Windows.Forms.Label()
        Me.txtTsur = New System.Windows.Forms.TextBox()
        Me.lblTsubEvap = New System.Windows.Forms.Label()
        Me.txtTsub = New System.Windows.Forms.TextBox()
        Me.lblRefrigerantEvap = New System.Windows.Forms.Label()
        Me.cboRefr = New System.Windows.Forms.ComboBox()
        Me.grbRefrCond = New System.Windows.Forms.GroupBox()
        Me.lblMinCond = New System.Windows.Forms.Label()
        Me.lblMaxCond = New System.Windows.Forms.Label()
        Me.lblStepCond = New System.Windows.Forms.Label()
        Me.lblTcCond = New System.Windows.Forms.Label()
        Me.txtTcMin = New System.Windows.Forms.TextBox()
        Me.txtTcMax = New System.Windows.Forms.TextBox()
        Me.txtTcStep = New System.Windows.Forms.TextBox()
        Me.lblTeCond = New System.Windows.Forms.Label()
        Me.txtTe = New System.Windows.Forms.TextBox()
        Me.lblTsurCond = New System.Windows.Forms.Label()
        Me.txtTsurCond = New System.Windows.Forms.TextBox()
        Me.lblTsubCond = New System.Windows.Forms.Label()
        Me.txtTsubCond = New System.Windows.Forms.TextBox()
        Me.lblRefrCond = New System.Windows.Forms.Label()
        Me.cboRefrCond = New System.Windows.Forms.ComboBox()
        Me.grbWater = New System.Windows.Forms.GroupBox()
        Me.lblWaterMin = New System.Windows.Forms.Label()
        Me.lblWaterMax = New System.Windows.Forms.Label()
        Me.lblWaterStep = New System.Windows.Forms.Label()
        Me.lblTwi = New System.Windows.Forms.Label()
        Me.txtTwiMin = New System.Windows.Forms.TextBox()
        Me.txtTwiMax = New System.Windows.Forms.TextBox()
        Me.txtTwiStep = New System.Windows.Forms.TextBox()
        Me.cboTuwFlowVel = New System.Windows.Forms.ComboBox()
        Me.txtTuwFlowVelMin = New System.Windows.Forms.TextBox()
        Me.txtTuwFlowVelMax = New System.Windows.Forms.TextBox()
        Me.txtTuwFlowVelStep = New System.Windows.Forms.TextBox()
        Me.lblGlycol = New System.Windows.Forms.Label()
        Me.txtGli = New System.Windows.Forms.TextBox()
        Me.grbWaterCool = New System.Windows.Forms.GroupBox()
        Me.lblTwiCollMin = New System.Windows.Forms.Label()
        Me.lblTwiCoolMax = New System.Windows.Forms.Label()
        Me.lblTwiCoolStep = New System.Windows.Forms.Label()
        Me.lblTwiCool = New System.Windows.Forms.Label()
        Me.txtTwiCoolMin = New System.Windows.Forms.TextBox()
        Me.txtTwiCoolMax = New System.Windows.Forms.TextBox()
        Me.txtTwiCoolStep = New System.Windows.Forms.TextBox()
        Me.cboTuwFlowVelCool = New System.Windows.Forms.ComboBox()
        Me.txtTuwFlowVelCoolMin = New System.Windows.Forms.TextBox()
        Me.txtTuwFlowVelCoolMax = New System.Windows.Forms.TextBox()
        Me.txtTuwFlowVelCoolStep = New System.Windows.Forms.TextBox()
        Me.lblGliCool = New System.Windows.Forms.Label()
        Me.txtGliCool = New System.Windows.Forms.TextBox()
        Me.cmdCalc = New System.Windows.Forms.Button()
        Me.cmdSendToPrinter = New System.Windows.Forms.Button()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.cmdEnd = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStripLanguage.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripLanguage
        '
        Me.ToolStripLanguage.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripLanguage.Name = "ToolStripLanguage"
        Me.ToolStripLanguage.Size = New System.Drawing.Size(1200, 25)
        Me.ToolStripLanguage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsddbLanguage, Me.tsbSep1, Me.tsbNewCalc, Me.tsCurrentCalcDEL, Me.tslblProjetcs, Me.tslblRecordNr, Me.tsbSep2, Me.tsbPrinterSelection, Me.tsmSetupPrintLegend, Me.tslCalculationToPrintDim, Me.tslCalculationToPrint, Me.ToolStripSeparator1, Me.tsmSetupCalcolatrice, Me.tsdReleaseHistory, Me.tsdSep1, Me.tsdInfo})
        Me.tsbSep1.Name = "tsbSep1"
        Me.tsbNewCalc.Name = "tsbNewCalc"
        Me.tsCurrentCalcDEL.Name = "tsCurrentCalcDEL"
        Me.tslblProjetcs.Name = "tslblProjetcs"
        Me.tslblProjetcs.Text = "Projects"
        Me.tslblRecordNr.Name = "tslblRecordNr"
        Me.tsbSep2.Name = "tsbSep2"
        Me.tsbPrinterSelection.Name = "tsbPrinterSelection"
        Me.tsbPrinterSelection.Size = New System.Drawing.Size(140, 25)
        Me.tsmSetupPrintLegend.Name = "tsmSetupPrintLegend"
        Me.tslCalculationToPrintDim.Name = "tslCalculationToPrintDim"
        Me.tslCalculationToPrint.Name = "tslCalculationToPrint"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.tsmSetupCalcolatrice.Name = "tsmSetupCalcolatrice"
        Me.tsmSetupCalcolatrice.Text = "Calculator"
        Me.tsdReleaseHistory.Name = "tsdReleaseHistory"
        Me.tsdReleaseHistory.Text = "?"
        Me.tsdSep1.Name = "tsdSep1"
        Me.tsdInfo.Name = "tsdInfo"
        Me.tsdInfo.Text = "Info"
        '
        'tsddbLanguage
        '
        Me.tsddbLanguage.Name = "tsddbLanguage"
        Me.tsddbLanguage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmLanguageUK, Me.tsmLanguageIT, Me.tsmLanguageDE, Me.tsmLanguageFR})
        Me.tsddbLanguage.Tag = "UK"
        Me.tsmLanguageUK.Name = "tsmLanguageUK"
        Me.tsmLanguageUK.Text = "English"
        Me.tsmLanguageIT.Name = "tsmLanguageIT"
        Me.tsmLanguageIT.Text = "Italiano"
        Me.tsmLanguageDE.Name = "tsmLanguageDE"
        Me.tsmLanguageDE.Text = "Deutsch"
        Me.tsmLanguageFR.Name = "tsmLanguageFR"
        Me.tsmLanguageFR.Text = "Français"
        Me.lstReleaseHistory.Name = "lstReleaseHistory"
        Me.lstReleaseHistory.Visible = False
        '
        'tabDimVer
        '
        Me.tabDimVer.TabPages.AddRange(New System.Windows.Forms.TabPage() {Me.tabDim, Me.tabVer})
        Me.tabDimVer.Name = "tabDimVer"
        Me.tabDimVer.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'tabDim
        '
        Me.tabDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCustomer, Me.txtCustomer, Me.lblProject, Me.txtProject, Me.cboProjects, Me.tabEvapCondHeatCoolDim, Me.lswDim})
        Me.tabDim.Name = "tabDim"
        Me.tabDim.Text = "Dimensioning"
        Me.lblCustomer.Location = New System.Drawing.Point(6, 10)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(75, 13)
        Me.txtCustomer.Location = New System.Drawing.Point(85, 6)
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.Size = New System.Drawing.Size(300, 20)
        Me.lblProject.Location = New System.Drawing.Point(400, 10)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(75, 13)
        Me.txtProject.Location = New System.Drawing.Point(480, 6)
        Me.txtProject.Name = "txtProject"
        Me.txtProject.Size = New System.Drawing.Size(300, 20)
        Me.cboProjects.Location = New System.Drawing.Point(790, 6)
        Me.cboProjects.Name = "cboProjects"
        Me.cboProjects.Size = New System.Drawing.Size(396, 21)
        '
        'tabEvapCondHeatCoolDim
        '
        Me.tabEvapCondHeatCoolDim.TabPages.AddRange(New System.Windows.Forms.TabPage() {Me.tabEvapDim, Me.tabCondDim, Me.tabHeatDim, Me.tabCoolDim})
        Me.tabEvapCondHeatCoolDim.Location = New System.Drawing.Point(3, 33)
        Me.tabEvapCondHeatCoolDim.Name = "tabEvapCondHeatCoolDim"
        Me.tabEvapCondHeatCoolDim.Size = New System.Drawing.Size(1186, 440)
        Me.tabEvapCondHeatCoolDim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'tabEvapDim
        '
        Me.tabEvapDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.grbGeomTubeDim, Me.grbGeomPatternDim, Me.grbFinsTypeDim, Me.grbFinsSpacingDim, Me.grbDimensionDim, Me.grbAirDim, Me.grbRefrEvapDim, Me.cmdCalcDim, Me.ProgressBarDimVer, Me.cboPrintLanguage, Me.cmdSendToPrinterDim, Me.cmdCopyDim, Me.cmdEndDim})
        Me.tabEvapDim.Name = "tabEvapDim"
        Me.tabEvapDim.Text = "EVAP"
        Me.cmdCalcDim.Location = New System.Drawing.Point(924, 218)
        Me.cmdCalcDim.Name = "cmdCalcDim"
        Me.cmdCalcDim.Size = New System.Drawing.Size(248, 40)
        Me.ProgressBarDimVer.Location = New System.Drawing.Point(924, 218)
        Me.ProgressBarDimVer.Name = "ProgressBarDimVer"
        Me.ProgressBarDimVer.Size = New System.Drawing.Size(248, 40)
        Me.ProgressBarDimVer.Visible = False
        Me.cboPrintLanguage.Location = New System.Drawing.Point(924, 268)
        Me.cboPrintLanguage.Name = "cboPrintLanguage"
        Me.cboPrintLanguage.Size = New System.Drawing.Size(248, 21)
        Me.cmdSendToPrinterDim.Location = New System.Drawing.Point(924, 295)
        Me.cmdSendToPrinterDim.Name = "cmdSendToPrinterDim"
        Me.cmdSendToPrinterDim.Size = New System.Drawing.Size(248, 30)
        Me.cmdCopyDim.Location = New System.Drawing.Point(924, 331)
        Me.cmdCopyDim.Name = "cmdCopyDim"
        Me.cmdCopyDim.Size = New System.Drawing.Size(248, 30)
        Me.cmdEndDim.Location = New System.Drawing.Point(924, 367)
        Me.cmdEndDim.Name = "cmdEndDim"
        Me.cmdEndDim.Size = New System.Drawing.Size(248, 30)
        '
        'grbGeomTubeDim
        '
        Me.grbGeomTubeDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.rb0500LDim, Me.rb0700LDim, Me.rb0794LDim, Me.rb0952LDim, Me.rb1200LDim, Me.rb1200SDim, Me.rb0500RDim, Me.rb0700RDim, Me.rb0794RDim, Me.rb0952RDim, Me.rb1200RDim, Me.picGeomTubeDim})
        Me.grbGeomTubeDim.Location = New System.Drawing.Point(6, 6)
        Me.grbGeomTubeDim.Name = "grbGeomTubeDim"
        Me.grbGeomTubeDim.Size = New System.Drawing.Size(280, 200)
        Me.rb0500LDim.Location = New System.Drawing.Point(8, 18)
        Me.rb0500LDim.Name = "rb0500LDim"
        Me.rb0500LDim.Size = New System.Drawing.Size(85, 20)
        Me.rb0700LDim.Location = New System.Drawing.Point(8, 40)
        Me.rb0700LDim.Name = "rb0700LDim"
        Me.rb0700LDim.Size = New System.Drawing.Size(85, 20)
        Me.rb0794LDim.Location = New System.Drawing.Point(8, 62)
        Me.rb0794LDim.Name = "rb0794LDim"
        Me.rb0794LDim.Size = New System.Drawing.Size(85, 20)
        Me.rb0952LDim.Location = New System.Drawing.Point(8, 84)
        Me.rb0952LDim.Name = "rb0952LDim"
        Me.rb0952LDim.Size = New System.Drawing.Size(85, 20)
        Me.rb1200LDim.Location = New System.Drawing.Point(8, 106)
        Me.rb1200LDim.Name = "rb1200LDim"
        Me.rb1200LDim.Size = New System.Drawing.Size(85, 20)
        Me.rb1200SDim.Location = New System.Drawing.Point(8, 128)
        Me.rb1200SDim.Name = "rb1200SDim"
        Me.rb1200SDim.Size = New System.Drawing.Size(85, 20)
        Me.rb0500RDim.Location = New System.Drawing.Point(95, 18)
        Me.rb0500RDim.Name = "rb0500RDim"
        Me.rb0500RDim.Size = New System.Drawing.Size(85, 20)
        Me.rb0700RDim.Location = New System.Drawing.Point(95, 40)
        Me.rb0700RDim.Name = "rb0700RDim"
        Me.rb0700RDim.Size = New System.Drawing.Size(85, 20)
        Me.rb0794RDim.Location = New System.Drawing.Point(95, 62)
        Me.rb0794RDim.Name = "rb0794RDim"
        Me.rb0794RDim.Size = New System.Drawing.Size(85, 20)
        Me.rb0952RDim.Location = New System.Drawing.Point(95, 84)
        Me.rb0952RDim.Name = "rb0952RDim"
        Me.rb0952RDim.Size = New System.Drawing.Size(85, 20)
        Me.rb1200RDim.Location = New System.Drawing.Point(95, 106)
        Me.rb1200RDim.Name = "rb1200RDim"
        Me.rb1200RDim.Size = New System.Drawing.Size(85, 20)
        Me.picGeomTubeDim.Location = New System.Drawing.Point(182, 18)
        Me.picGeomTubeDim.Name = "picGeomTubeDim"
        Me.picGeomTubeDim.Size = New System.Drawing.Size(90, 174)
        Me.picGeomTubeDim.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'grbGeomPatternDim
        '
        Me.grbGeomPatternDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.rb2017Dim, Me.rb2512Dim, Me.rb2522Dim, Me.rb2525Dim, Me.rb3026Dim, Me.rb4035Dim, Me.picGeomPatternDim})
        Me.grbGeomPatternDim.Location = New System.Drawing.Point(292, 6)
        Me.grbGeomPatternDim.Name = "grbGeomPatternDim"
        Me.grbGeomPatternDim.Size = New System.Drawing.Size(240, 200)
        Me.rb2017Dim.Location = New System.Drawing.Point(8, 18)
        Me.rb2017Dim.Name = "rb2017Dim"
        Me.rb2017Dim.Size = New System.Drawing.Size(100, 20)
        Me.rb2512Dim.Location = New System.Drawing.Point(8, 40)
        Me.rb2512Dim.Name = "rb2512Dim"
        Me.rb2512Dim.Size = New System.Drawing.Size(100, 20)
        Me.rb2522Dim.Location = New System.Drawing.Point(8, 62)
        Me.rb2522Dim.Name = "rb2522Dim"
        Me.rb2522Dim.Size = New System.Drawing.Size(100, 20)
        Me.rb2525Dim.Location = New System.Drawing.Point(8, 84)
        Me.rb2525Dim.Name = "rb2525Dim"
        Me.rb2525Dim.Size = New System.Drawing.Size(100, 20)
        Me.rb3026Dim.Location = New System.Drawing.Point(8, 106)
        Me.rb3026Dim.Name = "rb3026Dim"
        Me.rb3026Dim.Size = New System.Drawing.Size(100, 20)
        Me.rb4035Dim.Location = New System.Drawing.Point(8, 128)
        Me.rb4035Dim.Name = "rb4035Dim"
        Me.rb4035Dim.Size = New System.Drawing.Size(100, 20)
        Me.picGeomPatternDim.Location = New System.Drawing.Point(112, 18)
        Me.picGeomPatternDim.Name = "picGeomPatternDim"
        Me.picGeomPatternDim.Size = New System.Drawing.Size(120, 174)
        Me.picGeomPatternDim.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'grbFinsTypeDim
        '
        Me.grbFinsTypeDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbADim, Me.rbCDim, Me.rbGDim, Me.rbIDim, Me.rbKDim, Me.rbPDim, Me.rbSDim, Me.rbTDim, Me.picFinsTypeDim})
        Me.grbFinsTypeDim.Location = New System.Drawing.Point(538, 6)
        Me.grbFinsTypeDim.Name = "grbFinsTypeDim"
        Me.grbFinsTypeDim.Size = New System.Drawing.Size(240, 200)
        Me.rbADim.Location = New System.Drawing.Point(8, 18)
        Me.rbADim.Name = "rbADim"
        Me.rbADim.Size = New System.Drawing.Size(100, 20)
        Me.rbCDim.Location = New System.Drawing.Point(8, 40)
        Me.rbCDim.Name = "rbCDim"
        Me.rbCDim.Size = New System.Drawing.Size(100, 20)
        Me.rbGDim.Location = New System.Drawing.Point(8, 62)
        Me.rbGDim.Name = "rbGDim"
        Me.rbGDim.Size = New System.Drawing.Size(100, 20)
        Me.rbIDim.Location = New System.Drawing.Point(8, 84)
        Me.rbIDim.Name = "rbIDim"
        Me.rbIDim.Size = New System.Drawing.Size(100, 20)
        Me.rbKDim.Location = New System.Drawing.Point(8, 106)
        Me.rbKDim.Name = "rbKDim"
        Me.rbKDim.Size = New System.Drawing.Size(100, 20)
        Me.rbPDim.Location = New System.Drawing.Point(8, 128)
        Me.rbPDim.Name = "rbPDim"
        Me.rbPDim.Size = New System.Drawing.Size(100, 20)
        Me.rbSDim.Location = New System.Drawing.Point(8, 150)
        Me.rbSDim.Name = "rbSDim"
        Me.rbSDim.Size = New System.Drawing.Size(100, 20)
        Me.rbTDim.Location = New System.Drawing.Point(8, 172)
        Me.rbTDim.Name = "rbTDim"
        Me.rbTDim.Size = New System.Drawing.Size(100, 20)
        Me.picFinsTypeDim.Location = New System.Drawing.Point(112, 18)
        Me.picFinsTypeDim.Name = "picFinsTypeDim"
        Me.picFinsTypeDim.Size = New System.Drawing.Size(120, 174)
        Me.picFinsTypeDim.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'grbFinsSpacingDim
        '
        Me.grbFinsSpacingDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.cb14Dim, Me.cb15Dim, Me.cb16Dim, Me.cb17Dim, Me.cb18Dim, Me.cb19Dim, Me.cb20Dim, Me.cb21Dim, Me.cb23Dim, Me.cb25Dim, Me.cb28Dim, Me.cb30Dim, Me.cb32Dim, Me.cb36Dim, Me.cb38Dim, Me.cb40Dim, Me.cb42Dim, Me.cb45Dim, Me.cb48Dim, Me.cb50Dim, Me.lblFinThicknessDim, Me.txtFinThicknessDim, Me.picFinsSpacingDim})
        Me.grbFinsSpacingDim.Location = New System.Drawing.Point(784, 6)
        Me.grbFinsSpacingDim.Name = "grbFinsSpacingDim"
        Me.grbFinsSpacingDim.Size = New System.Drawing.Size(388, 200)
        Me.cb14Dim.Location = New System.Drawing.Point(8, 18)
        Me.cb14Dim.Name = "cb14Dim"
        Me.cb14Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb14Dim.Text = "1.4"
        Me.cb15Dim.Location = New System.Drawing.Point(8, 40)
        Me.cb15Dim.Name = "cb15Dim"
        Me.cb15Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb15Dim.Text = "1.5"
        Me.cb16Dim.Location = New System.Drawing.Point(8, 62)
        Me.cb16Dim.Name = "cb16Dim"
        Me.cb16Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb16Dim.Text = "1.6"
        Me.cb17Dim.Location = New System.Drawing.Point(8, 84)
        Me.cb17Dim.Name = "cb17Dim"
        Me.cb17Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb17Dim.Text = "1.7"
        Me.cb18Dim.Location = New System.Drawing.Point(8, 106)
        Me.cb18Dim.Name = "cb18Dim"
        Me.cb18Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb18Dim.Text = "1.8"
        Me.cb19Dim.Location = New System.Drawing.Point(60, 18)
        Me.cb19Dim.Name = "cb19Dim"
        Me.cb19Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb19Dim.Text = "1.9"
        Me.cb20Dim.Location = New System.Drawing.Point(60, 40)
        Me.cb20Dim.Name = "cb20Dim"
        Me.cb20Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb20Dim.Text = "2.0"
        Me.cb21Dim.Location = New System.Drawing.Point(60, 62)
        Me.cb21Dim.Name = "cb21Dim"
        Me.cb21Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb21Dim.Text = "2.1"
        Me.cb23Dim.Location = New System.Drawing.Point(60, 84)
        Me.cb23Dim.Name = "cb23Dim"
        Me.cb23Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb23Dim.Text = "2.3"
        Me.cb25Dim.Location = New System.Drawing.Point(60, 106)
        Me.cb25Dim.Name = "cb25Dim"
        Me.cb25Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb25Dim.Text = "2.5"
        Me.cb28Dim.Location = New System.Drawing.Point(112, 18)
        Me.cb28Dim.Name = "cb28Dim"
        Me.cb28Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb28Dim.Text = "2.8"
        Me.cb30Dim.Location = New System.Drawing.Point(112, 40)
        Me.cb30Dim.Name = "cb30Dim"
        Me.cb30Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb30Dim.Text = "3.0"
        Me.cb32Dim.Location = New System.Drawing.Point(112, 62)
        Me.cb32Dim.Name = "cb32Dim"
        Me.cb32Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb32Dim.Text = "3.2"
        Me.cb36Dim.Location = New System.Drawing.Point(112, 84)
        Me.cb36Dim.Name = "cb36Dim"
        Me.cb36Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb36Dim.Text = "3.6"
        Me.cb38Dim.Location = New System.Drawing.Point(112, 106)
        Me.cb38Dim.Name = "cb38Dim"
        Me.cb38Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb38Dim.Text = "3.8"
        Me.cb40Dim.Location = New System.Drawing.Point(164, 18)
        Me.cb40Dim.Name = "cb40Dim"
        Me.cb40Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb40Dim.Text = "4.0"
        Me.cb42Dim.Location = New System.Drawing.Point(164, 40)
        Me.cb42Dim.Name = "cb42Dim"
        Me.cb42Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb42Dim.Text = "4.2"
        Me.cb45Dim.Location = New System.Drawing.Point(164, 62)
        Me.cb45Dim.Name = "cb45Dim"
        Me.cb45Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb45Dim.Text = "4.5"
        Me.cb48Dim.Location = New System.Drawing.Point(164, 84)
        Me.cb48Dim.Name = "cb48Dim"
        Me.cb48Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb48Dim.Text = "4.8"
        Me.cb50Dim.Location = New System.Drawing.Point(164, 106)
        Me.cb50Dim.Name = "cb50Dim"
        Me.cb50Dim.Size = New System.Drawing.Size(50, 20)
        Me.cb50Dim.Text = "5.0"
        Me.lblFinThicknessDim.Location = New System.Drawing.Point(8, 142)
        Me.lblFinThicknessDim.Name = "lblFinThicknessDim"
        Me.lblFinThicknessDim.Size = New System.Drawing.Size(130, 13)
        Me.lblFinThicknessDim.Text = "Fin thickness (mm)"
        Me.txtFinThicknessDim.Location = New System.Drawing.Point(140, 138)
        Me.txtFinThicknessDim.Name = "txtFinThicknessDim"
        Me.txtFinThicknessDim.Size = New System.Drawing.Size(60, 20)
        Me.picFinsSpacingDim.Location = New System.Drawing.Point(220, 18)
        Me.picFinsSpacingDim.Name = "picFinsSpacingDim"
        Me.picFinsSpacingDim.Size = New System.Drawing.Size(160, 174)
        Me.picFinsSpacingDim.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'grbDimensionDim
        '
        Me.grbDimensionDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblHDim, Me.txtHDim, Me.lblLDim, Me.txtLDim, Me.lblMatDim, Me.cboMatDim})
        Me.grbDimensionDim.Location = New System.Drawing.Point(6, 212)
        Me.grbDimensionDim.Name = "grbDimensionDim"
        Me.grbDimensionDim.Size = New System.Drawing.Size(280, 196)
        Me.lblHDim.Location = New System.Drawing.Point(8, 24)
        Me.lblHDim.Name = "lblHDim"
        Me.lblHDim.Size = New System.Drawing.Size(136, 13)
        Me.lblHDim.Text = "H (mm)"
        Me.txtHDim.Location = New System.Drawing.Point(150, 20)
        Me.txtHDim.Name = "txtHDim"
        Me.txtHDim.Size = New System.Drawing.Size(60, 20)
        Me.lblLDim.Location = New System.Drawing.Point(8, 50)
        Me.lblLDim.Name = "lblLDim"
        Me.lblLDim.Size = New System.Drawing.Size(136, 13)
        Me.lblLDim.Text = "L (mm)"
        Me.txtLDim.Location = New System.Drawing.Point(150, 46)
        Me.txtLDim.Name = "txtLDim"
        Me.txtLDim.Size = New System.Drawing.Size(60, 20)
        Me.lblMatDim.Location = New System.Drawing.Point(8, 76)
        Me.lblMatDim.Name = "lblMatDim"
        Me.lblMatDim.Size = New System.Drawing.Size(136, 13)
        Me.lblMatDim.Visible = False
        Me.cboMatDim.Location = New System.Drawing.Point(150, 72)
        Me.cboMatDim.Name = "cboMatDim"
        Me.cboMatDim.Size = New System.Drawing.Size(120, 21)
        Me.cboMatDim.Visible = False
        '
        'grbAirDim
        '
        Me.grbAirDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.cboTuaQrDim, Me.txtTuaQrDim, Me.lblTiaDim, Me.txtTiaDim, Me.lblUiaDim, Me.txtUiaDim, Me.cboAirFlowVelDim, Me.txtAirFlowVelDim, Me.lblAltitudeDim, Me.txtAltitudeDim})
        Me.grbAirDim.Location = New System.Drawing.Point(292, 212)
        Me.grbAirDim.Name = "grbAirDim"
        Me.grbAirDim.Size = New System.Drawing.Size(320, 196)
        Me.cboTuaQrDim.Location = New System.Drawing.Point(8, 20)
        Me.cboTuaQrDim.Name = "cboTuaQrDim"
        Me.cboTuaQrDim.Size = New System.Drawing.Size(156, 21)
        Me.txtTuaQrDim.Location = New System.Drawing.Point(170, 20)
        Me.txtTuaQrDim.Name = "txtTuaQrDim"
        Me.txtTuaQrDim.Size = New System.Drawing.Size(80, 20)
        Me.lblTiaDim.Location = New System.Drawing.Point(8, 50)
        Me.lblTiaDim.Name = "lblTiaDim"
        Me.lblTiaDim.Size = New System.Drawing.Size(156, 13)
        Me.txtTiaDim.Location = New System.Drawing.Point(170, 46)
        Me.txtTiaDim.Name = "txtTiaDim"
        Me.txtTiaDim.Size = New System.Drawing.Size(80, 20)
        Me.lblUiaDim.Location = New System.Drawing.Point(8, 76)
        Me.lblUiaDim.Name = "lblUiaDim"
        Me.lblUiaDim.Size = New System.Drawing.Size(156, 13)
        Me.txtUiaDim.Location = New System.Drawing.Point(170, 72)
        Me.txtUiaDim.Name = "txtUiaDim"
        Me.txtUiaDim.Size = New System.Drawing.Size(80, 20)
        Me.cboAirFlowVelDim.Location = New System.Drawing.Point(8, 98)
        Me.cboAirFlowVelDim.Name = "cboAirFlowVelDim"
        Me.cboAirFlowVelDim.Size = New System.Drawing.Size(156, 21)
        Me.txtAirFlowVelDim.Location = New System.Drawing.Point(170, 98)
        Me.txtAirFlowVelDim.Name = "txtAirFlowVelDim"
        Me.txtAirFlowVelDim.Size = New System.Drawing.Size(80, 20)
        Me.lblAltitudeDim.Location = New System.Drawing.Point(8, 128)
        Me.lblAltitudeDim.Name = "lblAltitudeDim"
        Me.lblAltitudeDim.Size = New System.Drawing.Size(156, 13)
        Me.txtAltitudeDim.Location = New System.Drawing.Point(170, 124)
        Me.txtAltitudeDim.Name = "txtAltitudeDim"
        Me.txtAltitudeDim.Size = New System.Drawing.Size(80, 20)
        '
        'grbRefrEvapDim
        '
        Me.grbRefrEvapDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTeDim, Me.txtTeDim, Me.lblTcEvaDim, Me.txtTcDim, Me.lblToveDim, Me.txtTsurDim, Me.lblTsubDim, Me.txtTsubDim, Me.lblRefrEvaDim, Me.cboRefrDim})
        Me.grbRefrEvapDim.Location = New System.Drawing.Point(618, 212)
        Me.grbRefrEvapDim.Name = "grbRefrEvapDim"
        Me.grbRefrEvapDim.Size = New System.Drawing.Size(300, 196)
        Me.lblTeDim.Location = New System.Drawing.Point(8, 24)
        Me.lblTeDim.Name = "lblTeDim"
        Me.lblTeDim.Size = New System.Drawing.Size(156, 13)
        Me.txtTeDim.Location = New System.Drawing.Point(170, 20)
        Me.txtTeDim.Name = "txtTeDim"
        Me.txtTeDim.Size = New System.Drawing.Size(60, 20)
        Me.lblTcEvaDim.Location = New System.Drawing.Point(8, 50)
        Me.lblTcEvaDim.Name = "lblTcEvaDim"
        Me.lblTcEvaDim.Size = New System.Drawing.Size(156, 13)
        Me.txtTcDim.Location = New System.Drawing.Point(170, 46)
        Me.txtTcDim.Name = "txtTcDim"
        Me.txtTcDim.Size = New System.Drawing.Size(60, 20)
        Me.lblToveDim.Location = New System.Drawing.Point(8, 76)
        Me.lblToveDim.Name = "lblToveDim"
        Me.lblToveDim.Size = New System.Drawing.Size(156, 13)
        Me.txtTsurDim.Location = New System.Drawing.Point(170, 72)
        Me.txtTsurDim.Name = "txtTsurDim"
        Me.txtTsurDim.Size = New System.Drawing.Size(60, 20)
        Me.lblTsubDim.Location = New System.Drawing.Point(8, 102)
        Me.lblTsubDim.Name = "lblTsubDim"
        Me.lblTsubDim.Size = New System.Drawing.Size(156, 13)
        Me.txtTsubDim.Location = New System.Drawing.Point(170, 98)
        Me.txtTsubDim.Name = "txtTsubDim"
        Me.txtTsubDim.Size = New System.Drawing.Size(60, 20)
        Me.lblRefrEvaDim.Location = New System.Drawing.Point(8, 128)
        Me.lblRefrEvaDim.Name = "lblRefrEvaDim"
        Me.lblRefrEvaDim.Size = New System.Drawing.Size(156, 13)
        Me.cboRefrDim.Location = New System.Drawing.Point(170, 124)
        Me.cboRefrDim.Name = "cboRefrDim"
        Me.cboRefrDim.Size = New System.Drawing.Size(120, 21)
        '
        'tabCondDim
        '
        Me.tabCondDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.grbRefrCondDim})
        Me.tabCondDim.Name = "tabCondDim"
        Me.tabCondDim.Text = "COND"
        '
        'grbRefrCondDim
        '
        Me.grbRefrCondDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTcCondDim, Me.txtTcCondDim, Me.lblTeCondDim, Me.txtTeCondDim, Me.lblToveCondDim, Me.txtTsurCondDim, Me.lblTsubCondDim, Me.txtTsubCondDim, Me.lblRefrCondDim, Me.cboRefrCondDim})
        Me.grbRefrCondDim.Location = New System.Drawing.Point(618, 212)
        Me.grbRefrCondDim.Name = "grbRefrCondDim"
        Me.grbRefrCondDim.Size = New System.Drawing.Size(300, 196)
        Me.lblTcCondDim.Location = New System.Drawing.Point(8, 24)
        Me.lblTcCondDim.Name = "lblTcCondDim"
        Me.lblTcCondDim.Size = New System.Drawing.Size(156, 13)
        Me.txtTcCondDim.Location = New System.Drawing.Point(170, 20)
        Me.txtTcCondDim.Name = "txtTcCondDim"
        Me.txtTcCondDim.Size = New System.Drawing.Size(60, 20)
        Me.lblTeCondDim.Location = New System.Drawing.Point(8, 50)
        Me.lblTeCondDim.Name = "lblTeCondDim"
        Me.lblTeCondDim.Size = New System.Drawing.Size(156, 13)
        Me.txtTeCondDim.Location = New System.Drawing.Point(170, 46)
        Me.txtTeCondDim.Name = "txtTeCondDim"
        Me.txtTeCondDim.Size = New System.Drawing.Size(60, 20)
        Me.lblToveCondDim.Location = New System.Drawing.Point(8, 76)
        Me.lblToveCondDim.Name = "lblToveCondDim"
        Me.lblToveCondDim.Size = New System.Drawing.Size(156, 13)
        Me.txtTsurCondDim.Location = New System.Drawing.Point(170, 72)
        Me.txtTsurCondDim.Name = "txtTsurCondDim"
        Me.txtTsurCondDim.Size = New System.Drawing.Size(60, 20)
        Me.lblTsubCondDim.Location = New System.Drawing.Point(8, 102)
        Me.lblTsubCondDim.Name = "lblTsubCondDim"
        Me.lblTsubCondDim.Size = New System.Drawing.Size(156, 13)
        Me.txtTsubCondDim.Location = New System.Drawing.Point(170, 98)
        Me.txtTsubCondDim.Name = "txtTsubCondDim"
        Me.txtTsubCondDim.Size = New System.Drawing.Size(60, 20)
        Me.lblRefrCondDim.Location = New System.Drawing.Point(8, 128)
        Me.lblRefrCondDim.Name = "lblRefrCondDim"
        Me.lblRefrCondDim.Size = New System.Drawing.Size(156, 13)
        Me.cboRefrCondDim.Location = New System.Drawing.Point(170, 124)
        Me.cboRefrCondDim.Name = "cboRefrCondDim"
        Me.cboRefrCondDim.Size = New System.Drawing.Size(120, 21)
        '
        'tabHeatDim
        '
        Me.tabHeatDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.grbWaterDim})
        Me.tabHeatDim.Name = "tabHeatDim"
        Me.tabHeatDim.Text = "HEAT"
        '
        'grbWaterDim
        '
        Me.grbWaterDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTwiDim, Me.txtTwiDim, Me.cboTwuFlowVelDim, Me.txtTwuFlowVelDim, Me.lblGliDim, Me.txtGliDim, Me.lblMaxDPWDim, Me.txtMaxDPWDim})
        Me.grbWaterDim.Location = New System.Drawing.Point(618, 212)
        Me.grbWaterDim.Name = "grbWaterDim"
        Me.grbWaterDim.Size = New System.Drawing.Size(300, 196)
        Me.lblTwiDim.Location = New System.Drawing.Point(8, 24)
        Me.lblTwiDim.Name = "lblTwiDim"
        Me.lblTwiDim.Size = New System.Drawing.Size(156, 13)
        Me.txtTwiDim.Location = New System.Drawing.Point(170, 20)
        Me.txtTwiDim.Name = "txtTwiDim"
        Me.txtTwiDim.Size = New System.Drawing.Size(60, 20)
        Me.cboTwuFlowVelDim.Location = New System.Drawing.Point(8, 46)
        Me.cboTwuFlowVelDim.Name = "cboTwuFlowVelDim"
        Me.cboTwuFlowVelDim.Size = New System.Drawing.Size(156, 21)
        Me.txtTwuFlowVelDim.Location = New System.Drawing.Point(170, 46)
        Me.txtTwuFlowVelDim.Name = "txtTwuFlowVelDim"
        Me.txtTwuFlowVelDim.Size = New System.Drawing.Size(60, 20)
        Me.lblGliDim.Location = New System.Drawing.Point(8, 76)
        Me.lblGliDim.Name = "lblGliDim"
        Me.lblGliDim.Size = New System.Drawing.Size(156, 13)
        Me.txtGliDim.Location = New System.Drawing.Point(170, 72)
        Me.txtGliDim.Name = "txtGliDim"
        Me.txtGliDim.Size = New System.Drawing.Size(60, 20)
        Me.lblMaxDPWDim.Location = New System.Drawing.Point(8, 102)
        Me.lblMaxDPWDim.Name = "lblMaxDPWDim"
        Me.lblMaxDPWDim.Size = New System.Drawing.Size(156, 13)
        Me.txtMaxDPWDim.Location = New System.Drawing.Point(170, 98)
        Me.txtMaxDPWDim.Name = "txtMaxDPWDim"
        Me.txtMaxDPWDim.Size = New System.Drawing.Size(60, 20)
        '
        'tabCoolDim
        '
        Me.tabCoolDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.grbWaterCoolDim})
        Me.tabCoolDim.Name = "tabCoolDim"
        Me.tabCoolDim.Text = "COOL"
        '
        'grbWaterCoolDim
        '
        Me.grbWaterCoolDim.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTwiCoolDim, Me.txtTwiCoolDim, Me.cboTwuFlowVelCoolDim, Me.txtTwuFlowVelCoolDim, Me.lblGliCoolDim, Me.txtGliCoolDim, Me.lblMaxDPWCoolDim, Me.txtMaxDPWCoolDim})
        Me.grbWaterCoolDim.Location = New System.Drawing.Point(618, 212)
        Me.grbWaterCoolDim.Name = "grbWaterCoolDim"
        Me.grbWaterCoolDim.Size = New System.Drawing.Size(300, 196)
        Me.lblTwiCoolDim.Location = New System.Drawing.Point(8, 24)
        Me.lblTwiCoolDim.Name = "lblTwiCoolDim"
        Me.lblTwiCoolDim.Size = New System.Drawing.Size(156, 13)
        Me.txtTwiCoolDim.Location = New System.Drawing.Point(170, 20)
        Me.txtTwiCoolDim.Name = "txtTwiCoolDim"
        Me.txtTwiCoolDim.Size = New System.Drawing.Size(60, 20)
        Me.cboTwuFlowVelCoolDim.Location = New System.Drawing.Point(8, 46)
        Me.cboTwuFlowVelCoolDim.Name = "cboTwuFlowVelCoolDim"
        Me.cboTwuFlowVelCoolDim.Size = New System.Drawing.Size(156, 21)
        Me.txtTwuFlowVelCoolDim.Location = New System.Drawing.Point(170, 46)
        Me.txtTwuFlowVelCoolDim.Name = "txtTwuFlowVelCoolDim"
        Me.txtTwuFlowVelCoolDim.Size = New System.Drawing.Size(60, 20)
        Me.lblGliCoolDim.Location = New System.Drawing.Point(8, 76)
        Me.lblGliCoolDim.Name = "lblGliCoolDim"
        Me.lblGliCoolDim.Size = New System.Drawing.Size(156, 13)
        Me.txtGliCoolDim.Location = New System.Drawing.Point(170, 72)
        Me.txtGliCoolDim.Name = "txtGliCoolDim"
        Me.txtGliCoolDim.Size = New System.Drawing.Size(60, 20)
        Me.lblMaxDPWCoolDim.Location = New System.Drawing.Point(8, 102)
        Me.lblMaxDPWCoolDim.Name = "lblMaxDPWCoolDim"
        Me.lblMaxDPWCoolDim.Size = New System.Drawing.Size(156, 13)
        Me.txtMaxDPWCoolDim.Location = New System.Drawing.Point(170, 98)
        Me.txtMaxDPWCoolDim.Name = "txtMaxDPWCoolDim"
        Me.txtMaxDPWCoolDim.Size = New System.Drawing.Size(60, 20)
        '
        'lswDim
        '
        Me.lswDim.Location = New System.Drawing.Point(3, 477)
        Me.lswDim.Name = "lswDim"
        Me.lswDim.Size = New System.Drawing.Size(1186, 266)
        Me.lswDim.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lswDim.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColPrice, Me.colHeaSigla, Me.colHeaNR, Me.colHeaFinSpa, Me.colHeaNC, Me.colHeaQA, Me.colHeaVA, Me.colHuaDPA, Me.colHeaTia, Me.colHeaTua, Me.colHeaQtot, Me.colHeaQsen, Me.colHeaDeum, Me.colHeaTwi, Me.colHeaQW, Me.colHeaVW, Me.colHeaDPF, Me.ColCollIn, Me.ColCollOut, Me.FrameType, Me.FrameThickness, Me.TubeType, Me.TubeThickness, Me.FinsType, Me.FinsThickness, Me.SupEst, Me.IntVol, Me.colProfLamDim, Me.colTS, Me.colLamin})
        Me.lswDim.FullRowSelect = True
        Me.lswDim.View = System.Windows.Forms.View.Details
        Me.ColPrice.Name = "ColPrice"
        Me.colHeaSigla.Name = "colHeaSigla"
        Me.colHeaNR.Name = "colHeaNR"
        Me.colHeaFinSpa.Name = "colHeaFinSpa"
        Me.colHeaNC.Name = "colHeaNC"
        Me.colHeaQA.Name = "colHeaQA"
        Me.colHeaVA.Name = "colHeaVA"
        Me.colHuaDPA.Name = "colHuaDPA"
        Me.colHeaTia.Name = "colHeaTia"
        Me.colHeaTua.Name = "colHeaTua"
        Me.colHeaQtot.Name = "colHeaQtot"
        Me.colHeaQsen.Name = "colHeaQsen"
        Me.colHeaDeum.Name = "colHeaDeum"
        Me.colHeaTwi.Name = "colHeaTwi"
        Me.colHeaQW.Name = "colHeaQW"
        Me.colHeaVW.Name = "colHeaVW"
        Me.colHeaDPF.Name = "colHeaDPF"
        Me.ColCollIn.Name = "ColCollIn"
        Me.ColCollOut.Name = "ColCollOut"
        Me.FrameType.Name = "FrameType"
        Me.FrameThickness.Name = "FrameThickness"
        Me.TubeType.Name = "TubeType"
        Me.TubeThickness.Name = "TubeThickness"
        Me.FinsType.Name = "FinsType"
        Me.FinsThickness.Name = "FinsThickness"
        Me.SupEst.Name = "SupEst"
        Me.IntVol.Name = "IntVol"
        Me.colProfLamDim.Name = "colProfLamDim"
        Me.colTS.Name = "colTS"
        Me.colLamin.Name = "colLamin"
        '
        'tabVer
        '
        Me.tabVer.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabEvapCondHeatCoolVer, Me.lswVer, Me.TextBox1, Me.TextBox2, Me.txtKappaEvapDPR, Me.txtKappaCondDPR, Me.Label1, Me.Label2, Me.lblVolInt, Me.ElementHost1})
        Me.tabVer.Name = "tabVer"
        Me.tabVer.Text = "Verification"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Visible = False
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Visible = False
        Me.txtKappaEvapDPR.Name = "txtKappaEvapDPR"
        Me.txtKappaEvapDPR.Visible = False
        Me.txtKappaCondDPR.Name = "txtKappaCondDPR"
        Me.txtKappaCondDPR.Visible = False
        Me.Label1.Name = "Label1"
        Me.Label1.Visible = False
        Me.Label2.Name = "Label2"
        Me.Label2.Visible = False
        Me.lblVolInt.Name = "lblVolInt"
        Me.lblVolInt.Visible = False
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Visible = False
        '
        'tabEvapCondHeatCoolVer
        '
        Me.tabEvapCondHeatCoolVer.TabPages.AddRange(New System.Windows.Forms.TabPage() {Me.tabEvapVer, Me.tabCondVer, Me.tabHeatVer, Me.tabCoolVer})
        Me.tabEvapCondHeatCoolVer.Location = New System.Drawing.Point(3, 33)
        Me.tabEvapCondHeatCoolVer.Name = "tabEvapCondHeatCoolVer"
        Me.tabEvapCondHeatCoolVer.Size = New System.Drawing.Size(1186, 440)
        Me.tabEvapCondHeatCoolVer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'tabEvapVer
        '
        Me.tabEvapVer.Controls.AddRange(New System.Windows.Forms.Control() {Me.grbGeomTube, Me.grbGeomPattern, Me.grbFinsType, Me.grbFinsSpacing, Me.grbDimension, Me.grbAir, Me.grbRefrEvap, Me.cmdCalc, Me.cmdSendToPrinter, Me.cmdCopy, Me.cmdEnd})
        Me.tabEvapVer.Name = "tabEvapVer"
        Me.tabEvapVer.Text = "EVAP"
        Me.cmdCalc.Location = New System.Drawing.Point(924, 218)
        Me.cmdCalc.Name = "cmdCalc"
        Me.cmdCalc.Size = New System.Drawing.Size(248, 40)
        Me.cmdSendToPrinter.Location = New System.Drawing.Point(924, 295)
        Me.cmdSendToPrinter.Name = "cmdSendToPrinter"
        Me.cmdSendToPrinter.Size = New System.Drawing.Size(248, 30)
        Me.cmdCopy.Location = New System.Drawing.Point(924, 331)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(248, 30)
        Me.cmdEnd.Location = New System.Drawing.Point(924, 367)
        Me.cmdEnd.Name = "cmdEnd"
        Me.cmdEnd.Size = New System.Drawing.Size(248, 30)
        '
        'grbGeomTube
        '
        Me.grbGeomTube.Controls.AddRange(New System.Windows.Forms.Control() {Me.rb0500L, Me.rb0700L, Me.rb0794L, Me.rb0952L, Me.rb1200L, Me.rb1200S, Me.rb0500R, Me.rb0700R, Me.rb0794R, Me.rb0952R, Me.rb1200R, Me.picGeomTube})
        Me.grbGeomTube.Location = New System.Drawing.Point(6, 6)
        Me.grbGeomTube.Name = "grbGeomTube"
        Me.grbGeomTube.Size = New System.Drawing.Size(280, 200)
        Me.rb0500L.Location = New System.Drawing.Point(8, 18)
        Me.rb0500L.Name = "rb0500L"
        Me.rb0500L.Size = New System.Drawing.Size(85, 20)
        Me.rb0700L.Location = New System.Drawing.Point(8, 40)
        Me.rb0700L.Name = "rb0700L"
        Me.rb0700L.Size = New System.Drawing.Size(85, 20)
        Me.rb0794L.Location = New System.Drawing.Point(8, 62)
        Me.rb0794L.Name = "rb0794L"
        Me.rb0794L.Size = New System.Drawing.Size(85, 20)
        Me.rb0952L.Location = New System.Drawing.Point(8, 84)
        Me.rb0952L.Name = "rb0952L"
        Me.rb0952L.Size = New System.Drawing.Size(85, 20)
        Me.rb1200L.Location = New System.Drawing.Point(8, 106)
        Me.rb1200L.Name = "rb1200L"
        Me.rb1200L.Size = New System.Drawing.Size(85, 20)
        Me.rb1200S.Location = New System.Drawing.Point(8, 128)
        Me.rb1200S.Name = "rb1200S"
        Me.rb1200S.Size = New System.Drawing.Size(85, 20)
        Me.rb0500R.Location = New System.Drawing.Point(95, 18)
        Me.rb0500R.Name = "rb0500R"
        Me.rb0500R.Size = New System.Drawing.Size(85, 20)
        Me.rb0700R.Location = New System.Drawing.Point(95, 40)
        Me.rb0700R.Name = "rb0700R"
        Me.rb0700R.Size = New System.Drawing.Size(85, 20)
        Me.rb0794R.Location = New System.Drawing.Point(95, 62)
        Me.rb0794R.Name = "rb0794R"
        Me.rb0794R.Size = New System.Drawing.Size(85, 20)
        Me.rb0952R.Location = New System.Drawing.Point(95, 84)
        Me.rb0952R.Name = "rb0952R"
        Me.rb0952R.Size = New System.Drawing.Size(85, 20)
        Me.rb1200R.Location = New System.Drawing.Point(95, 106)
        Me.rb1200R.Name = "rb1200R"
        Me.rb1200R.Size = New System.Drawing.Size(85, 20)
        Me.picGeomTube.Location = New System.Drawing.Point(182, 18)
        Me.picGeomTube.Name = "picGeomTube"
        Me.picGeomTube.Size = New System.Drawing.Size(90, 174)
        Me.picGeomTube.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'grbGeomPattern
        '
        Me.grbGeomPattern.Controls.AddRange(New System.Windows.Forms.Control() {Me.rb2017, Me.rb2512, Me.rb2522, Me.rb2525, Me.rb3026, Me.rb4035, Me.picGeomPattern})
        Me.grbGeomPattern.Location = New System.Drawing.Point(292, 6)
        Me.grbGeomPattern.Name = "grbGeomPattern"
        Me.grbGeomPattern.Size = New System.Drawing.Size(240, 200)
        Me.rb2017.Location = New System.Drawing.Point(8, 18)
        Me.rb2017.Name = "rb2017"
        Me.rb2017.Size = New System.Drawing.Size(100, 20)
        Me.rb2512.Location = New System.Drawing.Point(8, 40)
        Me.rb2512.Name = "rb2512"
        Me.rb2512.Size = New System.Drawing.Size(100, 20)
        Me.rb2522.Location = New System.Drawing.Point(8, 62)
        Me.rb2522.Name = "rb2522"
        Me.rb2522.Size = New System.Drawing.Size(100, 20)
        Me.rb2525.Location = New System.Drawing.Point(8, 84)
        Me.rb2525.Name = "rb2525"
        Me.rb2525.Size = New System.Drawing.Size(100, 20)
        Me.rb3026.Location = New System.Drawing.Point(8, 106)
        Me.rb3026.Name = "rb3026"
        Me.rb3026.Size = New System.Drawing.Size(100, 20)
        Me.rb4035.Location = New System.Drawing.Point(8, 128)
        Me.rb4035.Name = "rb4035"
        Me.rb4035.Size = New System.Drawing.Size(100, 20)
        Me.picGeomPattern.Location = New System.Drawing.Point(112, 18)
        Me.picGeomPattern.Name = "picGeomPattern"
        Me.picGeomPattern.Size = New System.Drawing.Size(120, 174)
        Me.picGeomPattern.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'grbFinsType
        '
        Me.grbFinsType.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbA, Me.rbC, Me.rbG, Me.rbI, Me.rbK, Me.rbP, Me.rbS, Me.rbT, Me.picFinsType})
        Me.grbFinsType.Location = New System.Drawing.Point(538, 6)
        Me.grbFinsType.Name = "grbFinsType"
        Me.grbFinsType.Size = New System.Drawing.Size(240, 200)
        Me.rbA.Location = New System.Drawing.Point(8, 18)
        Me.rbA.Name = "rbA"
        Me.rbA.Size = New System.Drawing.Size(100, 20)
        Me.rbC.Location = New System.Drawing.Point(8, 40)
        Me.rbC.Name = "rbC"
        Me.rbC.Size = New System.Drawing.Size(100, 20)
        Me.rbG.Location = New System.Drawing.Point(8, 62)
        Me.rbG.Name = "rbG"
        Me.rbG.Size = New System.Drawing.Size(100, 20)
        Me.rbI.Location = New System.Drawing.Point(8, 84)
        Me.rbI.Name = "rbI"
        Me.rbI.Size = New System.Drawing.Size(100, 20)
        Me.rbK.Location = New System.Drawing.Point(8, 106)
        Me.rbK.Name = "rbK"
        Me.rbK.Size = New System.Drawing.Size(100, 20)
        Me.rbP.Location = New System.Drawing.Point(8, 128)
        Me.rbP.Name = "rbP"
        Me.rbP.Size = New System.Drawing.Size(100, 20)
        Me.rbS.Location = New System.Drawing.Point(8, 150)
        Me.rbS.Name = "rbS"
        Me.rbS.Size = New System.Drawing.Size(100, 20)
        Me.rbT.Location = New System.Drawing.Point(8, 172)
        Me.rbT.Name = "rbT"
        Me.rbT.Size = New System.Drawing.Size(100, 20)
        Me.picFinsType.Location = New System.Drawing.Point(112, 18)
        Me.picFinsType.Name = "picFinsType"
        Me.picFinsType.Size = New System.Drawing.Size(120, 174)
        Me.picFinsType.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'grbFinsSpacing
        '
        Me.grbFinsSpacing.Controls.AddRange(New System.Windows.Forms.Control() {Me.rb14, Me.rb15, Me.rb16, Me.rb17, Me.rb18, Me.rb19, Me.rb20, Me.rb21, Me.rb23, Me.rb25, Me.rb28, Me.rb30, Me.rb32, Me.rb36, Me.rb38, Me.rb40, Me.rb42, Me.rb45, Me.rb48, Me.rb50, Me.lblFinThinknessVerify, Me.txtFinThicknessVerify, Me.picFinsSpacing})
        Me.grbFinsSpacing.Location = New System.Drawing.Point(784, 6)
        Me.grbFinsSpacing.Name = "grbFinsSpacing"
        Me.grbFinsSpacing.Size = New System.Drawing.Size(388, 200)
        Me.rb14.Location = New System.Drawing.Point(8, 18)
        Me.rb14.Name = "rb14"
        Me.rb14.Size = New System.Drawing.Size(50, 20)
        Me.rb14.Text = "1.4"
        Me.rb15.Location = New System.Drawing.Point(8, 40)
        Me.rb15.Name = "rb15"
        Me.rb15.Size = New System.Drawing.Size(50, 20)
        Me.rb15.Text = "1.5"
        Me.rb16.Location = New System.Drawing.Point(8, 62)
        Me.rb16.Name = "rb16"
        Me.rb16.Size = New System.Drawing.Size(50, 20)
        Me.rb16.Text = "1.6"
        Me.rb17.Location = New System.Drawing.Point(8, 84)
        Me.rb17.Name = "rb17"
        Me.rb17.Size = New System.Drawing.Size(50, 20)
        Me.rb17.Text = "1.7"
        Me.rb18.Location = New System.Drawing.Point(8, 106)
        Me.rb18.Name = "rb18"
        Me.rb18.Size = New System.Drawing.Size(50, 20)
        Me.rb18.Text = "1.8"
        Me.rb19.Location = New System.Drawing.Point(60, 18)
        Me.rb19.Name = "rb19"
        Me.rb19.Size = New System.Drawing.Size(50, 20)
        Me.rb19.Text = "1.9"
        Me.rb20.Location = New System.Drawing.Point(60, 40)
        Me.rb20.Name = "rb20"
        Me.rb20.Size = New System.Drawing.Size(50, 20)
        Me.rb20.Text = "2.0"
        Me.rb21.Location = New System.Drawing.Point(60, 62)
        Me.rb21.Name = "rb21"
        Me.rb21.Size = New System.Drawing.Size(50, 20)
        Me.rb21.Text = "2.1"
        Me.rb23.Location = New System.Drawing.Point(60, 84)
        Me.rb23.Name = "rb23"
        Me.rb23.Size = New System.Drawing.Size(50, 20)
        Me.rb23.Text = "2.3"
        Me.rb25.Location = New System.Drawing.Point(60, 106)
        Me.rb25.Name = "rb25"
        Me.rb25.Size = New System.Drawing.Size(50, 20)
        Me.rb25.Text = "2.5"
        Me.rb28.Location = New System.Drawing.Point(112, 18)
        Me.rb28.Name = "rb28"
        Me.rb28.Size = New System.Drawing.Size(50, 20)
        Me.rb28.Text = "2.8"
        Me.rb30.Location = New System.Drawing.Point(112, 40)
        Me.rb30.Name = "rb30"
        Me.rb30.Size = New System.Drawing.Size(50, 20)
        Me.rb30.Text = "3.0"
        Me.rb32.Location = New System.Drawing.Point(112, 62)
        Me.rb32.Name = "rb32"
        Me.rb32.Size = New System.Drawing.Size(50, 20)
        Me.rb32.Text = "3.2"
        Me.rb36.Location = New System.Drawing.Point(112, 84)
        Me.rb36.Name = "rb36"
        Me.rb36.Size = New System.Drawing.Size(50, 20)
        Me.rb36.Text = "3.6"
        Me.rb38.Location = New System.Drawing.Point(112, 106)
        Me.rb38.Name = "rb38"
        Me.rb38.Size = New System.Drawing.Size(50, 20)
        Me.rb38.Text = "3.8"
        Me.rb40.Location = New System.Drawing.Point(164, 18)
        Me.rb40.Name = "rb40"
        Me.rb40.Size = New System.Drawing.Size(50, 20)
        Me.rb40.Text = "4.0"
        Me.rb42.Location = New System.Drawing.Point(164, 40)
        Me.rb42.Name = "rb42"
        Me.rb42.Size = New System.Drawing.Size(50, 20)
        Me.rb42.Text = "4.2"
        Me.rb45.Location = New System.Drawing.Point(164, 62)
        Me.rb45.Name = "rb45"
        Me.rb45.Size = New System.Drawing.Size(50, 20)
        Me.rb45.Text = "4.5"
        Me.rb48.Location = New System.Drawing.Point(164, 84)
        Me.rb48.Name = "rb48"
        Me.rb48.Size = New System.Drawing.Size(50, 20)
        Me.rb48.Text = "4.8"
        Me.rb50.Location = New System.Drawing.Point(164, 106)
        Me.rb50.Name = "rb50"
        Me.rb50.Size = New System.Drawing.Size(50, 20)
        Me.rb50.Text = "5.0"
        Me.lblFinThinknessVerify.Location = New System.Drawing.Point(8, 142)
        Me.lblFinThinknessVerify.Name = "lblFinThinknessVerify"
        Me.lblFinThinknessVerify.Size = New System.Drawing.Size(130, 13)
        Me.txtFinThicknessVerify.Location = New System.Drawing.Point(140, 138)
        Me.txtFinThicknessVerify.Name = "txtFinThicknessVerify"
        Me.txtFinThicknessVerify.Size = New System.Drawing.Size(60, 20)
        Me.picFinsSpacing.Location = New System.Drawing.Point(220, 18)
        Me.picFinsSpacing.Name = "picFinsSpacing"
        Me.picFinsSpacing.Size = New System.Drawing.Size(160, 174)
        Me.picFinsSpacing.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'grbDimension
        '
        Me.grbDimension.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblH, Me.txtH, Me.lblL, Me.txtL, Me.lblRowsEvap, Me.txtRow, Me.lblCircuitsEvap, Me.txtCirc, Me.lblUnusedTubesEvap, Me.txtUnusedTube, Me.lblMat, Me.cboMat})
        Me.grbDimension.Location = New System.Drawing.Point(6, 212)
        Me.grbDimension.Name = "grbDimension"
        Me.grbDimension.Size = New System.Drawing.Size(280, 196)
        Me.lblH.Location = New System.Drawing.Point(8, 22)
        Me.lblH.Name = "lblH"
        Me.lblH.Size = New System.Drawing.Size(136, 13)
        Me.lblH.Text = "H (mm)"
        Me.txtH.Location = New System.Drawing.Point(150, 18)
        Me.txtH.Name = "txtH"
        Me.txtH.Size = New System.Drawing.Size(60, 20)
        Me.lblL.Location = New System.Drawing.Point(8, 48)
        Me.lblL.Name = "lblL"
        Me.lblL.Size = New System.Drawing.Size(136, 13)
        Me.lblL.Text = "L (mm)"
        Me.txtL.Location = New System.Drawing.Point(150, 44)
        Me.txtL.Name = "txtL"
        Me.txtL.Size = New System.Drawing.Size(60, 20)
        Me.lblRowsEvap.Location = New System.Drawing.Point(8, 74)
        Me.lblRowsEvap.Name = "lblRowsEvap"
        Me.lblRowsEvap.Size = New System.Drawing.Size(136, 13)
        Me.txtRow.Location = New System.Drawing.Point(150, 70)
        Me.txtRow.Name = "txtRow"
        Me.txtRow.Size = New System.Drawing.Size(60, 20)
        Me.lblCircuitsEvap.Location = New System.Drawing.Point(8, 100)
        Me.lblCircuitsEvap.Name = "lblCircuitsEvap"
        Me.lblCircuitsEvap.Size = New System.Drawing.Size(136, 13)
        Me.txtCirc.Location = New System.Drawing.Point(150, 96)
        Me.txtCirc.Name = "txtCirc"
        Me.txtCirc.Size = New System.Drawing.Size(60, 20)
        Me.lblUnusedTubesEvap.Location = New System.Drawing.Point(8, 126)
        Me.lblUnusedTubesEvap.Name = "lblUnusedTubesEvap"
        Me.lblUnusedTubesEvap.Size = New System.Drawing.Size(136, 13)
        Me.txtUnusedTube.Location = New System.Drawing.Point(150, 122)
        Me.txtUnusedTube.Name = "txtUnusedTube"
        Me.txtUnusedTube.Size = New System.Drawing.Size(60, 20)
        Me.lblMat.Location = New System.Drawing.Point(8, 152)
        Me.lblMat.Name = "lblMat"
        Me.lblMat.Size = New System.Drawing.Size(136, 13)
        Me.lblMat.Visible = False
        Me.cboMat.Location = New System.Drawing.Point(150, 148)
        Me.cboMat.Name = "cboMat"
        Me.cboMat.Size = New System.Drawing.Size(120, 21)
        Me.cboMat.Visible = False
        '
        'grbAir
        '
        Me.grbAir.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMinEvap, Me.lblMaxEvap, Me.lblStepEvap, Me.lblTiaEvap, Me.txtTiaMin, Me.txtTiaMax, Me.txtTiaStep, Me.lblHumidityEvap, Me.txtUiaMin, Me.txtUiaMax, Me.txtUiaStep, Me.cboAirFlowVel, Me.txtAirFlowVelMin, Me.txtAirFlowVelMax, Me.txtAirFlowVelStep, Me.lblAltitude, Me.txtAltitude})
        Me.grbAir.Location = New System.Drawing.Point(292, 212)
        Me.grbAir.Name = "grbAir"
        Me.grbAir.Size = New System.Drawing.Size(320, 196)
        Me.lblMinEvap.Location = New System.Drawing.Point(140, 16)
        Me.lblMinEvap.Name = "lblMinEvap"
        Me.lblMinEvap.Size = New System.Drawing.Size(52, 13)
        Me.lblMinEvap.Text = "Min"
        Me.lblMaxEvap.Location = New System.Drawing.Point(196, 16)
        Me.lblMaxEvap.Name = "lblMaxEvap"
        Me.lblMaxEvap.Size = New System.Drawing.Size(52, 13)
        Me.lblMaxEvap.Text = "Max"
        Me.lblStepEvap.Location = New System.Drawing.Point(252, 16)
        Me.lblStepEvap.Name = "lblStepEvap"
        Me.lblStepEvap.Size = New System.Drawing.Size(52, 13)
        Me.lblStepEvap.Text = "Step"
        Me.lblTiaEvap.Location = New System.Drawing.Point(8, 36)
        Me.lblTiaEvap.Name = "lblTiaEvap"
        Me.lblTiaEvap.Size = New System.Drawing.Size(126, 13)
        Me.txtTiaMin.Location = New System.Drawing.Point(140, 32)
        Me.txtTiaMin.Name = "txtTiaMin"
        Me.txtTiaMin.Size = New System.Drawing.Size(52, 20)
        Me.txtTiaMax.Location = New System.Drawing.Point(196, 32)
        Me.txtTiaMax.Name = "txtTiaMax"
        Me.txtTiaMax.Size = New System.Drawing.Size(52, 20)
        Me.txtTiaStep.Location = New System.Drawing.Point(252, 32)
        Me.txtTiaStep.Name = "txtTiaStep"
        Me.txtTiaStep.Size = New System.Drawing.Size(52, 20)
        Me.lblHumidityEvap.Location = New System.Drawing.Point(8, 62)
        Me.lblHumidityEvap.Name = "lblHumidityEvap"
        Me.lblHumidityEvap.Size = New System.Drawing.Size(126, 13)
        Me.txtUiaMin.Location = New System.Drawing.Point(140, 58)
        Me.txtUiaMin.Name = "txtUiaMin"
        Me.txtUiaMin.Size = New System.Drawing.Size(52, 20)
        Me.txtUiaMax.Location = New System.Drawing.Point(196, 58)
        Me.txtUiaMax.Name = "txtUiaMax"
        Me.txtUiaMax.Size = New System.Drawing.Size(52, 20)
        Me.txtUiaStep.Location = New System.Drawing.Point(252, 58)
        Me.txtUiaStep.Name = "txtUiaStep"
        Me.txtUiaStep.Size = New System.Drawing.Size(52, 20)
        Me.cboAirFlowVel.Location = New System.Drawing.Point(8, 84)
        Me.cboAirFlowVel.Name = "cboAirFlowVel"
        Me.cboAirFlowVel.Size = New System.Drawing.Size(131, 21)
        Me.txtAirFlowVelMin.Location = New System.Drawing.Point(140, 84)
        Me.txtAirFlowVelMin.Name = "txtAirFlowVelMin"
        Me.txtAirFlowVelMin.Size = New System.Drawing.Size(52, 20)
        Me.txtAirFlowVelMax.Location = New System.Drawing.Point(196, 84)
        Me.txtAirFlowVelMax.Name = "txtAirFlowVelMax"
        Me.txtAirFlowVelMax.Size = New System.Drawing.Size(52, 20)
        Me.txtAirFlowVelStep.Location = New System.Drawing.Point(252, 84)
        Me.txtAirFlowVelStep.Name = "txtAirFlowVelStep"
        Me.txtAirFlowVelStep.Size = New System.Drawing.Size(52, 20)
        Me.lblAltitude.Location = New System.Drawing.Point(8, 114)
        Me.lblAltitude.Name = "lblAltitude"
        Me.lblAltitude.Size = New System.Drawing.Size(126, 13)
        Me.txtAltitude.Location = New System.Drawing.Point(140, 110)
        Me.txtAltitude.Name = "txtAltitude"
        Me.txtAltitude.Size = New System.Drawing.Size(52, 20)
        '
        'grbRefrEvap
        '
        Me.grbRefrEvap.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMin1Evap, Me.lblMax1Evap, Me.lblStep1Evap, Me.lblTeEvap, Me.txtTeMin, Me.txtTeMax, Me.txtTeStep, Me.lblTcEvap, Me.txtTc, Me.lblToveEvap, Me.txtTsur, Me.lblTsubEvap, Me.txtTsub, Me.lblRefrigerantEvap, Me.cboRefr})
        Me.grbRefrEvap.Location = New System.Drawing.Point(618, 212)
        Me.grbRefrEvap.Name = "grbRefrEvap"
        Me.grbRefrEvap.Size = New System.Drawing.Size(300, 196)
        Me.lblMin1Evap.Location = New System.Drawing.Point(120, 16)
        Me.lblMin1Evap.Name = "lblMin1Evap"
        Me.lblMin1Evap.Size = New System.Drawing.Size(52, 13)
        Me.lblMin1Evap.Text = "Min"
        Me.lblMax1Evap.Location = New System.Drawing.Point(176, 16)
        Me.lblMax1Evap.Name = "lblMax1Evap"
        Me.lblMax1Evap.Size = New System.Drawing.Size(52, 13)
        Me.lblMax1Evap.Text = "Max"
        Me.lblStep1Evap.Location = New System.Drawing.Point(232, 16)
        Me.lblStep1Evap.Name = "lblStep1Evap"
        Me.lblStep1Evap.Size = New System.Drawing.Size(52, 13)
        Me.lblStep1Evap.Text = "Step"
        Me.lblTeEvap.Location = New System.Drawing.Point(8, 36)
        Me.lblTeEvap.Name = "lblTeEvap"
        Me.lblTeEvap.Size = New System.Drawing.Size(106, 13)
        Me.txtTeMin.Location = New System.Drawing.Point(120, 32)
        Me.txtTeMin.Name = "txtTeMin"
        Me.txtTeMin.Size = New System.Drawing.Size(52, 20)
        Me.txtTeMax.Location = New System.Drawing.Point(176, 32)
        Me.txtTeMax.Name = "txtTeMax"
        Me.txtTeMax.Size = New System.Drawing.Size(52, 20)
        Me.txtTeStep.Location = New System.Drawing.Point(232, 32)
        Me.txtTeStep.Name = "txtTeStep"
        Me.txtTeStep.Size = New System.Drawing.Size(52, 20)
        Me.lblTcEvap.Location = New System.Drawing.Point(8, 62)
        Me.lblTcEvap.Name = "lblTcEvap"
        Me.lblTcEvap.Size = New System.Drawing.Size(106, 13)
        Me.txtTc.Location = New System.Drawing.Point(120, 58)
        Me.txtTc.Name = "txtTc"
        Me.txtTc.Size = New System.Drawing.Size(52, 20)
        Me.lblToveEvap.Location = New System.Drawing.Point(8, 88)
        Me.lblToveEvap.Name = "lblToveEvap"
        Me.lblToveEvap.Size = New System.Drawing.Size(106, 13)
        Me.txtTsur.Location = New System.Drawing.Point(120, 84)
        Me.txtTsur.Name = "txtTsur"
        Me.txtTsur.Size = New System.Drawing.Size(52, 20)
        Me.lblTsubEvap.Location = New System.Drawing.Point(8, 114)
        Me.lblTsubEvap.Name = "lblTsubEvap"
        Me.lblTsubEvap.Size = New System.Drawing.Size(106, 13)
        Me.txtTsub.Location = New System.Drawing.Point(120, 110)
        Me.txtTsub.Name = "txtTsub"
        Me.txtTsub.Size = New System.Drawing.Size(52, 20)
        Me.lblRefrigerantEvap.Location = New System.Drawing.Point(8, 140)
        Me.lblRefrigerantEvap.Name = "lblRefrigerantEvap"
        Me.lblRefrigerantEvap.Size = New System.Drawing.Size(106, 13)
        Me.cboRefr.Location = New System.Drawing.Point(120, 136)
        Me.cboRefr.Name = "cboRefr"
        Me.cboRefr.Size = New System.Drawing.Size(164, 21)
        '
        'tabCondVer
        '
        Me.tabCondVer.Controls.AddRange(New System.Windows.Forms.Control() {Me.grbRefrCond})
        Me.tabCondVer.Name = "tabCondVer"
        Me.tabCondVer.Text = "COND"
        '
        'grbRefrCond
        '
        Me.grbRefrCond.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMinCond, Me.lblMaxCond, Me.lblStepCond, Me.lblTcCond, Me.txtTcMin, Me.txtTcMax, Me.txtTcStep, Me.lblTeCond, Me.txtTe, Me.lblTsurCond, Me.txtTsurCond, Me.lblTsubCond, Me.txtTsubCond, Me.lblRefrCond, Me.cboRefrCond})
        Me.grbRefrCond.Location = New System.Drawing.Point(618, 212)
        Me.grbRefrCond.Name = "grbRefrCond"
        Me.grbRefrCond.Size = New System.Drawing.Size(300, 196)
        Me.lblMinCond.Location = New System.Drawing.Point(120, 16)
        Me.lblMinCond.Name = "lblMinCond"
        Me.lblMinCond.Size = New System.Drawing.Size(52, 13)
        Me.lblMinCond.Text = "Min"
        Me.lblMaxCond.Location = New System.Drawing.Point(176, 16)
        Me.lblMaxCond.Name = "lblMaxCond"
        Me.lblMaxCond.Size = New System.Drawing.Size(52, 13)
        Me.lblMaxCond.Text = "Max"
        Me.lblStepCond.Location = New System.Drawing.Point(232, 16)
        Me.lblStepCond.Name = "lblStepCond"
        Me.lblStepCond.Size = New System.Drawing.Size(52, 13)
        Me.lblStepCond.Text = "Step"
        Me.lblTcCond.Location = New System.Drawing.Point(8, 36)
        Me.lblTcCond.Name = "lblTcCond"
        Me.lblTcCond.Size = New System.Drawing.Size(106, 13)
        Me.txtTcMin.Location = New System.Drawing.Point(120, 32)
        Me.txtTcMin.Name = "txtTcMin"
        Me.txtTcMin.Size = New System.Drawing.Size(52, 20)
        Me.txtTcMax.Location = New System.Drawing.Point(176, 32)
        Me.txtTcMax.Name = "txtTcMax"
        Me.txtTcMax.Size = New System.Drawing.Size(52, 20)
        Me.txtTcStep.Location = New System.Drawing.Point(232, 32)
        Me.txtTcStep.Name = "txtTcStep"
        Me.txtTcStep.Size = New System.Drawing.Size(52, 20)
        Me.lblTeCond.Location = New System.Drawing.Point(8, 62)
        Me.lblTeCond.Name = "lblTeCond"
        Me.lblTeCond.Size = New System.Drawing.Size(106, 13)
        Me.txtTe.Location = New System.Drawing.Point(120, 58)
        Me.txtTe.Name = "txtTe"
        Me.txtTe.Size = New System.Drawing.Size(52, 20)
        Me.lblTsurCond.Location = New System.Drawing.Point(8, 88)
        Me.lblTsurCond.Name = "lblTsurCond"
        Me.lblTsurCond.Size = New System.Drawing.Size(106, 13)
        Me.txtTsurCond.Location = New System.Drawing.Point(120, 84)
        Me.txtTsurCond.Name = "txtTsurCond"
        Me.txtTsurCond.Size = New System.Drawing.Size(52, 20)
        Me.lblTsubCond.Location = New System.Drawing.Point(8, 114)
        Me.lblTsubCond.Name = "lblTsubCond"
        Me.lblTsubCond.Size = New System.Drawing.Size(106, 13)
        Me.txtTsubCond.Location = New System.Drawing.Point(120, 110)
        Me.txtTsubCond.Name = "txtTsubCond"
        Me.txtTsubCond.Size = New System.Drawing.Size(52, 20)
        Me.lblRefrCond.Location = New System.Drawing.Point(8, 140)
        Me.lblRefrCond.Name = "lblRefrCond"
        Me.lblRefrCond.Size = New System.Drawing.Size(106, 13)
        Me.cboRefrCond.Location = New System.Drawing.Point(120, 136)
        Me.cboRefrCond.Name = "cboRefrCond"
        Me.cboRefrCond.Size = New System.Drawing.Size(164, 21)
        '
        'tabHeatVer
        '
        Me.tabHeatVer.Controls.AddRange(New System.Windows.Forms.Control() {Me.grbWater})
        Me.tabHeatVer.Name = "tabHeatVer"
        Me.tabHeatVer.Text = "HEAT"
        '
        'grbWater
        '
        Me.grbWater.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblWaterMin, Me.lblWaterMax, Me.lblWaterStep, Me.lblTwi, Me.txtTwiMin, Me.txtTwiMax, Me.txtTwiStep, Me.cboTuwFlowVel, Me.txtTuwFlowVelMin, Me.txtTuwFlowVelMax, Me.txtTuwFlowVelStep, Me.lblGlycol, Me.txtGli})
        Me.grbWater.Location = New System.Drawing.Point(618, 212)
        Me.grbWater.Name = "grbWater"
        Me.grbWater.Size = New System.Drawing.Size(300, 196)
        Me.lblWaterMin.Location = New System.Drawing.Point(128, 16)
        Me.lblWaterMin.Name = "lblWaterMin"
        Me.lblWaterMin.Size = New System.Drawing.Size(52, 13)
        Me.lblWaterMin.Text = "Min"
        Me.lblWaterMax.Location = New System.Drawing.Point(184, 16)
        Me.lblWaterMax.Name = "lblWaterMax"
        Me.lblWaterMax.Size = New System.Drawing.Size(52, 13)
        Me.lblWaterMax.Text = "Max"
        Me.lblWaterStep.Location = New System.Drawing.Point(240, 16)
        Me.lblWaterStep.Name = "lblWaterStep"
        Me.lblWaterStep.Size = New System.Drawing.Size(52, 13)
        Me.lblWaterStep.Text = "Step"
        Me.lblTwi.Location = New System.Drawing.Point(8, 36)
        Me.lblTwi.Name = "lblTwi"
        Me.lblTwi.Size = New System.Drawing.Size(106, 13)
        Me.txtTwiMin.Location = New System.Drawing.Point(128, 32)
        Me.txtTwiMin.Name = "txtTwiMin"
        Me.txtTwiMin.Size = New System.Drawing.Size(52, 20)
        Me.txtTwiMax.Location = New System.Drawing.Point(184, 32)
        Me.txtTwiMax.Name = "txtTwiMax"
        Me.txtTwiMax.Size = New System.Drawing.Size(52, 20)
        Me.txtTwiStep.Location = New System.Drawing.Point(240, 32)
        Me.txtTwiStep.Name = "txtTwiStep"
        Me.txtTwiStep.Size = New System.Drawing.Size(52, 20)
        Me.cboTuwFlowVel.Location = New System.Drawing.Point(8, 58)
        Me.cboTuwFlowVel.Name = "cboTuwFlowVel"
        Me.cboTuwFlowVel.Size = New System.Drawing.Size(116, 21)
        Me.txtTuwFlowVelMin.Location = New System.Drawing.Point(128, 58)
        Me.txtTuwFlowVelMin.Name = "txtTuwFlowVelMin"
        Me.txtTuwFlowVelMin.Size = New System.Drawing.Size(52, 20)
        Me.txtTuwFlowVelMax.Location = New System.Drawing.Point(184, 58)
        Me.txtTuwFlowVelMax.Name = "txtTuwFlowVelMax"
        Me.txtTuwFlowVelMax.Size = New System.Drawing.Size(52, 20)
        Me.txtTuwFlowVelStep.Location = New System.Drawing.Point(240, 58)
        Me.txtTuwFlowVelStep.Name = "txtTuwFlowVelStep"
        Me.txtTuwFlowVelStep.Size = New System.Drawing.Size(52, 20)
        Me.lblGlycol.Location = New System.Drawing.Point(8, 88)
        Me.lblGlycol.Name = "lblGlycol"
        Me.lblGlycol.Size = New System.Drawing.Size(106, 13)
        Me.txtGli.Location = New System.Drawing.Point(128, 84)
        Me.txtGli.Name = "txtGli"
        Me.txtGli.Size = New System.Drawing.Size(52, 20)
        '
        'tabCoolVer
        '
        Me.tabCoolVer.Controls.AddRange(New System.Windows.Forms.Control() {Me.grbWaterCool})
        Me.tabCoolVer.Name = "tabCoolVer"
        Me.tabCoolVer.Text = "COOL"
        '
        'grbWaterCool
        '
        Me.grbWaterCool.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTwiCollMin, Me.lblTwiCoolMax, Me.lblTwiCoolStep, Me.lblTwiCool, Me.txtTwiCoolMin, Me.txtTwiCoolMax, Me.txtTwiCoolStep, Me.cboTuwFlowVelCool, Me.txtTuwFlowVelCoolMin, Me.txtTuwFlowVelCoolMax, Me.txtTuwFlowVelCoolStep, Me.lblGliCool, Me.txtGliCool})
        Me.grbWaterCool.Location = New System.Drawing.Point(618, 212)
        Me.grbWaterCool.Name = "grbWaterCool"
        Me.grbWaterCool.Size = New System.Drawing.Size(300, 196)
        Me.lblTwiCollMin.Location = New System.Drawing.Point(128, 16)
        Me.lblTwiCollMin.Name = "lblTwiCollMin"
        Me.lblTwiCollMin.Size = New System.Drawing.Size(52, 13)
        Me.lblTwiCollMin.Text = "Min"
        Me.lblTwiCoolMax.Location = New System.Drawing.Point(184, 16)
        Me.lblTwiCoolMax.Name = "lblTwiCoolMax"
        Me.lblTwiCoolMax.Size = New System.Drawing.Size(52, 13)
        Me.lblTwiCoolMax.Text = "Max"
        Me.lblTwiCoolStep.Location = New System.Drawing.Point(240, 16)
        Me.lblTwiCoolStep.Name = "lblTwiCoolStep"
        Me.lblTwiCoolStep.Size = New System.Drawing.Size(52, 13)
        Me.lblTwiCoolStep.Text = "Step"
        Me.lblTwiCool.Location = New System.Drawing.Point(8, 36)
        Me.lblTwiCool.Name = "lblTwiCool"
        Me.lblTwiCool.Size = New System.Drawing.Size(106, 13)
        Me.txtTwiCoolMin.Location = New System.Drawing.Point(128, 32)
        Me.txtTwiCoolMin.Name = "txtTwiCoolMin"
        Me.txtTwiCoolMin.Size = New System.Drawing.Size(52, 20)
        Me.txtTwiCoolMax.Location = New System.Drawing.Point(184, 32)
        Me.txtTwiCoolMax.Name = "txtTwiCoolMax"
        Me.txtTwiCoolMax.Size = New System.Drawing.Size(52, 20)
        Me.txtTwiCoolStep.Location = New System.Drawing.Point(240, 32)
        Me.txtTwiCoolStep.Name = "txtTwiCoolStep"
        Me.txtTwiCoolStep.Size = New System.Drawing.Size(52, 20)
        Me.cboTuwFlowVelCool.Location = New System.Drawing.Point(8, 58)
        Me.cboTuwFlowVelCool.Name = "cboTuwFlowVelCool"
        Me.cboTuwFlowVelCool.Size = New System.Drawing.Size(116, 21)
        Me.txtTuwFlowVelCoolMin.Location = New System.Drawing.Point(128, 58)
        Me.txtTuwFlowVelCoolMin.Name = "txtTuwFlowVelCoolMin"
        Me.txtTuwFlowVelCoolMin.Size = New System.Drawing.Size(52, 20)
        Me.txtTuwFlowVelCoolMax.Location = New System.Drawing.Point(184, 58)
        Me.txtTuwFlowVelCoolMax.Name = "txtTuwFlowVelCoolMax"
        Me.txtTuwFlowVelCoolMax.Size = New System.Drawing.Size(52, 20)
        Me.txtTuwFlowVelCoolStep.Location = New System.Drawing.Point(240, 58)
        Me.txtTuwFlowVelCoolStep.Name = "txtTuwFlowVelCoolStep"
        Me.txtTuwFlowVelCoolStep.Size = New System.Drawing.Size(52, 20)
        Me.lblGliCool.Location = New System.Drawing.Point(8, 88)
        Me.lblGliCool.Name = "lblGliCool"
        Me.lblGliCool.Size = New System.Drawing.Size(106, 13)
        Me.txtGliCool.Location = New System.Drawing.Point(128, 84)
        Me.txtGliCool.Name = "txtGliCool"
        Me.txtGliCool.Size = New System.Drawing.Size(52, 20)
        '
        'lswVer
        '
        Me.lswVer.Location = New System.Drawing.Point(3, 477)
        Me.lswVer.Name = "lswVer"
        Me.lswVer.Size = New System.Drawing.Size(1186, 266)
        Me.lswVer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lswVer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Price, Me.QairE, Me.VairE, Me.DpaE, Me.TiaE, Me.HiaE, Me.TuaE, Me.HuaE, Me.QtotE, Me.QsenE, Me.TevaE, Me.TsurE, Me.TconE, Me.TsubE, Me.QrefE, Me.DpfE, Me.CollIn, Me.CollOut, Me.colFrameType, Me.colFrameThickness, Me.colTubeType, Me.colTubeThickness, Me.colFinsType, Me.colFinsThickness, Me.colSE, Me.colVI, Me.colProfLam, Me.colLaminVer, Me.colAlfaI, Me.colAlfaE, Me.Deum})
        Me.lswVer.FullRowSelect = True
        Me.lswVer.View = System.Windows.Forms.View.Details
        Me.Price.Name = "Price"
        Me.QairE.Name = "QairE"
        Me.VairE.Name = "VairE"
        Me.DpaE.Name = "DpaE"
        Me.TiaE.Name = "TiaE"
        Me.HiaE.Name = "HiaE"
        Me.TuaE.Name = "TuaE"
        Me.HuaE.Name = "HuaE"
        Me.QtotE.Name = "QtotE"
        Me.QsenE.Name = "QsenE"
        Me.TevaE.Name = "TevaE"
        Me.TsurE.Name = "TsurE"
        Me.TconE.Name = "TconE"
        Me.TsubE.Name = "TsubE"
        Me.QrefE.Name = "QrefE"
        Me.DpfE.Name = "DpfE"
        Me.CollIn.Name = "CollIn"
        Me.CollOut.Name = "CollOut"
        Me.colFrameType.Name = "colFrameType"
        Me.colFrameThickness.Name = "colFrameThickness"
        Me.colTubeType.Name = "colTubeType"
        Me.colTubeThickness.Name = "colTubeThickness"
        Me.colFinsType.Name = "colFinsType"
        Me.colFinsThickness.Name = "colFinsThickness"
        Me.colSE.Name = "colSE"
        Me.colVI.Name = "colVI"
        Me.colProfLam.Name = "colProfLam"
        Me.colLaminVer.Name = "colLaminVer"
        Me.colAlfaI.Name = "colAlfaI"
        Me.colAlfaE.Name = "colAlfaE"
        Me.Deum.Name = "Deum"
        '
        'obbeVik
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1200, 800)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstReleaseHistory, Me.tabDimVer, Me.ToolStripLanguage})
        Me.Name = "obbeVik"
        Me.Text = "obbeVik"
        Me.ToolStripLanguage.ResumeLayout(False)
        Me.ToolStripLanguage.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
