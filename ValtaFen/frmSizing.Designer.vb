Partial Class frmSizing
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtAlternate = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnRecalc = New System.Windows.Forms.Button()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabSingle = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.lstWarnings = New System.Windows.Forms.ListBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lblOpTorqueUOM = New System.Windows.Forms.Label()
        Me.lblActInletVolumeDetail = New System.Windows.Forms.Label()
        Me.lblOperatingTorque = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.tbarSpeed = New System.Windows.Forms.TrackBar()
        Me.cboPortAngle = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.btnPortAngle = New System.Windows.Forms.Button()
        Me.btnSpeed = New System.Windows.Forms.Button()
        Me.btnModel = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.cboCoolingWaterFlowUOM = New System.Windows.Forms.ComboBox()
        Me.lblCoolingWaterFlow = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.cboJacketHeatUOM = New System.Windows.Forms.ComboBox()
        Me.lblJacketHeat = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.cboDischargeTempUOM = New System.Windows.Forms.ComboBox()
        Me.lblDischargeTemp = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cboRequiredHPUOM = New System.Windows.Forms.ComboBox()
        Me.lblRequiredHP = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblPressureRatio = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cboActInletVolumeUOM = New System.Windows.Forms.ComboBox()
        Me.lblActInletVolume = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtSpeed = New System.Windows.Forms.TextBox()
        Me.cboModel = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboCoolingMedia = New System.Windows.Forms.ComboBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.cboCoolingWaterTempOutUOM = New System.Windows.Forms.ComboBox()
        Me.txtCoolingWaterTempOut = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.lblVolumeDetail = New System.Windows.Forms.Label()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.chkGasesEntered = New System.Windows.Forms.CheckBox()
        Me.txtMW = New System.Windows.Forms.TextBox()
        Me.txtGasDescription = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPctSaturation = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtSpecificGravity = New System.Windows.Forms.TextBox()
        Me.btnGasAnalysisSingle = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtKValue = New System.Windows.Forms.TextBox()
        Me.txtModelUsage = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.btnPic = New System.Windows.Forms.Button()
        Me.lblSheaveToEndUOM = New System.Windows.Forms.Label()
        Me.lblHubWidthUOM = New System.Windows.Forms.Label()
        Me.lblSheaveDiameterUOM = New System.Windows.Forms.Label()
        Me.txtSheaveToEnd = New System.Windows.Forms.TextBox()
        Me.lblSheaveToEnd = New System.Windows.Forms.Label()
        Me.cboDriveSide = New System.Windows.Forms.ComboBox()
        Me.lblDriveSide = New System.Windows.Forms.Label()
        Me.txtHubWidth = New System.Windows.Forms.TextBox()
        Me.lblHubWidth = New System.Windows.Forms.Label()
        Me.txtSheaveDiameter = New System.Windows.Forms.TextBox()
        Me.lblSheaveDiameter = New System.Windows.Forms.Label()
        Me.rdoDriveVBelt = New System.Windows.Forms.RadioButton()
        Me.rdoDriveDirect = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cboUOM = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rdoDischgPressureGauge = New System.Windows.Forms.RadioButton()
        Me.rdoDischgPressureAbs = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdoInletPressureGauge = New System.Windows.Forms.RadioButton()
        Me.rdoInletPressureAbs = New System.Windows.Forms.RadioButton()
        Me.cboCoolingWaterTempInUOM = New System.Windows.Forms.ComboBox()
        Me.txtCoolingWaterTempIn = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cboVolumeUOM = New System.Windows.Forms.ComboBox()
        Me.txtVolume = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cboDischgPressureUOM = New System.Windows.Forms.ComboBox()
        Me.txtDischgPressure = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cboInletPressureUOM = New System.Windows.Forms.ComboBox()
        Me.txtInletPressure = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cboAtmPressureUOM = New System.Windows.Forms.ComboBox()
        Me.txtAtmPressure = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboElevationUOM = New System.Windows.Forms.ComboBox()
        Me.txtElevation = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cboInletTempUOM = New System.Windows.Forms.ComboBox()
        Me.txtInletTemp = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tab2StageCombined = New System.Windows.Forms.TabPage()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.lblTotalOpTorqueUOM2c = New System.Windows.Forms.Label()
        Me.lblFirstStageInletVolumeDetail = New System.Windows.Forms.Label()
        Me.lblTotalOpTorque2c = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.cboTotalCoolingWaterFlowUOM2c = New System.Windows.Forms.ComboBox()
        Me.lblTotalCoolingWaterFlow2c = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.cboHighestJacketHeatUOM2c = New System.Windows.Forms.ComboBox()
        Me.lblHighestJacketHeat2c = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.cboSecondStageDischgTempUOM2c = New System.Windows.Forms.ComboBox()
        Me.lblSecondStageDischgTemp = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.cboTotalHPRequiredUOM2c = New System.Windows.Forms.ComboBox()
        Me.lblTotalHPRequired2c = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.lblGreatestPressureRatio2c = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.cboFirstStageInletVolumeUOM2c = New System.Windows.Forms.ComboBox()
        Me.lblFirstStageInletVolume2c = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cboCoolingMedia2c = New System.Windows.Forms.ComboBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.cboCoolingWaterTempOutUOM2c = New System.Windows.Forms.ComboBox()
        Me.txtCoolingWaterTempOut2c = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.lblVolumeUOM2cDetail = New System.Windows.Forms.Label()
        Me.btnPic2 = New System.Windows.Forms.Button()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.txtPctSaturation2c = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.chkGasesEntered2c = New System.Windows.Forms.CheckBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtGasDescription2c = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.btnGasAnalysis2 = New System.Windows.Forms.Button()
        Me.txtSpecificGravity2c = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtMW2c = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtKValue2c = New System.Windows.Forms.TextBox()
        Me.grpStage2DriveType = New System.Windows.Forms.GroupBox()
        Me.rdoVBeltDriveS2 = New System.Windows.Forms.RadioButton()
        Me.rdoDirectDriveS2 = New System.Windows.Forms.RadioButton()
        Me.lblSheaveToEndUOMS2 = New System.Windows.Forms.Label()
        Me.lblHubWidthUOMS2 = New System.Windows.Forms.Label()
        Me.lblSheaveDiameterUOMS2 = New System.Windows.Forms.Label()
        Me.txtSheaveToEndS2 = New System.Windows.Forms.TextBox()
        Me.cboDriveSideS2 = New System.Windows.Forms.ComboBox()
        Me.txtHubWidthS2 = New System.Windows.Forms.TextBox()
        Me.txtSheaveDiameterS2 = New System.Windows.Forms.TextBox()
        Me.grpStage1DriveType = New System.Windows.Forms.GroupBox()
        Me.lblSheaveToEndUOMS1 = New System.Windows.Forms.Label()
        Me.lblHubWidthUOMS1 = New System.Windows.Forms.Label()
        Me.lblSheaveDiameterUOMS1 = New System.Windows.Forms.Label()
        Me.txtSheaveToEndS1 = New System.Windows.Forms.TextBox()
        Me.cboDriveSideS1 = New System.Windows.Forms.ComboBox()
        Me.txtHubWidthS1 = New System.Windows.Forms.TextBox()
        Me.txtSheaveDiameterS1 = New System.Windows.Forms.TextBox()
        Me.rdoVBeltDriveS1 = New System.Windows.Forms.RadioButton()
        Me.rdoDirectDriveS1 = New System.Windows.Forms.RadioButton()
        Me.grpDriveThruStage = New System.Windows.Forms.GroupBox()
        Me.rdoDriveThruStage22c = New System.Windows.Forms.RadioButton()
        Me.rdoDriveThruStage12c = New System.Windows.Forms.RadioButton()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.rdoIndividualDrivers2c = New System.Windows.Forms.RadioButton()
        Me.rdoDriveThru2c = New System.Windows.Forms.RadioButton()
        Me.lblSheaveToEnd2Stage = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.rdoFinalDischgPressureGauge2c = New System.Windows.Forms.RadioButton()
        Me.rdoFinalDischgPressureAbs2c = New System.Windows.Forms.RadioButton()
        Me.lblDriveSide2Stage = New System.Windows.Forms.Label()
        Me.cboFinalDischgPressureUOM2c = New System.Windows.Forms.ComboBox()
        Me.txtFinalDischgPressure = New System.Windows.Forms.TextBox()
        Me.lblHubWidth2Stage = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cboICPressureDropUOM2c = New System.Windows.Forms.ComboBox()
        Me.lblSheaveDiameter2Stage = New System.Windows.Forms.Label()
        Me.txtICPressureDrop = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cboICDischgTempUOM2c = New System.Windows.Forms.ComboBox()
        Me.txtICDischgTemp2c = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.cboUom2c = New System.Windows.Forms.ComboBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.rdoInletPressureGauge2c = New System.Windows.Forms.RadioButton()
        Me.rdoInletPressureAbs2c = New System.Windows.Forms.RadioButton()
        Me.cboCoolingWaterTempUOM2c = New System.Windows.Forms.ComboBox()
        Me.txtCoolingWaterTemp2c = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.cboVolumeUOM2c = New System.Windows.Forms.ComboBox()
        Me.txtVolume2c = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.cboInletPressureUOM2c = New System.Windows.Forms.ComboBox()
        Me.txtInletPressure2c = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.cboAtmPressureUOM2c = New System.Windows.Forms.ComboBox()
        Me.txtAtmPressure2c = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.cboElevationUOM2c = New System.Windows.Forms.ComboBox()
        Me.txtElevation2c = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.cboInletTempUOM2c = New System.Windows.Forms.ComboBox()
        Me.txtInletTemp2c = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtModelUsage2c = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.tab2StagePerStage = New System.Windows.Forms.TabPage()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.lstWarningsS2 = New System.Windows.Forms.ListBox()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.lblOpTorqueUOMS2 = New System.Windows.Forms.Label()
        Me.lblOpTorqueS2 = New System.Windows.Forms.Label()
        Me.lblActInletVolumeUOMS2Detail = New System.Windows.Forms.Label()
        Me.tbarSpeedS2 = New System.Windows.Forms.TrackBar()
        Me.cboPortAngleS2 = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cboUomS2 = New System.Windows.Forms.ComboBox()
        Me.btnLockPortAngle2 = New System.Windows.Forms.Button()
        Me.btnLockSpeed2 = New System.Windows.Forms.Button()
        Me.btnLockModel2 = New System.Windows.Forms.Button()
        Me.rdoSizeAsBooster = New System.Windows.Forms.RadioButton()
        Me.rdoSizeAsSingle = New System.Windows.Forms.RadioButton()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.cboCoolingWaterFlowUOMS2 = New System.Windows.Forms.ComboBox()
        Me.lblCoolingWaterFlowS2 = New System.Windows.Forms.Label()
        Me.cboJacketHeatUOMS2 = New System.Windows.Forms.ComboBox()
        Me.lblJacketHeatS2 = New System.Windows.Forms.Label()
        Me.cboDischgTempUOMS2 = New System.Windows.Forms.ComboBox()
        Me.lblDischgTempS2 = New System.Windows.Forms.Label()
        Me.cboRequiredHPUOMS2 = New System.Windows.Forms.ComboBox()
        Me.lblRequiredHPS2 = New System.Windows.Forms.Label()
        Me.lblPressureRatioS2 = New System.Windows.Forms.Label()
        Me.cboActInletVolumeUOMS2 = New System.Windows.Forms.ComboBox()
        Me.lblActInletVolumeS2 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.txtSpeedS2 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.cboModelS2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.rdoDischgPressureGaugeS2 = New System.Windows.Forms.RadioButton()
        Me.rdoDischgPressureAbsS2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.rdoInletPressureGaugeS2 = New System.Windows.Forms.RadioButton()
        Me.rdoInletPressureAbsS2 = New System.Windows.Forms.RadioButton()
        Me.cboDischgPressureUOMS2 = New System.Windows.Forms.ComboBox()
        Me.txtDischgPressureS2 = New System.Windows.Forms.TextBox()
        Me.cboInletPressureUOMS2 = New System.Windows.Forms.ComboBox()
        Me.txtInletPressureS2 = New System.Windows.Forms.TextBox()
        Me.cboInletTempUOMS2 = New System.Windows.Forms.ComboBox()
        Me.txtInletTempS2 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.lstWarningsS1 = New System.Windows.Forms.ListBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.rdoDischgPressureGaugeS1 = New System.Windows.Forms.RadioButton()
        Me.rdoDischgPressureAbsS1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.rdoInletPressureGaugeS1 = New System.Windows.Forms.RadioButton()
        Me.rdoInletPressureAbsS1 = New System.Windows.Forms.RadioButton()
        Me.cboDischgPressureUOMS1 = New System.Windows.Forms.ComboBox()
        Me.txtDischgPressureS1 = New System.Windows.Forms.TextBox()
        Me.cboInletPressureUOMS1 = New System.Windows.Forms.ComboBox()
        Me.txtInletPressureS1 = New System.Windows.Forms.TextBox()
        Me.cboInletTempUOMS1 = New System.Windows.Forms.ComboBox()
        Me.txtInletTempS1 = New System.Windows.Forms.TextBox()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.lblOpTorqueUOMS1 = New System.Windows.Forms.Label()
        Me.lblOpTorqueS1 = New System.Windows.Forms.Label()
        Me.lblActInletVolumeUOMS1Detail = New System.Windows.Forms.Label()
        Me.tbarSpeedS1 = New System.Windows.Forms.TrackBar()
        Me.cboPortAngleS1 = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cboUomS1 = New System.Windows.Forms.ComboBox()
        Me.btnLockPortAngle1 = New System.Windows.Forms.Button()
        Me.btnLockSpeed1 = New System.Windows.Forms.Button()
        Me.btnLockModel1 = New System.Windows.Forms.Button()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.cboCoolingWaterFlowUOMS1 = New System.Windows.Forms.ComboBox()
        Me.lblCoolingWaterFlowS1 = New System.Windows.Forms.Label()
        Me.cboJacketHeatUOMS1 = New System.Windows.Forms.ComboBox()
        Me.lblJacketHeatS1 = New System.Windows.Forms.Label()
        Me.cboDischgTempUOMS1 = New System.Windows.Forms.ComboBox()
        Me.lblDischgTempS1 = New System.Windows.Forms.Label()
        Me.cboRequiredHPUOMS1 = New System.Windows.Forms.ComboBox()
        Me.lblRequiredHPS1 = New System.Windows.Forms.Label()
        Me.lblPressureRatioS1 = New System.Windows.Forms.Label()
        Me.cboActInletVolumeUOMS1 = New System.Windows.Forms.ComboBox()
        Me.lblActInletVolumeS1 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.txtSpeedS1 = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.cboModelS1 = New System.Windows.Forms.ComboBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.TabLube = New System.Windows.Forms.TabPage()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.grpStage2 = New System.Windows.Forms.GroupBox()
        Me.txtPintsDay2 = New System.Windows.Forms.TextBox()
        Me.txtPintsHr2 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txt14000Rings2 = New System.Windows.Forms.TextBox()
        Me.txt14000Compressor2 = New System.Windows.Forms.TextBox()
        Me.lblRings2 = New System.Windows.Forms.Label()
        Me.grpStage1 = New System.Windows.Forms.GroupBox()
        Me.txtPintsDay1 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txt14000Compressor1 = New System.Windows.Forms.TextBox()
        Me.lblRings1 = New System.Windows.Forms.Label()
        Me.txt14000Rings1 = New System.Windows.Forms.TextBox()
        Me.txtPintsHr1 = New System.Windows.Forms.TextBox()
        Me.lblPerDay = New System.Windows.Forms.Label()
        Me.lblPerHour = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblDropsUOM = New System.Windows.Forms.Label()
        Me.lblPerMinute = New System.Windows.Forms.Label()
        Me.rdoMetric = New System.Windows.Forms.RadioButton()
        Me.rdoStandard = New System.Windows.Forms.RadioButton()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.txtMultiplier = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtOilGrade = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.lblNumberOfFeeds2 = New System.Windows.Forms.Label()
        Me.lblNumberOfFeeds = New System.Windows.Forms.Label()
        Me.lblInletTempurature = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblModel2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.lblDischgTemp = New System.Windows.Forms.Label()
        Me.lblDischgPressure = New System.Windows.Forms.Label()
        Me.lblInletPressure = New System.Windows.Forms.Label()
        Me.lblGasDescription = New System.Windows.Forms.Label()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TabCurve = New System.Windows.Forms.TabPage()
        Me.chtPower = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.chtFlow = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.tabNotes = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.TabLinks = New System.Windows.Forms.TabPage()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.lnk2Stage = New System.Windows.Forms.LinkLabel()
        Me.lnkStage2 = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lnkStage1 = New System.Windows.Forms.LinkLabel()
        Me.txtAlternateDescription = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTotalAlternates = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.CopyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RussianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpanishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChineseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdminToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartupTorqueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.H2WarningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPrintCurve = New System.Windows.Forms.Button()
        Me.btnPrintPoint = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.tabSingle.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.tbarSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tab2StageCombined.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.grpStage2DriveType.SuspendLayout()
        Me.grpStage1DriveType.SuspendLayout()
        Me.grpDriveThruStage.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.tab2StagePerStage.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        CType(Me.tbarSpeedS2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        CType(Me.tbarSpeedS1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabLube.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.grpStage2.SuspendLayout()
        Me.grpStage1.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.TabCurve.SuspendLayout()
        CType(Me.chtPower, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chtFlow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNotes.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabLinks.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtAlternate
        '
        Me.txtAlternate.Location = New System.Drawing.Point(66, 32)
        Me.txtAlternate.Name = "txtAlternate"
        Me.txtAlternate.ReadOnly = True
        Me.txtAlternate.Size = New System.Drawing.Size(29, 20)
        Me.txtAlternate.TabIndex = 1
        Me.txtAlternate.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Alternate"
        '
        'btnRecalc
        '
        Me.btnRecalc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRecalc.Location = New System.Drawing.Point(741, 27)
        Me.btnRecalc.Name = "btnRecalc"
        Me.btnRecalc.Size = New System.Drawing.Size(75, 23)
        Me.btnRecalc.TabIndex = 6
        Me.btnRecalc.Text = "Recalc"
        Me.btnRecalc.UseVisualStyleBackColor = True
        '
        'btnPrev
        '
        Me.btnPrev.Location = New System.Drawing.Point(151, 30)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(40, 23)
        Me.btnPrev.TabIndex = 1
        Me.btnPrev.Text = "Prev"
        Me.btnPrev.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(194, 30)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(40, 23)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabSingle)
        Me.TabControl1.Controls.Add(Me.tab2StageCombined)
        Me.TabControl1.Controls.Add(Me.tab2StagePerStage)
        Me.TabControl1.Controls.Add(Me.TabLube)
        Me.TabControl1.Controls.Add(Me.TabCurve)
        Me.TabControl1.Controls.Add(Me.tabNotes)
        Me.TabControl1.Controls.Add(Me.TabLinks)
        Me.TabControl1.Location = New System.Drawing.Point(12, 59)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(808, 678)
        Me.TabControl1.TabIndex = 7
        '
        'tabSingle
        '
        Me.tabSingle.BackColor = System.Drawing.SystemColors.Control
        Me.tabSingle.Controls.Add(Me.GroupBox8)
        Me.tabSingle.Controls.Add(Me.GroupBox7)
        Me.tabSingle.Controls.Add(Me.GroupBox1)
        Me.tabSingle.Location = New System.Drawing.Point(4, 22)
        Me.tabSingle.Name = "tabSingle"
        Me.tabSingle.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSingle.Size = New System.Drawing.Size(800, 652)
        Me.tabSingle.TabIndex = 0
        Me.tabSingle.Text = "Single Stage"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.GroupBox8.Controls.Add(Me.lstWarnings)
        Me.GroupBox8.Location = New System.Drawing.Point(15, 501)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(758, 134)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Warnings"
        '
        'lstWarnings
        '
        Me.lstWarnings.FormattingEnabled = True
        Me.lstWarnings.Location = New System.Drawing.Point(10, 22)
        Me.lstWarnings.Name = "lstWarnings"
        Me.lstWarnings.Size = New System.Drawing.Size(672, 95)
        Me.lstWarnings.TabIndex = 0
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.GroupBox7.Controls.Add(Me.lblOpTorqueUOM)
        Me.GroupBox7.Controls.Add(Me.lblActInletVolumeDetail)
        Me.GroupBox7.Controls.Add(Me.lblOperatingTorque)
        Me.GroupBox7.Controls.Add(Me.Label40)
        Me.GroupBox7.Controls.Add(Me.tbarSpeed)
        Me.GroupBox7.Controls.Add(Me.cboPortAngle)
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.Controls.Add(Me.btnPortAngle)
        Me.GroupBox7.Controls.Add(Me.btnSpeed)
        Me.GroupBox7.Controls.Add(Me.btnModel)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.Label45)
        Me.GroupBox7.Controls.Add(Me.cboCoolingWaterFlowUOM)
        Me.GroupBox7.Controls.Add(Me.lblCoolingWaterFlow)
        Me.GroupBox7.Controls.Add(Me.Label43)
        Me.GroupBox7.Controls.Add(Me.cboJacketHeatUOM)
        Me.GroupBox7.Controls.Add(Me.lblJacketHeat)
        Me.GroupBox7.Controls.Add(Me.Label41)
        Me.GroupBox7.Controls.Add(Me.cboDischargeTempUOM)
        Me.GroupBox7.Controls.Add(Me.lblDischargeTemp)
        Me.GroupBox7.Controls.Add(Me.Label39)
        Me.GroupBox7.Controls.Add(Me.cboRequiredHPUOM)
        Me.GroupBox7.Controls.Add(Me.lblRequiredHP)
        Me.GroupBox7.Controls.Add(Me.Label37)
        Me.GroupBox7.Controls.Add(Me.lblPressureRatio)
        Me.GroupBox7.Controls.Add(Me.Label36)
        Me.GroupBox7.Controls.Add(Me.cboActInletVolumeUOM)
        Me.GroupBox7.Controls.Add(Me.lblActInletVolume)
        Me.GroupBox7.Controls.Add(Me.Label33)
        Me.GroupBox7.Controls.Add(Me.txtSpeed)
        Me.GroupBox7.Controls.Add(Me.cboModel)
        Me.GroupBox7.Location = New System.Drawing.Point(15, 329)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(760, 166)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Expected Results"
        '
        'lblOpTorqueUOM
        '
        Me.lblOpTorqueUOM.AutoSize = True
        Me.lblOpTorqueUOM.Location = New System.Drawing.Point(215, 142)
        Me.lblOpTorqueUOM.Name = "lblOpTorqueUOM"
        Me.lblOpTorqueUOM.Size = New System.Drawing.Size(27, 13)
        Me.lblOpTorqueUOM.TabIndex = 74
        Me.lblOpTorqueUOM.Text = "lbf-ft"
        '
        'lblActInletVolumeDetail
        '
        Me.lblActInletVolumeDetail.AutoSize = True
        Me.lblActInletVolumeDetail.Location = New System.Drawing.Point(297, 64)
        Me.lblActInletVolumeDetail.Name = "lblActInletVolumeDetail"
        Me.lblActInletVolumeDetail.Size = New System.Drawing.Size(94, 13)
        Me.lblActInletVolumeDetail.TabIndex = 73
        Me.lblActInletVolumeDetail.Text = "temp and pressure"
        '
        'lblOperatingTorque
        '
        Me.lblOperatingTorque.Location = New System.Drawing.Point(119, 142)
        Me.lblOperatingTorque.Name = "lblOperatingTorque"
        Me.lblOperatingTorque.Size = New System.Drawing.Size(88, 13)
        Me.lblOperatingTorque.TabIndex = 71
        Me.lblOperatingTorque.Text = "0"
        Me.lblOperatingTorque.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(19, 142)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(93, 13)
        Me.Label40.TabIndex = 70
        Me.Label40.Text = "Operating Torque:"
        '
        'tbarSpeed
        '
        Me.tbarSpeed.Location = New System.Drawing.Point(223, 43)
        Me.tbarSpeed.Name = "tbarSpeed"
        Me.tbarSpeed.Size = New System.Drawing.Size(87, 45)
        Me.tbarSpeed.TabIndex = 4
        Me.tbarSpeed.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.tbarSpeed.Visible = False
        '
        'cboPortAngle
        '
        Me.cboPortAngle.FormattingEnabled = True
        Me.cboPortAngle.Location = New System.Drawing.Point(413, 23)
        Me.cboPortAngle.Name = "cboPortAngle"
        Me.cboPortAngle.Size = New System.Drawing.Size(58, 21)
        Me.cboPortAngle.TabIndex = 6
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(477, 26)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(27, 13)
        Me.Label25.TabIndex = 69
        Me.Label25.Text = "Deg"
        '
        'btnPortAngle
        '
        Me.btnPortAngle.Location = New System.Drawing.Point(335, 22)
        Me.btnPortAngle.Name = "btnPortAngle"
        Me.btnPortAngle.Size = New System.Drawing.Size(67, 21)
        Me.btnPortAngle.TabIndex = 5
        Me.btnPortAngle.Text = "Port Angle"
        Me.btnPortAngle.UseVisualStyleBackColor = True
        '
        'btnSpeed
        '
        Me.btnSpeed.Location = New System.Drawing.Point(183, 23)
        Me.btnSpeed.Name = "btnSpeed"
        Me.btnSpeed.Size = New System.Drawing.Size(47, 21)
        Me.btnSpeed.TabIndex = 2
        Me.btnSpeed.Text = "Speed"
        Me.btnSpeed.UseVisualStyleBackColor = True
        '
        'btnModel
        '
        Me.btnModel.Location = New System.Drawing.Point(38, 23)
        Me.btnModel.Name = "btnModel"
        Me.btnModel.Size = New System.Drawing.Size(47, 21)
        Me.btnModel.TabIndex = 0
        Me.btnModel.Text = "Model"
        Me.btnModel.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(101, 10)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(234, 13)
        Me.Label23.TabIndex = 65
        Me.Label23.Text = "Click button to lock Model, Speed, or Port Angle"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(456, 116)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(97, 13)
        Me.Label45.TabIndex = 64
        Me.Label45.Text = "Coolant Flow Rate:"
        '
        'cboCoolingWaterFlowUOM
        '
        Me.cboCoolingWaterFlowUOM.FormattingEnabled = True
        Me.cboCoolingWaterFlowUOM.Location = New System.Drawing.Point(640, 113)
        Me.cboCoolingWaterFlowUOM.Name = "cboCoolingWaterFlowUOM"
        Me.cboCoolingWaterFlowUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboCoolingWaterFlowUOM.TabIndex = 11
        '
        'lblCoolingWaterFlow
        '
        Me.lblCoolingWaterFlow.Location = New System.Drawing.Point(559, 116)
        Me.lblCoolingWaterFlow.Name = "lblCoolingWaterFlow"
        Me.lblCoolingWaterFlow.Size = New System.Drawing.Size(70, 13)
        Me.lblCoolingWaterFlow.TabIndex = 11
        Me.lblCoolingWaterFlow.Text = "CWF"
        Me.lblCoolingWaterFlow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(485, 92)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(68, 13)
        Me.Label43.TabIndex = 61
        Me.Label43.Text = "Jacket Heat:"
        '
        'cboJacketHeatUOM
        '
        Me.cboJacketHeatUOM.FormattingEnabled = True
        Me.cboJacketHeatUOM.Location = New System.Drawing.Point(640, 89)
        Me.cboJacketHeatUOM.Name = "cboJacketHeatUOM"
        Me.cboJacketHeatUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboJacketHeatUOM.TabIndex = 10
        '
        'lblJacketHeat
        '
        Me.lblJacketHeat.Location = New System.Drawing.Point(559, 92)
        Me.lblJacketHeat.Name = "lblJacketHeat"
        Me.lblJacketHeat.Size = New System.Drawing.Size(70, 13)
        Me.lblJacketHeat.TabIndex = 10
        Me.lblJacketHeat.Text = "Jacket Heat"
        Me.lblJacketHeat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(465, 67)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(88, 13)
        Me.Label41.TabIndex = 58
        Me.Label41.Text = "Discharge Temp:"
        '
        'cboDischargeTempUOM
        '
        Me.cboDischargeTempUOM.FormattingEnabled = True
        Me.cboDischargeTempUOM.Location = New System.Drawing.Point(640, 64)
        Me.cboDischargeTempUOM.Name = "cboDischargeTempUOM"
        Me.cboDischargeTempUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboDischargeTempUOM.TabIndex = 9
        '
        'lblDischargeTemp
        '
        Me.lblDischargeTemp.Location = New System.Drawing.Point(559, 67)
        Me.lblDischargeTemp.Name = "lblDischargeTemp"
        Me.lblDischargeTemp.Size = New System.Drawing.Size(70, 13)
        Me.lblDischargeTemp.TabIndex = 9
        Me.lblDischargeTemp.Text = "Dischg Temp"
        Me.lblDischargeTemp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(27, 113)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(86, 13)
        Me.Label39.TabIndex = 55
        Me.Label39.Text = "Required Power:"
        '
        'cboRequiredHPUOM
        '
        Me.cboRequiredHPUOM.FormattingEnabled = True
        Me.cboRequiredHPUOM.Location = New System.Drawing.Point(213, 110)
        Me.cboRequiredHPUOM.Name = "cboRequiredHPUOM"
        Me.cboRequiredHPUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboRequiredHPUOM.TabIndex = 8
        '
        'lblRequiredHP
        '
        Me.lblRequiredHP.Location = New System.Drawing.Point(119, 113)
        Me.lblRequiredHP.Name = "lblRequiredHP"
        Me.lblRequiredHP.Size = New System.Drawing.Size(88, 13)
        Me.lblRequiredHP.TabIndex = 6
        Me.lblRequiredHP.Text = "Req HP"
        Me.lblRequiredHP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(34, 89)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(79, 13)
        Me.Label37.TabIndex = 52
        Me.Label37.Text = "Pressure Ratio:"
        '
        'lblPressureRatio
        '
        Me.lblPressureRatio.Location = New System.Drawing.Point(119, 89)
        Me.lblPressureRatio.Name = "lblPressureRatio"
        Me.lblPressureRatio.Size = New System.Drawing.Size(88, 13)
        Me.lblPressureRatio.TabIndex = 5
        Me.lblPressureRatio.Text = "Pres Ratio"
        Me.lblPressureRatio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(6, 64)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(106, 13)
        Me.Label36.TabIndex = 49
        Me.Label36.Text = "Achieved Flow Rate:"
        '
        'cboActInletVolumeUOM
        '
        Me.cboActInletVolumeUOM.FormattingEnabled = True
        Me.cboActInletVolumeUOM.Location = New System.Drawing.Point(213, 61)
        Me.cboActInletVolumeUOM.Name = "cboActInletVolumeUOM"
        Me.cboActInletVolumeUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboActInletVolumeUOM.TabIndex = 7
        '
        'lblActInletVolume
        '
        Me.lblActInletVolume.Location = New System.Drawing.Point(119, 61)
        Me.lblActInletVolume.Name = "lblActInletVolume"
        Me.lblActInletVolume.Size = New System.Drawing.Size(88, 18)
        Me.lblActInletVolume.TabIndex = 4
        Me.lblActInletVolume.Text = "Act Inlet Vol"
        Me.lblActInletVolume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(304, 26)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(31, 13)
        Me.Label33.TabIndex = 44
        Me.Label33.Text = "RPM"
        '
        'txtSpeed
        '
        Me.txtSpeed.Location = New System.Drawing.Point(236, 23)
        Me.txtSpeed.Name = "txtSpeed"
        Me.txtSpeed.Size = New System.Drawing.Size(62, 20)
        Me.txtSpeed.TabIndex = 3
        Me.txtSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboModel
        '
        Me.cboModel.FormattingEnabled = True
        Me.cboModel.Location = New System.Drawing.Point(91, 23)
        Me.cboModel.Name = "cboModel"
        Me.cboModel.Size = New System.Drawing.Size(78, 21)
        Me.cboModel.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.cboCoolingMedia)
        Me.GroupBox1.Controls.Add(Me.Label76)
        Me.GroupBox1.Controls.Add(Me.cboCoolingWaterTempOutUOM)
        Me.GroupBox1.Controls.Add(Me.txtCoolingWaterTempOut)
        Me.GroupBox1.Controls.Add(Me.Label73)
        Me.GroupBox1.Controls.Add(Me.lblVolumeDetail)
        Me.GroupBox1.Controls.Add(Me.GroupBox31)
        Me.GroupBox1.Controls.Add(Me.txtModelUsage)
        Me.GroupBox1.Controls.Add(Me.Label61)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.cboCoolingWaterTempInUOM)
        Me.GroupBox1.Controls.Add(Me.txtCoolingWaterTempIn)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.cboVolumeUOM)
        Me.GroupBox1.Controls.Add(Me.txtVolume)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.cboDischgPressureUOM)
        Me.GroupBox1.Controls.Add(Me.txtDischgPressure)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.cboInletPressureUOM)
        Me.GroupBox1.Controls.Add(Me.txtInletPressure)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.cboAtmPressureUOM)
        Me.GroupBox1.Controls.Add(Me.txtAtmPressure)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.cboElevationUOM)
        Me.GroupBox1.Controls.Add(Me.txtElevation)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.cboInletTempUOM)
        Me.GroupBox1.Controls.Add(Me.txtInletTemp)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(762, 313)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Conditions"
        '
        'cboCoolingMedia
        '
        Me.cboCoolingMedia.FormattingEnabled = True
        Me.cboCoolingMedia.Location = New System.Drawing.Point(120, 283)
        Me.cboCoolingMedia.Name = "cboCoolingMedia"
        Me.cboCoolingMedia.Size = New System.Drawing.Size(146, 21)
        Me.cboCoolingMedia.TabIndex = 18
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(37, 286)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(77, 13)
        Me.Label76.TabIndex = 51
        Me.Label76.Text = "Cooling Media:"
        '
        'cboCoolingWaterTempOutUOM
        '
        Me.cboCoolingWaterTempOutUOM.FormattingEnabled = True
        Me.cboCoolingWaterTempOutUOM.Location = New System.Drawing.Point(188, 256)
        Me.cboCoolingWaterTempOutUOM.Name = "cboCoolingWaterTempOutUOM"
        Me.cboCoolingWaterTempOutUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboCoolingWaterTempOutUOM.TabIndex = 17
        '
        'txtCoolingWaterTempOut
        '
        Me.txtCoolingWaterTempOut.Location = New System.Drawing.Point(120, 257)
        Me.txtCoolingWaterTempOut.Name = "txtCoolingWaterTempOut"
        Me.txtCoolingWaterTempOut.Size = New System.Drawing.Size(62, 20)
        Me.txtCoolingWaterTempOut.TabIndex = 16
        Me.txtCoolingWaterTempOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(18, 260)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(96, 13)
        Me.Label73.TabIndex = 48
        Me.Label73.Text = "Coolant Out Temp:"
        '
        'lblVolumeDetail
        '
        Me.lblVolumeDetail.AutoSize = True
        Me.lblVolumeDetail.Location = New System.Drawing.Point(278, 208)
        Me.lblVolumeDetail.Name = "lblVolumeDetail"
        Me.lblVolumeDetail.Size = New System.Drawing.Size(99, 13)
        Me.lblVolumeDetail.TabIndex = 45
        Me.lblVolumeDetail.Text = "Temp and Pressure"
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.chkGasesEntered)
        Me.GroupBox31.Controls.Add(Me.txtMW)
        Me.GroupBox31.Controls.Add(Me.txtGasDescription)
        Me.GroupBox31.Controls.Add(Me.Label10)
        Me.GroupBox31.Controls.Add(Me.txtPctSaturation)
        Me.GroupBox31.Controls.Add(Me.Label12)
        Me.GroupBox31.Controls.Add(Me.Label22)
        Me.GroupBox31.Controls.Add(Me.txtSpecificGravity)
        Me.GroupBox31.Controls.Add(Me.btnGasAnalysisSingle)
        Me.GroupBox31.Controls.Add(Me.Label13)
        Me.GroupBox31.Controls.Add(Me.Label14)
        Me.GroupBox31.Controls.Add(Me.txtKValue)
        Me.GroupBox31.Location = New System.Drawing.Point(17, 13)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(556, 58)
        Me.GroupBox31.TabIndex = 0
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "Gases"
        '
        'chkGasesEntered
        '
        Me.chkGasesEntered.AutoSize = True
        Me.chkGasesEntered.Location = New System.Drawing.Point(415, 14)
        Me.chkGasesEntered.Name = "chkGasesEntered"
        Me.chkGasesEntered.Size = New System.Drawing.Size(86, 17)
        Me.chkGasesEntered.TabIndex = 2
        Me.chkGasesEntered.Text = "Gas Analysis"
        Me.chkGasesEntered.UseVisualStyleBackColor = True
        '
        'txtMW
        '
        Me.txtMW.Location = New System.Drawing.Point(214, 34)
        Me.txtMW.Name = "txtMW"
        Me.txtMW.Size = New System.Drawing.Size(62, 20)
        Me.txtMW.TabIndex = 4
        Me.txtMW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGasDescription
        '
        Me.txtGasDescription.Location = New System.Drawing.Point(103, 12)
        Me.txtGasDescription.Name = "txtGasDescription"
        Me.txtGasDescription.Size = New System.Drawing.Size(217, 20)
        Me.txtGasDescription.TabIndex = 0
        Me.txtGasDescription.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Gas Description:"
        '
        'txtPctSaturation
        '
        Me.txtPctSaturation.Location = New System.Drawing.Point(473, 33)
        Me.txtPctSaturation.Name = "txtPctSaturation"
        Me.txtPctSaturation.ReadOnly = True
        Me.txtPctSaturation.Size = New System.Drawing.Size(62, 20)
        Me.txtPctSaturation.TabIndex = 19
        Me.txtPctSaturation.TabStop = False
        Me.txtPctSaturation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 37)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Specific Gravity:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(398, 36)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(69, 13)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "% Saturation:"
        '
        'txtSpecificGravity
        '
        Me.txtSpecificGravity.Location = New System.Drawing.Point(103, 34)
        Me.txtSpecificGravity.Name = "txtSpecificGravity"
        Me.txtSpecificGravity.Size = New System.Drawing.Size(62, 20)
        Me.txtSpecificGravity.TabIndex = 3
        Me.txtSpecificGravity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnGasAnalysisSingle
        '
        Me.btnGasAnalysisSingle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGasAnalysisSingle.Location = New System.Drawing.Point(326, 10)
        Me.btnGasAnalysisSingle.Name = "btnGasAnalysisSingle"
        Me.btnGasAnalysisSingle.Size = New System.Drawing.Size(75, 23)
        Me.btnGasAnalysisSingle.TabIndex = 1
        Me.btnGasAnalysisSingle.Text = "Analysis"
        Me.btnGasAnalysisSingle.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(178, 37)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(30, 13)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "MW:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(281, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Cp/Cv:"
        '
        'txtKValue
        '
        Me.txtKValue.Location = New System.Drawing.Point(325, 33)
        Me.txtKValue.Name = "txtKValue"
        Me.txtKValue.Size = New System.Drawing.Size(62, 20)
        Me.txtKValue.TabIndex = 5
        Me.txtKValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtModelUsage
        '
        Me.txtModelUsage.Location = New System.Drawing.Point(581, 88)
        Me.txtModelUsage.Name = "txtModelUsage"
        Me.txtModelUsage.Size = New System.Drawing.Size(89, 20)
        Me.txtModelUsage.TabIndex = 21
        Me.txtModelUsage.Visible = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
