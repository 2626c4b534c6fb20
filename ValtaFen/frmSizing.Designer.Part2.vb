Partial Class frmSizing
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(534, 91)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(41, 13)
        Me.Label61.TabIndex = 44
        Me.Label61.Text = "Usage:"
        Me.Label61.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnPic)
        Me.GroupBox6.Controls.Add(Me.lblSheaveToEndUOM)
        Me.GroupBox6.Controls.Add(Me.lblHubWidthUOM)
        Me.GroupBox6.Controls.Add(Me.lblSheaveDiameterUOM)
        Me.GroupBox6.Controls.Add(Me.txtSheaveToEnd)
        Me.GroupBox6.Controls.Add(Me.lblSheaveToEnd)
        Me.GroupBox6.Controls.Add(Me.cboDriveSide)
        Me.GroupBox6.Controls.Add(Me.lblDriveSide)
        Me.GroupBox6.Controls.Add(Me.txtHubWidth)
        Me.GroupBox6.Controls.Add(Me.lblHubWidth)
        Me.GroupBox6.Controls.Add(Me.txtSheaveDiameter)
        Me.GroupBox6.Controls.Add(Me.lblSheaveDiameter)
        Me.GroupBox6.Controls.Add(Me.rdoDriveVBelt)
        Me.GroupBox6.Controls.Add(Me.rdoDriveDirect)
        Me.GroupBox6.Location = New System.Drawing.Point(413, 135)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(278, 116)
        Me.GroupBox6.TabIndex = 20
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Drive Type"
        '
        'btnPic
        '
        Me.btnPic.Location = New System.Drawing.Point(10, 70)
        Me.btnPic.Name = "btnPic"
        Me.btnPic.Size = New System.Drawing.Size(61, 37)
        Me.btnPic.TabIndex = 2
        Me.btnPic.Text = "V-belt Example"
        Me.btnPic.UseVisualStyleBackColor = True
        '
        'lblSheaveToEndUOM
        '
        Me.lblSheaveToEndUOM.AutoSize = True
        Me.lblSheaveToEndUOM.Location = New System.Drawing.Point(242, 87)
        Me.lblSheaveToEndUOM.Name = "lblSheaveToEndUOM"
        Me.lblSheaveToEndUOM.Size = New System.Drawing.Size(15, 13)
        Me.lblSheaveToEndUOM.TabIndex = 44
        Me.lblSheaveToEndUOM.Text = "in"
        '
        'lblHubWidthUOM
        '
        Me.lblHubWidthUOM.AutoSize = True
        Me.lblHubWidthUOM.Location = New System.Drawing.Point(242, 39)
        Me.lblHubWidthUOM.Name = "lblHubWidthUOM"
        Me.lblHubWidthUOM.Size = New System.Drawing.Size(15, 13)
        Me.lblHubWidthUOM.TabIndex = 43
        Me.lblHubWidthUOM.Text = "in"
        '
        'lblSheaveDiameterUOM
        '
        Me.lblSheaveDiameterUOM.AutoSize = True
        Me.lblSheaveDiameterUOM.Location = New System.Drawing.Point(242, 17)
        Me.lblSheaveDiameterUOM.Name = "lblSheaveDiameterUOM"
        Me.lblSheaveDiameterUOM.Size = New System.Drawing.Size(15, 13)
        Me.lblSheaveDiameterUOM.TabIndex = 42
        Me.lblSheaveDiameterUOM.Text = "in"
        '
        'txtSheaveToEnd
        '
        Me.txtSheaveToEnd.Location = New System.Drawing.Point(178, 84)
        Me.txtSheaveToEnd.Name = "txtSheaveToEnd"
        Me.txtSheaveToEnd.Size = New System.Drawing.Size(62, 20)
        Me.txtSheaveToEnd.TabIndex = 6
        Me.txtSheaveToEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSheaveToEnd
        '
        Me.lblSheaveToEnd.AutoSize = True
        Me.lblSheaveToEnd.Location = New System.Drawing.Point(87, 87)
        Me.lblSheaveToEnd.Name = "lblSheaveToEnd"
        Me.lblSheaveToEnd.Size = New System.Drawing.Size(85, 13)
        Me.lblSheaveToEnd.TabIndex = 40
        Me.lblSheaveToEnd.Text = "Sheave To End:"
        '
        'cboDriveSide
        '
        Me.cboDriveSide.FormattingEnabled = True
        Me.cboDriveSide.Location = New System.Drawing.Point(178, 59)
        Me.cboDriveSide.Name = "cboDriveSide"
        Me.cboDriveSide.Size = New System.Drawing.Size(79, 21)
        Me.cboDriveSide.TabIndex = 5
        '
        'lblDriveSide
        '
        Me.lblDriveSide.AutoSize = True
        Me.lblDriveSide.Location = New System.Drawing.Point(113, 62)
        Me.lblDriveSide.Name = "lblDriveSide"
        Me.lblDriveSide.Size = New System.Drawing.Size(59, 13)
        Me.lblDriveSide.TabIndex = 24
        Me.lblDriveSide.Text = "Drive Side:"
        '
        'txtHubWidth
        '
        Me.txtHubWidth.Location = New System.Drawing.Point(178, 36)
        Me.txtHubWidth.Name = "txtHubWidth"
        Me.txtHubWidth.Size = New System.Drawing.Size(62, 20)
        Me.txtHubWidth.TabIndex = 4
        Me.txtHubWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHubWidth
        '
        Me.lblHubWidth.AutoSize = True
        Me.lblHubWidth.Location = New System.Drawing.Point(94, 39)
        Me.lblHubWidth.Name = "lblHubWidth"
        Me.lblHubWidth.Size = New System.Drawing.Size(78, 13)
        Me.lblHubWidth.TabIndex = 22
        Me.lblHubWidth.Text = "Sheave Width:"
        '
        'txtSheaveDiameter
        '
        Me.txtSheaveDiameter.Location = New System.Drawing.Point(178, 13)
        Me.txtSheaveDiameter.Name = "txtSheaveDiameter"
        Me.txtSheaveDiameter.Size = New System.Drawing.Size(62, 20)
        Me.txtSheaveDiameter.TabIndex = 3
        Me.txtSheaveDiameter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSheaveDiameter
        '
        Me.lblSheaveDiameter.AutoSize = True
        Me.lblSheaveDiameter.Location = New System.Drawing.Point(106, 16)
        Me.lblSheaveDiameter.Name = "lblSheaveDiameter"
        Me.lblSheaveDiameter.Size = New System.Drawing.Size(66, 13)
        Me.lblSheaveDiameter.TabIndex = 20
        Me.lblSheaveDiameter.Text = "Sheave Dia:"
        '
        'rdoDriveVBelt
        '
        Me.rdoDriveVBelt.AutoSize = True
        Me.rdoDriveVBelt.Location = New System.Drawing.Point(6, 47)
        Me.rdoDriveVBelt.Name = "rdoDriveVBelt"
        Me.rdoDriveVBelt.Size = New System.Drawing.Size(53, 17)
        Me.rdoDriveVBelt.TabIndex = 1
        Me.rdoDriveVBelt.TabStop = True
        Me.rdoDriveVBelt.Text = "V-Belt"
        Me.rdoDriveVBelt.UseVisualStyleBackColor = True
        '
        'rdoDriveDirect
        '
        Me.rdoDriveDirect.AutoSize = True
        Me.rdoDriveDirect.Location = New System.Drawing.Point(6, 24)
        Me.rdoDriveDirect.Name = "rdoDriveDirect"
        Me.rdoDriveDirect.Size = New System.Drawing.Size(53, 17)
        Me.rdoDriveDirect.TabIndex = 0
        Me.rdoDriveDirect.TabStop = True
        Me.rdoDriveDirect.Text = "Direct"
        Me.rdoDriveDirect.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cboUOM)
        Me.GroupBox4.Location = New System.Drawing.Point(281, 75)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(224, 54)
        Me.GroupBox4.TabIndex = 19
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "UOM"
        '
        'cboUOM
        '
        Me.cboUOM.FormattingEnabled = True
        Me.cboUOM.Location = New System.Drawing.Point(11, 22)
        Me.cboUOM.Name = "cboUOM"
        Me.cboUOM.Size = New System.Drawing.Size(199, 21)
        Me.cboUOM.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rdoDischgPressureGauge)
        Me.GroupBox3.Controls.Add(Me.rdoDischgPressureAbs)
        Me.GroupBox3.Location = New System.Drawing.Point(281, 171)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(117, 30)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        '
        'rdoDischgPressureGauge
        '
        Me.rdoDischgPressureGauge.AutoSize = True
        Me.rdoDischgPressureGauge.Location = New System.Drawing.Point(56, 8)
        Me.rdoDischgPressureGauge.Name = "rdoDischgPressureGauge"
        Me.rdoDischgPressureGauge.Size = New System.Drawing.Size(57, 17)
        Me.rdoDischgPressureGauge.TabIndex = 1
        Me.rdoDischgPressureGauge.TabStop = True
        Me.rdoDischgPressureGauge.Text = "Gauge"
        Me.rdoDischgPressureGauge.UseVisualStyleBackColor = True
        '
        'rdoDischgPressureAbs
        '
        Me.rdoDischgPressureAbs.AutoSize = True
        Me.rdoDischgPressureAbs.Location = New System.Drawing.Point(6, 8)
        Me.rdoDischgPressureAbs.Name = "rdoDischgPressureAbs"
        Me.rdoDischgPressureAbs.Size = New System.Drawing.Size(43, 17)
        Me.rdoDischgPressureAbs.TabIndex = 0
        Me.rdoDischgPressureAbs.TabStop = True
        Me.rdoDischgPressureAbs.Text = "Abs"
        Me.rdoDischgPressureAbs.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdoInletPressureGauge)
        Me.GroupBox2.Controls.Add(Me.rdoInletPressureAbs)
        Me.GroupBox2.Location = New System.Drawing.Point(281, 142)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(117, 30)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        '
        'rdoInletPressureGauge
        '
        Me.rdoInletPressureGauge.AutoSize = True
        Me.rdoInletPressureGauge.Location = New System.Drawing.Point(56, 8)
        Me.rdoInletPressureGauge.Name = "rdoInletPressureGauge"
        Me.rdoInletPressureGauge.Size = New System.Drawing.Size(57, 17)
        Me.rdoInletPressureGauge.TabIndex = 1
        Me.rdoInletPressureGauge.TabStop = True
        Me.rdoInletPressureGauge.Text = "Gauge"
        Me.rdoInletPressureGauge.UseVisualStyleBackColor = True
        '
        'rdoInletPressureAbs
        '
        Me.rdoInletPressureAbs.AutoSize = True
        Me.rdoInletPressureAbs.Location = New System.Drawing.Point(6, 8)
        Me.rdoInletPressureAbs.Name = "rdoInletPressureAbs"
        Me.rdoInletPressureAbs.Size = New System.Drawing.Size(43, 17)
        Me.rdoInletPressureAbs.TabIndex = 0
        Me.rdoInletPressureAbs.TabStop = True
        Me.rdoInletPressureAbs.Text = "Abs"
        Me.rdoInletPressureAbs.UseVisualStyleBackColor = True
        '
        'cboCoolingWaterTempInUOM
        '
        Me.cboCoolingWaterTempInUOM.FormattingEnabled = True
        Me.cboCoolingWaterTempInUOM.Location = New System.Drawing.Point(188, 230)
        Me.cboCoolingWaterTempInUOM.Name = "cboCoolingWaterTempInUOM"
        Me.cboCoolingWaterTempInUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboCoolingWaterTempInUOM.TabIndex = 15
        '
        'txtCoolingWaterTempIn
        '
        Me.txtCoolingWaterTempIn.Location = New System.Drawing.Point(120, 231)
        Me.txtCoolingWaterTempIn.Name = "txtCoolingWaterTempIn"
        Me.txtCoolingWaterTempIn.Size = New System.Drawing.Size(62, 20)
        Me.txtCoolingWaterTempIn.TabIndex = 14
        Me.txtCoolingWaterTempIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(26, 233)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(88, 13)
        Me.Label21.TabIndex = 36
        Me.Label21.Text = "Coolant In Temp:"
        '
        'cboVolumeUOM
        '
        Me.cboVolumeUOM.FormattingEnabled = True
        Me.cboVolumeUOM.Location = New System.Drawing.Point(188, 203)
        Me.cboVolumeUOM.Name = "cboVolumeUOM"
        Me.cboVolumeUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboVolumeUOM.TabIndex = 13
        '
        'txtVolume
        '
        Me.txtVolume.Location = New System.Drawing.Point(120, 205)
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(62, 20)
        Me.txtVolume.TabIndex = 12
        Me.txtVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 208)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(104, 13)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "Required Flow Rate:"
        '
        'cboDischgPressureUOM
        '
        Me.cboDischgPressureUOM.FormattingEnabled = True
        Me.cboDischgPressureUOM.Location = New System.Drawing.Point(188, 177)
        Me.cboDischgPressureUOM.Name = "cboDischgPressureUOM"
        Me.cboDischgPressureUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboDischgPressureUOM.TabIndex = 10
        '
        'txtDischgPressure
        '
        Me.txtDischgPressure.Location = New System.Drawing.Point(120, 179)
        Me.txtDischgPressure.Name = "txtDischgPressure"
        Me.txtDischgPressure.Size = New System.Drawing.Size(62, 20)
        Me.txtDischgPressure.TabIndex = 9
        Me.txtDischgPressure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(27, 182)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(87, 13)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "Dischg Pressure:"
        '
        'cboInletPressureUOM
        '
        Me.cboInletPressureUOM.FormattingEnabled = True
        Me.cboInletPressureUOM.Location = New System.Drawing.Point(188, 151)
        Me.cboInletPressureUOM.Name = "cboInletPressureUOM"
        Me.cboInletPressureUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboInletPressureUOM.TabIndex = 7
        '
        'txtInletPressure
        '
        Me.txtInletPressure.Location = New System.Drawing.Point(120, 153)
        Me.txtInletPressure.Name = "txtInletPressure"
        Me.txtInletPressure.Size = New System.Drawing.Size(62, 20)
        Me.txtInletPressure.TabIndex = 6
        Me.txtInletPressure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(40, 156)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 13)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "Inlet Pressure:"
        '
        'cboAtmPressureUOM
        '
        Me.cboAtmPressureUOM.FormattingEnabled = True
        Me.cboAtmPressureUOM.Location = New System.Drawing.Point(188, 125)
        Me.cboAtmPressureUOM.Name = "cboAtmPressureUOM"
        Me.cboAtmPressureUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboAtmPressureUOM.TabIndex = 5
        '
        'txtAtmPressure
        '
        Me.txtAtmPressure.Location = New System.Drawing.Point(120, 127)
        Me.txtAtmPressure.Name = "txtAtmPressure"
        Me.txtAtmPressure.Size = New System.Drawing.Size(62, 20)
        Me.txtAtmPressure.TabIndex = 4
        Me.txtAtmPressure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(42, 128)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 13)
        Me.Label17.TabIndex = 24
        Me.Label17.Text = "Atm Pressure:"
        '
        'cboElevationUOM
        '
        Me.cboElevationUOM.FormattingEnabled = True
        Me.cboElevationUOM.Location = New System.Drawing.Point(188, 99)
        Me.cboElevationUOM.Name = "cboElevationUOM"
        Me.cboElevationUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboElevationUOM.TabIndex = 3
        '
        'txtElevation
        '
        Me.txtElevation.Location = New System.Drawing.Point(120, 101)
        Me.txtElevation.Name = "txtElevation"
        Me.txtElevation.Size = New System.Drawing.Size(62, 20)
        Me.txtElevation.TabIndex = 2
        Me.txtElevation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(60, 104)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 13)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Elevation:"
        '
        'cboInletTempUOM
        '
        Me.cboInletTempUOM.FormattingEnabled = True
        Me.cboInletTempUOM.Location = New System.Drawing.Point(188, 74)
        Me.cboInletTempUOM.Name = "cboInletTempUOM"
        Me.cboInletTempUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboInletTempUOM.TabIndex = 1
        '
        'txtInletTemp
        '
        Me.txtInletTemp.Location = New System.Drawing.Point(120, 75)
        Me.txtInletTemp.Name = "txtInletTemp"
        Me.txtInletTemp.Size = New System.Drawing.Size(62, 20)
        Me.txtInletTemp.TabIndex = 0
        Me.txtInletTemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(21, 78)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(93, 13)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Inlet Temperature:"
        '
        'tab2StageCombined
        '
        Me.tab2StageCombined.BackColor = System.Drawing.SystemColors.Control
        Me.tab2StageCombined.Controls.Add(Me.GroupBox14)
        Me.tab2StageCombined.Controls.Add(Me.GroupBox5)
        Me.tab2StageCombined.Location = New System.Drawing.Point(4, 22)
        Me.tab2StageCombined.Name = "tab2StageCombined"
        Me.tab2StageCombined.Padding = New System.Windows.Forms.Padding(3)
        Me.tab2StageCombined.Size = New System.Drawing.Size(800, 652)
        Me.tab2StageCombined.TabIndex = 1
        Me.tab2StageCombined.Text = "2-Stage (Combined)"
        '
        'GroupBox14
        '
        Me.GroupBox14.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.GroupBox14.Controls.Add(Me.lblTotalOpTorqueUOM2c)
        Me.GroupBox14.Controls.Add(Me.lblFirstStageInletVolumeDetail)
        Me.GroupBox14.Controls.Add(Me.lblTotalOpTorque2c)
        Me.GroupBox14.Controls.Add(Me.Label47)
        Me.GroupBox14.Controls.Add(Me.Label60)
        Me.GroupBox14.Controls.Add(Me.cboTotalCoolingWaterFlowUOM2c)
        Me.GroupBox14.Controls.Add(Me.lblTotalCoolingWaterFlow2c)
        Me.GroupBox14.Controls.Add(Me.Label62)
        Me.GroupBox14.Controls.Add(Me.cboHighestJacketHeatUOM2c)
        Me.GroupBox14.Controls.Add(Me.lblHighestJacketHeat2c)
        Me.GroupBox14.Controls.Add(Me.Label64)
        Me.GroupBox14.Controls.Add(Me.cboSecondStageDischgTempUOM2c)
        Me.GroupBox14.Controls.Add(Me.lblSecondStageDischgTemp)
        Me.GroupBox14.Controls.Add(Me.Label66)
        Me.GroupBox14.Controls.Add(Me.cboTotalHPRequiredUOM2c)
        Me.GroupBox14.Controls.Add(Me.lblTotalHPRequired2c)
        Me.GroupBox14.Controls.Add(Me.Label68)
        Me.GroupBox14.Controls.Add(Me.lblGreatestPressureRatio2c)
        Me.GroupBox14.Controls.Add(Me.Label70)
        Me.GroupBox14.Controls.Add(Me.cboFirstStageInletVolumeUOM2c)
        Me.GroupBox14.Controls.Add(Me.lblFirstStageInletVolume2c)
        Me.GroupBox14.Location = New System.Drawing.Point(14, 379)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(760, 127)
        Me.GroupBox14.TabIndex = 1
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Expected Overall Performance"
        '
        'lblTotalOpTorqueUOM2c
        '
        Me.lblTotalOpTorqueUOM2c.AutoSize = True
        Me.lblTotalOpTorqueUOM2c.Location = New System.Drawing.Point(207, 96)
        Me.lblTotalOpTorqueUOM2c.Name = "lblTotalOpTorqueUOM2c"
        Me.lblTotalOpTorqueUOM2c.Size = New System.Drawing.Size(24, 13)
        Me.lblTotalOpTorqueUOM2c.TabIndex = 69
        Me.lblTotalOpTorqueUOM2c.Text = "lft-ft"
        '
        'lblFirstStageInletVolumeDetail
        '
        Me.lblFirstStageInletVolumeDetail.AutoSize = True
        Me.lblFirstStageInletVolumeDetail.Location = New System.Drawing.Point(293, 22)
        Me.lblFirstStageInletVolumeDetail.Name = "lblFirstStageInletVolumeDetail"
        Me.lblFirstStageInletVolumeDetail.Size = New System.Drawing.Size(94, 13)
        Me.lblFirstStageInletVolumeDetail.TabIndex = 68
        Me.lblFirstStageInletVolumeDetail.Text = "temp and pressure"
        '
        'lblTotalOpTorque2c
        '
        Me.lblTotalOpTorque2c.Location = New System.Drawing.Point(136, 96)
        Me.lblTotalOpTorque2c.Name = "lblTotalOpTorque2c"
        Me.lblTotalOpTorque2c.Size = New System.Drawing.Size(65, 13)
        Me.lblTotalOpTorque2c.TabIndex = 66
        Me.lblTotalOpTorque2c.Text = "Op Torque"
        Me.lblTotalOpTorque2c.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(10, 96)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(120, 13)
        Me.Label47.TabIndex = 65
        Me.Label47.Text = "Total Operating Torque:"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(438, 96)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(124, 13)
        Me.Label60.TabIndex = 64
        Me.Label60.Text = "Total Coolant Flow Rate:"
        '
        'cboTotalCoolingWaterFlowUOM2c
        '
        Me.cboTotalCoolingWaterFlowUOM2c.FormattingEnabled = True
        Me.cboTotalCoolingWaterFlowUOM2c.Location = New System.Drawing.Point(654, 93)
        Me.cboTotalCoolingWaterFlowUOM2c.Name = "cboTotalCoolingWaterFlowUOM2c"
        Me.cboTotalCoolingWaterFlowUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboTotalCoolingWaterFlowUOM2c.TabIndex = 4
        '
        'lblTotalCoolingWaterFlow2c
        '
        Me.lblTotalCoolingWaterFlow2c.Location = New System.Drawing.Point(573, 96)
        Me.lblTotalCoolingWaterFlow2c.Name = "lblTotalCoolingWaterFlow2c"
        Me.lblTotalCoolingWaterFlow2c.Size = New System.Drawing.Size(70, 13)
        Me.lblTotalCoolingWaterFlow2c.TabIndex = 62
        Me.lblTotalCoolingWaterFlow2c.Text = "CWF"
        Me.lblTotalCoolingWaterFlow2c.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(472, 72)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(95, 13)
        Me.Label62.TabIndex = 61
        Me.Label62.Text = "Total Jacket Heat:"
        '
        'cboHighestJacketHeatUOM2c
        '
        Me.cboHighestJacketHeatUOM2c.FormattingEnabled = True
        Me.cboHighestJacketHeatUOM2c.Location = New System.Drawing.Point(654, 69)
        Me.cboHighestJacketHeatUOM2c.Name = "cboHighestJacketHeatUOM2c"
        Me.cboHighestJacketHeatUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboHighestJacketHeatUOM2c.TabIndex = 3
        '
        'lblHighestJacketHeat2c
        '
        Me.lblHighestJacketHeat2c.Location = New System.Drawing.Point(573, 72)
        Me.lblHighestJacketHeat2c.Name = "lblHighestJacketHeat2c"
        Me.lblHighestJacketHeat2c.Size = New System.Drawing.Size(70, 13)
        Me.lblHighestJacketHeat2c.TabIndex = 59
        Me.lblHighestJacketHeat2c.Text = "Jacket Heat"
        Me.lblHighestJacketHeat2c.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(408, 47)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(159, 13)
        Me.Label64.TabIndex = 58
        Me.Label64.Text = "Second Stage Discharge Temp:"
        '
        'cboSecondStageDischgTempUOM2c
        '
        Me.cboSecondStageDischgTempUOM2c.FormattingEnabled = True
        Me.cboSecondStageDischgTempUOM2c.Location = New System.Drawing.Point(654, 44)
        Me.cboSecondStageDischgTempUOM2c.Name = "cboSecondStageDischgTempUOM2c"
        Me.cboSecondStageDischgTempUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboSecondStageDischgTempUOM2c.TabIndex = 2
        '
        'lblSecondStageDischgTemp
        '
        Me.lblSecondStageDischgTemp.Location = New System.Drawing.Point(573, 47)
        Me.lblSecondStageDischgTemp.Name = "lblSecondStageDischgTemp"
        Me.lblSecondStageDischgTemp.Size = New System.Drawing.Size(70, 13)
        Me.lblSecondStageDischgTemp.TabIndex = 56
        Me.lblSecondStageDischgTemp.Text = "Dischg Temp"
        Me.lblSecondStageDischgTemp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(17, 71)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(113, 13)
        Me.Label66.TabIndex = 55
        Me.Label66.Text = "Total Power Required:"
        '
        'cboTotalHPRequiredUOM2c
        '
        Me.cboTotalHPRequiredUOM2c.FormattingEnabled = True
        Me.cboTotalHPRequiredUOM2c.Location = New System.Drawing.Point(209, 68)
        Me.cboTotalHPRequiredUOM2c.Name = "cboTotalHPRequiredUOM2c"
        Me.cboTotalHPRequiredUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboTotalHPRequiredUOM2c.TabIndex = 1
        '
        'lblTotalHPRequired2c
        '
        Me.lblTotalHPRequired2c.Location = New System.Drawing.Point(136, 71)
        Me.lblTotalHPRequired2c.Name = "lblTotalHPRequired2c"
        Me.lblTotalHPRequired2c.Size = New System.Drawing.Size(65, 13)
        Me.lblTotalHPRequired2c.TabIndex = 53
        Me.lblTotalHPRequired2c.Text = "Req HP"
        Me.lblTotalHPRequired2c.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(8, 47)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(122, 13)
        Me.Label68.TabIndex = 52
        Me.Label68.Text = "Greatest Pressure Ratio:"
        '
        'lblGreatestPressureRatio2c
        '
        Me.lblGreatestPressureRatio2c.Location = New System.Drawing.Point(136, 47)
        Me.lblGreatestPressureRatio2c.Name = "lblGreatestPressureRatio2c"
        Me.lblGreatestPressureRatio2c.Size = New System.Drawing.Size(65, 13)
        Me.lblGreatestPressureRatio2c.TabIndex = 50
        Me.lblGreatestPressureRatio2c.Text = "Pres Ratio"
        Me.lblGreatestPressureRatio2c.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(19, 22)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(111, 13)
        Me.Label70.TabIndex = 49
        Me.Label70.Text = "First Stage Flow Rate:"
        '
        'cboFirstStageInletVolumeUOM2c
        '
        Me.cboFirstStageInletVolumeUOM2c.FormattingEnabled = True
        Me.cboFirstStageInletVolumeUOM2c.Location = New System.Drawing.Point(209, 19)
        Me.cboFirstStageInletVolumeUOM2c.Name = "cboFirstStageInletVolumeUOM2c"
        Me.cboFirstStageInletVolumeUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboFirstStageInletVolumeUOM2c.TabIndex = 0
        '
        'lblFirstStageInletVolume2c
        '
        Me.lblFirstStageInletVolume2c.Location = New System.Drawing.Point(136, 22)
        Me.lblFirstStageInletVolume2c.Name = "lblFirstStageInletVolume2c"
        Me.lblFirstStageInletVolume2c.Size = New System.Drawing.Size(65, 13)
        Me.lblFirstStageInletVolume2c.TabIndex = 47
        Me.lblFirstStageInletVolume2c.Text = "1st Stage Inlet Vol"
        Me.lblFirstStageInletVolume2c.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GroupBox5.Controls.Add(Me.cboCoolingMedia2c)
        Me.GroupBox5.Controls.Add(Me.Label79)
        Me.GroupBox5.Controls.Add(Me.cboCoolingWaterTempOutUOM2c)
        Me.GroupBox5.Controls.Add(Me.txtCoolingWaterTempOut2c)
        Me.GroupBox5.Controls.Add(Me.Label77)
        Me.GroupBox5.Controls.Add(Me.lblVolumeUOM2cDetail)
        Me.GroupBox5.Controls.Add(Me.btnPic2)
        Me.GroupBox5.Controls.Add(Me.GroupBox32)
        Me.GroupBox5.Controls.Add(Me.grpStage2DriveType)
        Me.GroupBox5.Controls.Add(Me.grpStage1DriveType)
        Me.GroupBox5.Controls.Add(Me.grpDriveThruStage)
        Me.GroupBox5.Controls.Add(Me.GroupBox10)
        Me.GroupBox5.Controls.Add(Me.lblSheaveToEnd2Stage)
        Me.GroupBox5.Controls.Add(Me.GroupBox9)
        Me.GroupBox5.Controls.Add(Me.lblDriveSide2Stage)
        Me.GroupBox5.Controls.Add(Me.cboFinalDischgPressureUOM2c)
        Me.GroupBox5.Controls.Add(Me.txtFinalDischgPressure)
        Me.GroupBox5.Controls.Add(Me.lblHubWidth2Stage)
        Me.GroupBox5.Controls.Add(Me.Label38)
        Me.GroupBox5.Controls.Add(Me.cboICPressureDropUOM2c)
        Me.GroupBox5.Controls.Add(Me.lblSheaveDiameter2Stage)
        Me.GroupBox5.Controls.Add(Me.txtICPressureDrop)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.cboICDischgTempUOM2c)
        Me.GroupBox5.Controls.Add(Me.txtICDischgTemp2c)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.GroupBox11)
        Me.GroupBox5.Controls.Add(Me.GroupBox13)
        Me.GroupBox5.Controls.Add(Me.cboCoolingWaterTempUOM2c)
        Me.GroupBox5.Controls.Add(Me.txtCoolingWaterTemp2c)
        Me.GroupBox5.Controls.Add(Me.Label48)
        Me.GroupBox5.Controls.Add(Me.cboVolumeUOM2c)
        Me.GroupBox5.Controls.Add(Me.txtVolume2c)
        Me.GroupBox5.Controls.Add(Me.Label49)
        Me.GroupBox5.Controls.Add(Me.cboInletPressureUOM2c)
        Me.GroupBox5.Controls.Add(Me.txtInletPressure2c)
        Me.GroupBox5.Controls.Add(Me.Label51)
        Me.GroupBox5.Controls.Add(Me.cboAtmPressureUOM2c)
        Me.GroupBox5.Controls.Add(Me.txtAtmPressure2c)
        Me.GroupBox5.Controls.Add(Me.Label52)
        Me.GroupBox5.Controls.Add(Me.cboElevationUOM2c)
        Me.GroupBox5.Controls.Add(Me.txtElevation2c)
        Me.GroupBox5.Controls.Add(Me.Label53)
        Me.GroupBox5.Controls.Add(Me.cboInletTempUOM2c)
        Me.GroupBox5.Controls.Add(Me.txtInletTemp2c)
        Me.GroupBox5.Controls.Add(Me.Label54)
        Me.GroupBox5.Controls.Add(Me.txtModelUsage2c)
        Me.GroupBox5.Controls.Add(Me.Label58)
        Me.GroupBox5.Location = New System.Drawing.Point(11, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(760, 367)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Conditions"
        '
        'cboCoolingMedia2c
        '
        Me.cboCoolingMedia2c.FormattingEnabled = True
        Me.cboCoolingMedia2c.Location = New System.Drawing.Point(139, 340)
        Me.cboCoolingMedia2c.Name = "cboCoolingMedia2c"
        Me.cboCoolingMedia2c.Size = New System.Drawing.Size(148, 21)
        Me.cboCoolingMedia2c.TabIndex = 22
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(26, 344)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(77, 13)
        Me.Label79.TabIndex = 57
        Me.Label79.Text = "Cooling Media:"
        '
        'cboCoolingWaterTempOutUOM2c
        '
        Me.cboCoolingWaterTempOutUOM2c.FormattingEnabled = True
        Me.cboCoolingWaterTempOutUOM2c.Location = New System.Drawing.Point(209, 314)
        Me.cboCoolingWaterTempOutUOM2c.Name = "cboCoolingWaterTempOutUOM2c"
        Me.cboCoolingWaterTempOutUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboCoolingWaterTempOutUOM2c.TabIndex = 21
        '
        'txtCoolingWaterTempOut2c
        '
        Me.txtCoolingWaterTempOut2c.Location = New System.Drawing.Point(139, 315)
        Me.txtCoolingWaterTempOut2c.Name = "txtCoolingWaterTempOut2c"
        Me.txtCoolingWaterTempOut2c.Size = New System.Drawing.Size(62, 20)
        Me.txtCoolingWaterTempOut2c.TabIndex = 20
        Me.txtCoolingWaterTempOut2c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(26, 318)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(96, 13)
        Me.Label77.TabIndex = 54
        Me.Label77.Text = "Coolant Out Temp:"
        '
        'lblVolumeUOM2cDetail
        '
        Me.lblVolumeUOM2cDetail.AutoSize = True
        Me.lblVolumeUOM2cDetail.Location = New System.Drawing.Point(293, 264)
        Me.lblVolumeUOM2cDetail.Name = "lblVolumeUOM2cDetail"
        Me.lblVolumeUOM2cDetail.Size = New System.Drawing.Size(94, 13)
        Me.lblVolumeUOM2cDetail.TabIndex = 51
        Me.lblVolumeUOM2cDetail.Text = "temp and pressure"
        '
        'btnPic2
        '
        Me.btnPic2.Location = New System.Drawing.Point(429, 162)
        Me.btnPic2.Name = "btnPic2"
        Me.btnPic2.Size = New System.Drawing.Size(61, 37)
        Me.btnPic2.TabIndex = 50
        Me.btnPic2.Text = "V-belt Example"
        Me.btnPic2.UseVisualStyleBackColor = True
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.Add(Me.txtPctSaturation2c)
        Me.GroupBox32.Controls.Add(Me.Label63)
        Me.GroupBox32.Controls.Add(Me.chkGasesEntered2c)
        Me.GroupBox32.Controls.Add(Me.Label59)
        Me.GroupBox32.Controls.Add(Me.txtGasDescription2c)
        Me.GroupBox32.Controls.Add(Me.Label57)
        Me.GroupBox32.Controls.Add(Me.btnGasAnalysis2)
        Me.GroupBox32.Controls.Add(Me.txtSpecificGravity2c)
        Me.GroupBox32.Controls.Add(Me.Label56)
        Me.GroupBox32.Controls.Add(Me.txtMW2c)
        Me.GroupBox32.Controls.Add(Me.Label55)
        Me.GroupBox32.Controls.Add(Me.txtKValue2c)
        Me.GroupBox32.Location = New System.Drawing.Point(41, 14)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(560, 61)
        Me.GroupBox32.TabIndex = 0
        Me.GroupBox32.TabStop = False
        Me.GroupBox32.Text = "Gases"
        '
        'txtPctSaturation2c
        '
        Me.txtPctSaturation2c.Location = New System.Drawing.Point(486, 35)
        Me.txtPctSaturation2c.Name = "txtPctSaturation2c"
        Me.txtPctSaturation2c.ReadOnly = True
        Me.txtPctSaturation2c.Size = New System.Drawing.Size(62, 20)
        Me.txtPctSaturation2c.TabIndex = 53
        Me.txtPctSaturation2c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(411, 38)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(69, 13)
        Me.Label63.TabIndex = 52
        Me.Label63.Text = "% Saturation:"
        '
        'chkGasesEntered2c
        '
        Me.chkGasesEntered2c.AutoSize = True
        Me.chkGasesEntered2c.Location = New System.Drawing.Point(415, 15)
        Me.chkGasesEntered2c.Name = "chkGasesEntered2c"
        Me.chkGasesEntered2c.Size = New System.Drawing.Size(86, 17)
        Me.chkGasesEntered2c.TabIndex = 2
        Me.chkGasesEntered2c.Text = "Gas Analysis"
        Me.chkGasesEntered2c.UseVisualStyleBackColor = True
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(7, 16)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(85, 13)
        Me.Label59.TabIndex = 7
        Me.Label59.Text = "Gas Description:"
        '
        'txtGasDescription2c
        '
        Me.txtGasDescription2c.Location = New System.Drawing.Point(98, 11)
        Me.txtGasDescription2c.Name = "txtGasDescription2c"
        Me.txtGasDescription2c.Size = New System.Drawing.Size(220, 20)
        Me.txtGasDescription2c.TabIndex = 0
        Me.txtGasDescription2c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(8, 38)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(84, 13)
        Me.Label57.TabIndex = 12
        Me.Label57.Text = "Specific Gravity:"
        '
        'btnGasAnalysis2
        '
        Me.btnGasAnalysis2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGasAnalysis2.Location = New System.Drawing.Point(324, 11)
        Me.btnGasAnalysis2.Name = "btnGasAnalysis2"
        Me.btnGasAnalysis2.Size = New System.Drawing.Size(75, 23)
        Me.btnGasAnalysis2.TabIndex = 1
        Me.btnGasAnalysis2.Text = "Analysis"
        Me.btnGasAnalysis2.UseVisualStyleBackColor = True
        '
        'txtSpecificGravity2c
        '
        Me.txtSpecificGravity2c.Location = New System.Drawing.Point(98, 35)
        Me.txtSpecificGravity2c.Name = "txtSpecificGravity2c"
        Me.txtSpecificGravity2c.Size = New System.Drawing.Size(62, 20)
        Me.txtSpecificGravity2c.TabIndex = 3
        Me.txtSpecificGravity2c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(173, 38)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(30, 13)
        Me.Label56.TabIndex = 14
        Me.Label56.Text = "MW:"
        '
        'txtMW2c
        '
        Me.txtMW2c.Location = New System.Drawing.Point(209, 35)
        Me.txtMW2c.Name = "txtMW2c"
        Me.txtMW2c.Size = New System.Drawing.Size(62, 20)
        Me.txtMW2c.TabIndex = 4
        Me.txtMW2c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(287, 38)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(47, 13)
        Me.Label55.TabIndex = 16
        Me.Label55.Text = "K-Value:"
        '
        'txtKValue2c
        '
        Me.txtKValue2c.Location = New System.Drawing.Point(337, 35)
        Me.txtKValue2c.Name = "txtKValue2c"
        Me.txtKValue2c.Size = New System.Drawing.Size(62, 20)
        Me.txtKValue2c.TabIndex = 5
        Me.txtKValue2c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpStage2DriveType
        '
        Me.grpStage2DriveType.Controls.Add(Me.rdoVBeltDriveS2)
        Me.grpStage2DriveType.Controls.Add(Me.rdoDirectDriveS2)
        Me.grpStage2DriveType.Controls.Add(Me.lblSheaveToEndUOMS2)
        Me.grpStage2DriveType.Controls.Add(Me.lblHubWidthUOMS2)
        Me.grpStage2DriveType.Controls.Add(Me.lblSheaveDiameterUOMS2)
        Me.grpStage2DriveType.Controls.Add(Me.txtSheaveToEndS2)
        Me.grpStage2DriveType.Controls.Add(Me.cboDriveSideS2)
        Me.grpStage2DriveType.Controls.Add(Me.txtHubWidthS2)
        Me.grpStage2DriveType.Controls.Add(Me.txtSheaveDiameterS2)
        Me.grpStage2DriveType.Location = New System.Drawing.Point(627, 154)
        Me.grpStage2DriveType.Name = "grpStage2DriveType"
        Me.grpStage2DriveType.Size = New System.Drawing.Size(122, 151)
        Me.grpStage2DriveType.TabIndex = 27
        Me.grpStage2DriveType.TabStop = False
        Me.grpStage2DriveType.Text = "Stage 2"
        '
        'rdoVBeltDriveS2
        '
        Me.rdoVBeltDriveS2.AutoSize = True
        Me.rdoVBeltDriveS2.Location = New System.Drawing.Point(63, 20)
        Me.rdoVBeltDriveS2.Name = "rdoVBeltDriveS2"
        Me.rdoVBeltDriveS2.Size = New System.Drawing.Size(53, 17)
        Me.rdoVBeltDriveS2.TabIndex = 1
        Me.rdoVBeltDriveS2.TabStop = True
        Me.rdoVBeltDriveS2.Text = "V-Belt"
        Me.rdoVBeltDriveS2.UseVisualStyleBackColor = True
        '
        'rdoDirectDriveS2
        '
        Me.rdoDirectDriveS2.AutoSize = True
        Me.rdoDirectDriveS2.Location = New System.Drawing.Point(5, 20)
        Me.rdoDirectDriveS2.Name = "rdoDirectDriveS2"
        Me.rdoDirectDriveS2.Size = New System.Drawing.Size(53, 17)
        Me.rdoDirectDriveS2.TabIndex = 0
        Me.rdoDirectDriveS2.TabStop = True
        Me.rdoDirectDriveS2.Text = "Direct"
        Me.rdoDirectDriveS2.UseVisualStyleBackColor = True
        '
        'lblSheaveToEndUOMS2
        '
        Me.lblSheaveToEndUOMS2.AutoSize = True
        Me.lblSheaveToEndUOMS2.Location = New System.Drawing.Point(82, 123)
        Me.lblSheaveToEndUOMS2.Name = "lblSheaveToEndUOMS2"
        Me.lblSheaveToEndUOMS2.Size = New System.Drawing.Size(15, 13)
        Me.lblSheaveToEndUOMS2.TabIndex = 60
        Me.lblSheaveToEndUOMS2.Text = "in"
        '
        'lblHubWidthUOMS2
        '
        Me.lblHubWidthUOMS2.AutoSize = True
        Me.lblHubWidthUOMS2.Location = New System.Drawing.Point(82, 75)
        Me.lblHubWidthUOMS2.Name = "lblHubWidthUOMS2"
        Me.lblHubWidthUOMS2.Size = New System.Drawing.Size(15, 13)
        Me.lblHubWidthUOMS2.TabIndex = 59
        Me.lblHubWidthUOMS2.Text = "in"
        '
        'lblSheaveDiameterUOMS2
        '
        Me.lblSheaveDiameterUOMS2.AutoSize = True
        Me.lblSheaveDiameterUOMS2.Location = New System.Drawing.Point(82, 53)
        Me.lblSheaveDiameterUOMS2.Name = "lblSheaveDiameterUOMS2"
        Me.lblSheaveDiameterUOMS2.Size = New System.Drawing.Size(15, 13)
        Me.lblSheaveDiameterUOMS2.TabIndex = 58
        Me.lblSheaveDiameterUOMS2.Text = "in"
        '
        'txtSheaveToEndS2
        '
        Me.txtSheaveToEndS2.Location = New System.Drawing.Point(18, 120)
        Me.txtSheaveToEndS2.Name = "txtSheaveToEndS2"
        Me.txtSheaveToEndS2.Size = New System.Drawing.Size(62, 20)
        Me.txtSheaveToEndS2.TabIndex = 5
        Me.txtSheaveToEndS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboDriveSideS2
        '
        Me.cboDriveSideS2.FormattingEnabled = True
        Me.cboDriveSideS2.Location = New System.Drawing.Point(18, 95)
        Me.cboDriveSideS2.Name = "cboDriveSideS2"
        Me.cboDriveSideS2.Size = New System.Drawing.Size(79, 21)
        Me.cboDriveSideS2.TabIndex = 4
        '
        'txtHubWidthS2
        '
        Me.txtHubWidthS2.Location = New System.Drawing.Point(18, 72)
        Me.txtHubWidthS2.Name = "txtHubWidthS2"
        Me.txtHubWidthS2.Size = New System.Drawing.Size(62, 20)
        Me.txtHubWidthS2.TabIndex = 3
        Me.txtHubWidthS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSheaveDiameterS2
        '
        Me.txtSheaveDiameterS2.Location = New System.Drawing.Point(18, 49)
        Me.txtSheaveDiameterS2.Name = "txtSheaveDiameterS2"
        Me.txtSheaveDiameterS2.Size = New System.Drawing.Size(62, 20)
        Me.txtSheaveDiameterS2.TabIndex = 2
        Me.txtSheaveDiameterS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpStage1DriveType
        '
        Me.grpStage1DriveType.Controls.Add(Me.lblSheaveToEndUOMS1)
        Me.grpStage1DriveType.Controls.Add(Me.lblHubWidthUOMS1)
        Me.grpStage1DriveType.Controls.Add(Me.lblSheaveDiameterUOMS1)
        Me.grpStage1DriveType.Controls.Add(Me.txtSheaveToEndS1)
        Me.grpStage1DriveType.Controls.Add(Me.cboDriveSideS1)
        Me.grpStage1DriveType.Controls.Add(Me.txtHubWidthS1)
        Me.grpStage1DriveType.Controls.Add(Me.txtSheaveDiameterS1)
        Me.grpStage1DriveType.Controls.Add(Me.rdoVBeltDriveS1)
        Me.grpStage1DriveType.Controls.Add(Me.rdoDirectDriveS1)
        Me.grpStage1DriveType.Location = New System.Drawing.Point(497, 155)
        Me.grpStage1DriveType.Name = "grpStage1DriveType"
        Me.grpStage1DriveType.Size = New System.Drawing.Size(129, 151)
        Me.grpStage1DriveType.TabIndex = 26
        Me.grpStage1DriveType.TabStop = False
        Me.grpStage1DriveType.Text = "Stage 1"
        '
        'lblSheaveToEndUOMS1
        '
        Me.lblSheaveToEndUOMS1.AutoSize = True
        Me.lblSheaveToEndUOMS1.Location = New System.Drawing.Point(94, 122)
        Me.lblSheaveToEndUOMS1.Name = "lblSheaveToEndUOMS1"
        Me.lblSheaveToEndUOMS1.Size = New System.Drawing.Size(15, 13)
        Me.lblSheaveToEndUOMS1.TabIndex = 44
        Me.lblSheaveToEndUOMS1.Text = "in"
        '
        'lblHubWidthUOMS1
        '
        Me.lblHubWidthUOMS1.AutoSize = True
        Me.lblHubWidthUOMS1.Location = New System.Drawing.Point(94, 74)
        Me.lblHubWidthUOMS1.Name = "lblHubWidthUOMS1"
        Me.lblHubWidthUOMS1.Size = New System.Drawing.Size(15, 13)
        Me.lblHubWidthUOMS1.TabIndex = 43
        Me.lblHubWidthUOMS1.Text = "in"
        '
        'lblSheaveDiameterUOMS1
        '
        Me.lblSheaveDiameterUOMS1.AutoSize = True
        Me.lblSheaveDiameterUOMS1.Location = New System.Drawing.Point(94, 52)
        Me.lblSheaveDiameterUOMS1.Name = "lblSheaveDiameterUOMS1"
        Me.lblSheaveDiameterUOMS1.Size = New System.Drawing.Size(15, 13)
        Me.lblSheaveDiameterUOMS1.TabIndex = 42
        Me.lblSheaveDiameterUOMS1.Text = "in"
        '
        'txtSheaveToEndS1
        '
        Me.txtSheaveToEndS1.Location = New System.Drawing.Point(30, 119)
        Me.txtSheaveToEndS1.Name = "txtSheaveToEndS1"
        Me.txtSheaveToEndS1.Size = New System.Drawing.Size(62, 20)
        Me.txtSheaveToEndS1.TabIndex = 5
        Me.txtSheaveToEndS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboDriveSideS1
        '
        Me.cboDriveSideS1.FormattingEnabled = True
        Me.cboDriveSideS1.Location = New System.Drawing.Point(30, 94)
        Me.cboDriveSideS1.Name = "cboDriveSideS1"
        Me.cboDriveSideS1.Size = New System.Drawing.Size(79, 21)
        Me.cboDriveSideS1.TabIndex = 4
        '
        'txtHubWidthS1
        '
        Me.txtHubWidthS1.Location = New System.Drawing.Point(30, 71)
        Me.txtHubWidthS1.Name = "txtHubWidthS1"
        Me.txtHubWidthS1.Size = New System.Drawing.Size(62, 20)
        Me.txtHubWidthS1.TabIndex = 3
        Me.txtHubWidthS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSheaveDiameterS1
        '
        Me.txtSheaveDiameterS1.Location = New System.Drawing.Point(30, 48)
        Me.txtSheaveDiameterS1.Name = "txtSheaveDiameterS1"
        Me.txtSheaveDiameterS1.Size = New System.Drawing.Size(62, 20)
        Me.txtSheaveDiameterS1.TabIndex = 2
        Me.txtSheaveDiameterS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rdoVBeltDriveS1
        '
        Me.rdoVBeltDriveS1.AutoSize = True
        Me.rdoVBeltDriveS1.Location = New System.Drawing.Point(66, 19)
        Me.rdoVBeltDriveS1.Name = "rdoVBeltDriveS1"
        Me.rdoVBeltDriveS1.Size = New System.Drawing.Size(53, 17)
        Me.rdoVBeltDriveS1.TabIndex = 1
        Me.rdoVBeltDriveS1.TabStop = True
        Me.rdoVBeltDriveS1.Text = "V-Belt"
        Me.rdoVBeltDriveS1.UseVisualStyleBackColor = True
        '
        'rdoDirectDriveS1
        '
        Me.rdoDirectDriveS1.AutoSize = True
        Me.rdoDirectDriveS1.Location = New System.Drawing.Point(6, 19)
        Me.rdoDirectDriveS1.Name = "rdoDirectDriveS1"
        Me.rdoDirectDriveS1.Size = New System.Drawing.Size(53, 17)
        Me.rdoDirectDriveS1.TabIndex = 0
        Me.rdoDirectDriveS1.TabStop = True
        Me.rdoDirectDriveS1.Text = "Direct"
        Me.rdoDirectDriveS1.UseVisualStyleBackColor = True
        '
        'grpDriveThruStage
        '
        Me.grpDriveThruStage.Controls.Add(Me.rdoDriveThruStage22c)
        Me.grpDriveThruStage.Controls.Add(Me.rdoDriveThruStage12c)
        Me.grpDriveThruStage.Location = New System.Drawing.Point(628, 80)
        Me.grpDriveThruStage.Name = "grpDriveThruStage"
        Me.grpDriveThruStage.Size = New System.Drawing.Size(121, 67)
        Me.grpDriveThruStage.TabIndex = 25
        Me.grpDriveThruStage.TabStop = False
        Me.grpDriveThruStage.Text = "Drive Thru Stage"
        '
        'rdoDriveThruStage22c
        '
        Me.rdoDriveThruStage22c.AutoSize = True
        Me.rdoDriveThruStage22c.Location = New System.Drawing.Point(8, 40)
        Me.rdoDriveThruStage22c.Name = "rdoDriveThruStage22c"
        Me.rdoDriveThruStage22c.Size = New System.Drawing.Size(62, 17)
        Me.rdoDriveThruStage22c.TabIndex = 1
        Me.rdoDriveThruStage22c.TabStop = True
        Me.rdoDriveThruStage22c.Text = "Stage 2"
        Me.rdoDriveThruStage22c.UseVisualStyleBackColor = True
        '
        'rdoDriveThruStage12c
        '
        Me.rdoDriveThruStage12c.AutoSize = True
        Me.rdoDriveThruStage12c.Location = New System.Drawing.Point(7, 19)
        Me.rdoDriveThruStage12c.Name = "rdoDriveThruStage12c"
        Me.rdoDriveThruStage12c.Size = New System.Drawing.Size(62, 17)
        Me.rdoDriveThruStage12c.TabIndex = 0
    End Sub
End Class
