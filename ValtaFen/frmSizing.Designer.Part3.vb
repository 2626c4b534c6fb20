Option Strict Off
Option Explicit On

Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form
	
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Me.rdoDriveThruStage12c.TabStop = True
        Me.rdoDriveThruStage12c.Text = "Stage 1"
        Me.rdoDriveThruStage12c.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.rdoIndividualDrivers2c)
        Me.GroupBox10.Controls.Add(Me.rdoDriveThru2c)
        Me.GroupBox10.Location = New System.Drawing.Point(496, 80)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(129, 67)
        Me.GroupBox10.TabIndex = 24
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Multi-Stage Drive"
        '
        'rdoIndividualDrivers2c
        '
        Me.rdoIndividualDrivers2c.AutoSize = True
        Me.rdoIndividualDrivers2c.Location = New System.Drawing.Point(8, 40)
        Me.rdoIndividualDrivers2c.Name = "rdoIndividualDrivers2c"
        Me.rdoIndividualDrivers2c.Size = New System.Drawing.Size(106, 17)
        Me.rdoIndividualDrivers2c.TabIndex = 1
        Me.rdoIndividualDrivers2c.TabStop = True
        Me.rdoIndividualDrivers2c.Text = "Individual Drivers"
        Me.rdoIndividualDrivers2c.UseVisualStyleBackColor = True
        '
        'rdoDriveThru2c
        '
        Me.rdoDriveThru2c.AutoSize = True
        Me.rdoDriveThru2c.Location = New System.Drawing.Point(7, 19)
        Me.rdoDriveThru2c.Name = "rdoDriveThru2c"
        Me.rdoDriveThru2c.Size = New System.Drawing.Size(75, 17)
        Me.rdoDriveThru2c.TabIndex = 0
        Me.rdoDriveThru2c.TabStop = True
        Me.rdoDriveThru2c.Text = "Drive Thru"
        Me.rdoDriveThru2c.UseVisualStyleBackColor = True
        '
        'lblSheaveToEnd2Stage
        '
        Me.lblSheaveToEnd2Stage.AutoSize = True
        Me.lblSheaveToEnd2Stage.Location = New System.Drawing.Point(408, 277)
        Me.lblSheaveToEnd2Stage.Name = "lblSheaveToEnd2Stage"
        Me.lblSheaveToEnd2Stage.Size = New System.Drawing.Size(85, 13)
        Me.lblSheaveToEnd2Stage.TabIndex = 40
        Me.lblSheaveToEnd2Stage.Text = "Sheave To End:"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.rdoFinalDischgPressureGauge2c)
        Me.GroupBox9.Controls.Add(Me.rdoFinalDischgPressureAbs2c)
        Me.GroupBox9.Location = New System.Drawing.Point(296, 226)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(117, 30)
        Me.GroupBox9.TabIndex = 15
        Me.GroupBox9.TabStop = False
        '
        'rdoFinalDischgPressureGauge2c
        '
        Me.rdoFinalDischgPressureGauge2c.AutoSize = True
        Me.rdoFinalDischgPressureGauge2c.Location = New System.Drawing.Point(56, 8)
        Me.rdoFinalDischgPressureGauge2c.Name = "rdoFinalDischgPressureGauge2c"
        Me.rdoFinalDischgPressureGauge2c.Size = New System.Drawing.Size(57, 17)
        Me.rdoFinalDischgPressureGauge2c.TabIndex = 1
        Me.rdoFinalDischgPressureGauge2c.TabStop = True
        Me.rdoFinalDischgPressureGauge2c.Text = "Gauge"
        Me.rdoFinalDischgPressureGauge2c.UseVisualStyleBackColor = True
        '
        'rdoFinalDischgPressureAbs2c
        '
        Me.rdoFinalDischgPressureAbs2c.AutoSize = True
        Me.rdoFinalDischgPressureAbs2c.Location = New System.Drawing.Point(6, 8)
        Me.rdoFinalDischgPressureAbs2c.Name = "rdoFinalDischgPressureAbs2c"
        Me.rdoFinalDischgPressureAbs2c.Size = New System.Drawing.Size(43, 17)
        Me.rdoFinalDischgPressureAbs2c.TabIndex = 0
        Me.rdoFinalDischgPressureAbs2c.TabStop = True
        Me.rdoFinalDischgPressureAbs2c.Text = "Abs"
        Me.rdoFinalDischgPressureAbs2c.UseVisualStyleBackColor = True
        '
        'lblDriveSide2Stage
        '
        Me.lblDriveSide2Stage.AutoSize = True
        Me.lblDriveSide2Stage.Location = New System.Drawing.Point(434, 252)
        Me.lblDriveSide2Stage.Name = "lblDriveSide2Stage"
        Me.lblDriveSide2Stage.Size = New System.Drawing.Size(59, 13)
        Me.lblDriveSide2Stage.TabIndex = 24
        Me.lblDriveSide2Stage.Text = "Drive Side:"
        '
        'cboFinalDischgPressureUOM2c
        '
        Me.cboFinalDischgPressureUOM2c.FormattingEnabled = True
        Me.cboFinalDischgPressureUOM2c.Location = New System.Drawing.Point(209, 235)
        Me.cboFinalDischgPressureUOM2c.Name = "cboFinalDischgPressureUOM2c"
        Me.cboFinalDischgPressureUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboFinalDischgPressureUOM2c.TabIndex = 14
        '
        'txtFinalDischgPressure
        '
        Me.txtFinalDischgPressure.Location = New System.Drawing.Point(139, 237)
        Me.txtFinalDischgPressure.Name = "txtFinalDischgPressure"
        Me.txtFinalDischgPressure.Size = New System.Drawing.Size(62, 20)
        Me.txtFinalDischgPressure.TabIndex = 13
        Me.txtFinalDischgPressure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHubWidth2Stage
        '
        Me.lblHubWidth2Stage.AutoSize = True
        Me.lblHubWidth2Stage.Location = New System.Drawing.Point(415, 229)
        Me.lblHubWidth2Stage.Name = "lblHubWidth2Stage"
        Me.lblHubWidth2Stage.Size = New System.Drawing.Size(78, 13)
        Me.lblHubWidth2Stage.TabIndex = 22
        Me.lblHubWidth2Stage.Text = "Sheave Width:"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(21, 240)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(112, 13)
        Me.Label38.TabIndex = 49
        Me.Label38.Text = "Final Dischg Pressure:"
        '
        'cboICPressureDropUOM2c
        '
        Me.cboICPressureDropUOM2c.FormattingEnabled = True
        Me.cboICPressureDropUOM2c.Location = New System.Drawing.Point(209, 210)
        Me.cboICPressureDropUOM2c.Name = "cboICPressureDropUOM2c"
        Me.cboICPressureDropUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboICPressureDropUOM2c.TabIndex = 12
        '
        'lblSheaveDiameter2Stage
        '
        Me.lblSheaveDiameter2Stage.AutoSize = True
        Me.lblSheaveDiameter2Stage.Location = New System.Drawing.Point(427, 206)
        Me.lblSheaveDiameter2Stage.Name = "lblSheaveDiameter2Stage"
        Me.lblSheaveDiameter2Stage.Size = New System.Drawing.Size(66, 13)
        Me.lblSheaveDiameter2Stage.TabIndex = 20
        Me.lblSheaveDiameter2Stage.Text = "Sheave Dia:"
        '
        'txtICPressureDrop
        '
        Me.txtICPressureDrop.Location = New System.Drawing.Point(139, 211)
        Me.txtICPressureDrop.Name = "txtICPressureDrop"
        Me.txtICPressureDrop.Size = New System.Drawing.Size(62, 20)
        Me.txtICPressureDrop.TabIndex = 11
        Me.txtICPressureDrop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(2, 214)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(131, 13)
        Me.Label35.TabIndex = 46
        Me.Label35.Text = "InterCooler Pressure Drop:"
        '
        'cboICDischgTempUOM2c
        '
        Me.cboICDischgTempUOM2c.FormattingEnabled = True
        Me.cboICDischgTempUOM2c.Location = New System.Drawing.Point(209, 106)
        Me.cboICDischgTempUOM2c.Name = "cboICDischgTempUOM2c"
        Me.cboICDischgTempUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboICDischgTempUOM2c.TabIndex = 3
        '
        'txtICDischgTemp2c
        '
        Me.txtICDischgTemp2c.Location = New System.Drawing.Point(139, 107)
        Me.txtICDischgTemp2c.Name = "txtICDischgTemp2c"
        Me.txtICDischgTemp2c.Size = New System.Drawing.Size(62, 20)
        Me.txtICDischgTemp2c.TabIndex = 2
        Me.txtICDischgTemp2c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(127, 13)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "InterCooler Dischg Temp:"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.cboUom2c)
        Me.GroupBox11.Location = New System.Drawing.Point(300, 81)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(190, 66)
        Me.GroupBox11.TabIndex = 23
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "UOM"
        '
        'cboUom2c
        '
        Me.cboUom2c.FormattingEnabled = True
        Me.cboUom2c.Location = New System.Drawing.Point(6, 23)
        Me.cboUom2c.Name = "cboUom2c"
        Me.cboUom2c.Size = New System.Drawing.Size(178, 21)
        Me.cboUom2c.TabIndex = 0
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.rdoInletPressureGauge2c)
        Me.GroupBox13.Controls.Add(Me.rdoInletPressureAbs2c)
        Me.GroupBox13.Location = New System.Drawing.Point(296, 174)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(117, 30)
        Me.GroupBox13.TabIndex = 10
        Me.GroupBox13.TabStop = False
        '
        'rdoInletPressureGauge2c
        '
        Me.rdoInletPressureGauge2c.AutoSize = True
        Me.rdoInletPressureGauge2c.Location = New System.Drawing.Point(56, 8)
        Me.rdoInletPressureGauge2c.Name = "rdoInletPressureGauge2c"
        Me.rdoInletPressureGauge2c.Size = New System.Drawing.Size(57, 17)
        Me.rdoInletPressureGauge2c.TabIndex = 1
        Me.rdoInletPressureGauge2c.TabStop = True
        Me.rdoInletPressureGauge2c.Text = "Gauge"
        Me.rdoInletPressureGauge2c.UseVisualStyleBackColor = True
        '
        'rdoInletPressureAbs2c
        '
        Me.rdoInletPressureAbs2c.AutoSize = True
        Me.rdoInletPressureAbs2c.Location = New System.Drawing.Point(6, 8)
        Me.rdoInletPressureAbs2c.Name = "rdoInletPressureAbs2c"
        Me.rdoInletPressureAbs2c.Size = New System.Drawing.Size(43, 17)
        Me.rdoInletPressureAbs2c.TabIndex = 0
        Me.rdoInletPressureAbs2c.TabStop = True
        Me.rdoInletPressureAbs2c.Text = "Abs"
        Me.rdoInletPressureAbs2c.UseVisualStyleBackColor = True
        '
        'cboCoolingWaterTempUOM2c
        '
        Me.cboCoolingWaterTempUOM2c.FormattingEnabled = True
        Me.cboCoolingWaterTempUOM2c.Location = New System.Drawing.Point(209, 288)
        Me.cboCoolingWaterTempUOM2c.Name = "cboCoolingWaterTempUOM2c"
        Me.cboCoolingWaterTempUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboCoolingWaterTempUOM2c.TabIndex = 19
        '
        'txtCoolingWaterTemp2c
        '
        Me.txtCoolingWaterTemp2c.Location = New System.Drawing.Point(139, 289)
        Me.txtCoolingWaterTemp2c.Name = "txtCoolingWaterTemp2c"
        Me.txtCoolingWaterTemp2c.Size = New System.Drawing.Size(62, 20)
        Me.txtCoolingWaterTemp2c.TabIndex = 18
        Me.txtCoolingWaterTemp2c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(26, 292)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(88, 13)
        Me.Label48.TabIndex = 36
        Me.Label48.Text = "Coolant In Temp:"
        '
        'cboVolumeUOM2c
        '
        Me.cboVolumeUOM2c.FormattingEnabled = True
        Me.cboVolumeUOM2c.Location = New System.Drawing.Point(209, 261)
        Me.cboVolumeUOM2c.Name = "cboVolumeUOM2c"
        Me.cboVolumeUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboVolumeUOM2c.TabIndex = 17
        '
        'txtVolume2c
        '
        Me.txtVolume2c.Location = New System.Drawing.Point(139, 263)
        Me.txtVolume2c.Name = "txtVolume2c"
        Me.txtVolume2c.Size = New System.Drawing.Size(62, 20)
        Me.txtVolume2c.TabIndex = 16
        Me.txtVolume2c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(29, 266)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(104, 13)
        Me.Label49.TabIndex = 33
        Me.Label49.Text = "Required Flow Rate:"
        '
        'cboInletPressureUOM2c
        '
        Me.cboInletPressureUOM2c.FormattingEnabled = True
        Me.cboInletPressureUOM2c.Location = New System.Drawing.Point(209, 183)
        Me.cboInletPressureUOM2c.Name = "cboInletPressureUOM2c"
        Me.cboInletPressureUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboInletPressureUOM2c.TabIndex = 9
        '
        'txtInletPressure2c
        '
        Me.txtInletPressure2c.Location = New System.Drawing.Point(139, 185)
        Me.txtInletPressure2c.Name = "txtInletPressure2c"
        Me.txtInletPressure2c.Size = New System.Drawing.Size(62, 20)
        Me.txtInletPressure2c.TabIndex = 8
        Me.txtInletPressure2c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(59, 188)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(74, 13)
        Me.Label51.TabIndex = 27
        Me.Label51.Text = "Inlet Pressure:"
        '
        'cboAtmPressureUOM2c
        '
        Me.cboAtmPressureUOM2c.FormattingEnabled = True
        Me.cboAtmPressureUOM2c.Location = New System.Drawing.Point(209, 157)
        Me.cboAtmPressureUOM2c.Name = "cboAtmPressureUOM2c"
        Me.cboAtmPressureUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboAtmPressureUOM2c.TabIndex = 7
        '
        'txtAtmPressure2c
        '
        Me.txtAtmPressure2c.Location = New System.Drawing.Point(139, 159)
        Me.txtAtmPressure2c.Name = "txtAtmPressure2c"
        Me.txtAtmPressure2c.Size = New System.Drawing.Size(62, 20)
        Me.txtAtmPressure2c.TabIndex = 6
        Me.txtAtmPressure2c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(61, 160)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(72, 13)
        Me.Label52.TabIndex = 24
        Me.Label52.Text = "Atm Pressure:"
        '
        'cboElevationUOM2c
        '
        Me.cboElevationUOM2c.FormattingEnabled = True
        Me.cboElevationUOM2c.Items.AddRange(New Object() {"Feet", "Meters"})
        Me.cboElevationUOM2c.Location = New System.Drawing.Point(209, 131)
        Me.cboElevationUOM2c.Name = "cboElevationUOM2c"
        Me.cboElevationUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboElevationUOM2c.TabIndex = 5
        '
        'txtElevation2c
        '
        Me.txtElevation2c.Location = New System.Drawing.Point(139, 133)
        Me.txtElevation2c.Name = "txtElevation2c"
        Me.txtElevation2c.Size = New System.Drawing.Size(62, 20)
        Me.txtElevation2c.TabIndex = 4
        Me.txtElevation2c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(79, 136)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(54, 13)
        Me.Label53.TabIndex = 21
        Me.Label53.Text = "Elevation:"
        '
        'cboInletTempUOM2c
        '
        Me.cboInletTempUOM2c.FormattingEnabled = True
        Me.cboInletTempUOM2c.Location = New System.Drawing.Point(209, 80)
        Me.cboInletTempUOM2c.Name = "cboInletTempUOM2c"
        Me.cboInletTempUOM2c.Size = New System.Drawing.Size(78, 21)
        Me.cboInletTempUOM2c.TabIndex = 1
        '
        'txtInletTemp2c
        '
        Me.txtInletTemp2c.Location = New System.Drawing.Point(139, 81)
        Me.txtInletTemp2c.Name = "txtInletTemp2c"
        Me.txtInletTemp2c.Size = New System.Drawing.Size(62, 20)
        Me.txtInletTemp2c.TabIndex = 0
        Me.txtInletTemp2c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(40, 84)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(93, 13)
        Me.Label54.TabIndex = 18
        Me.Label54.Text = "Inlet Temperature:"
        '
        'txtModelUsage2c
        '
        Me.txtModelUsage2c.Location = New System.Drawing.Point(654, 19)
        Me.txtModelUsage2c.Name = "txtModelUsage2c"
        Me.txtModelUsage2c.Size = New System.Drawing.Size(89, 20)
        Me.txtModelUsage2c.TabIndex = 28
        Me.txtModelUsage2c.Visible = False
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(607, 22)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(41, 13)
        Me.Label58.TabIndex = 10
        Me.Label58.Text = "Usage:"
        Me.Label58.Visible = False
        '
        'tab2StagePerStage
        '
        Me.tab2StagePerStage.BackColor = System.Drawing.SystemColors.Control
        Me.tab2StagePerStage.Controls.Add(Me.Label67)
        Me.tab2StagePerStage.Controls.Add(Me.Label24)
        Me.tab2StagePerStage.Controls.Add(Me.Label42)
        Me.tab2StagePerStage.Controls.Add(Me.GroupBox23)
        Me.tab2StagePerStage.Controls.Add(Me.Label46)
        Me.tab2StagePerStage.Controls.Add(Me.GroupBox22)
        Me.tab2StagePerStage.Controls.Add(Me.Label69)
        Me.tab2StagePerStage.Controls.Add(Me.Label71)
        Me.tab2StagePerStage.Controls.Add(Me.Label50)
        Me.tab2StagePerStage.Controls.Add(Me.Label74)
        Me.tab2StagePerStage.Controls.Add(Me.Label65)
        Me.tab2StagePerStage.Controls.Add(Me.Label81)
        Me.tab2StagePerStage.Controls.Add(Me.Label75)
        Me.tab2StagePerStage.Controls.Add(Me.Label72)
        Me.tab2StagePerStage.Location = New System.Drawing.Point(4, 22)
        Me.tab2StagePerStage.Name = "tab2StagePerStage"
        Me.tab2StagePerStage.Padding = New System.Windows.Forms.Padding(3)
        Me.tab2StagePerStage.Size = New System.Drawing.Size(800, 652)
        Me.tab2StagePerStage.TabIndex = 2
        Me.tab2StagePerStage.Text = "2-Stage (per Stage)"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(20, 310)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(93, 13)
        Me.Label67.TabIndex = 66
        Me.Label67.Text = "Operating Torque:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(68, 154)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(34, 13)
        Me.Label24.TabIndex = 65
        Me.Label24.Text = "Lock:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(6, 387)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(97, 13)
        Me.Label42.TabIndex = 64
        Me.Label42.Text = "Coolant Flow Rate:"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.GroupBox28)
        Me.GroupBox23.Controls.Add(Me.GroupBox25)
        Me.GroupBox23.Controls.Add(Me.GroupBox16)
        Me.GroupBox23.Location = New System.Drawing.Point(445, 6)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(349, 562)
        Me.GroupBox23.TabIndex = 1
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Second Stage"
        '
        'GroupBox28
        '
        Me.GroupBox28.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.GroupBox28.Controls.Add(Me.lstWarningsS2)
        Me.GroupBox28.Location = New System.Drawing.Point(9, 417)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(312, 139)
        Me.GroupBox28.TabIndex = 2
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Warnings"
        '
        'lstWarningsS2
        '
        Me.lstWarningsS2.FormattingEnabled = True
        Me.lstWarningsS2.HorizontalScrollbar = True
        Me.lstWarningsS2.Location = New System.Drawing.Point(10, 22)
        Me.lstWarningsS2.Name = "lstWarningsS2"
        Me.lstWarningsS2.Size = New System.Drawing.Size(291, 108)
        Me.lstWarningsS2.TabIndex = 0
        '
        'GroupBox25
        '
        Me.GroupBox25.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.GroupBox25.Controls.Add(Me.lblOpTorqueUOMS2)
        Me.GroupBox25.Controls.Add(Me.lblOpTorqueS2)
        Me.GroupBox25.Controls.Add(Me.lblActInletVolumeUOMS2Detail)
        Me.GroupBox25.Controls.Add(Me.tbarSpeedS2)
        Me.GroupBox25.Controls.Add(Me.cboPortAngleS2)
        Me.GroupBox25.Controls.Add(Me.Label27)
        Me.GroupBox25.Controls.Add(Me.cboUomS2)
        Me.GroupBox25.Controls.Add(Me.btnLockPortAngle2)
        Me.GroupBox25.Controls.Add(Me.btnLockSpeed2)
        Me.GroupBox25.Controls.Add(Me.btnLockModel2)
        Me.GroupBox25.Controls.Add(Me.rdoSizeAsBooster)
        Me.GroupBox25.Controls.Add(Me.rdoSizeAsSingle)
        Me.GroupBox25.Controls.Add(Me.Label83)
        Me.GroupBox25.Controls.Add(Me.cboCoolingWaterFlowUOMS2)
        Me.GroupBox25.Controls.Add(Me.lblCoolingWaterFlowS2)
        Me.GroupBox25.Controls.Add(Me.cboJacketHeatUOMS2)
        Me.GroupBox25.Controls.Add(Me.lblJacketHeatS2)
        Me.GroupBox25.Controls.Add(Me.cboDischgTempUOMS2)
        Me.GroupBox25.Controls.Add(Me.lblDischgTempS2)
        Me.GroupBox25.Controls.Add(Me.cboRequiredHPUOMS2)
        Me.GroupBox25.Controls.Add(Me.lblRequiredHPS2)
        Me.GroupBox25.Controls.Add(Me.lblPressureRatioS2)
        Me.GroupBox25.Controls.Add(Me.cboActInletVolumeUOMS2)
        Me.GroupBox25.Controls.Add(Me.lblActInletVolumeS2)
        Me.GroupBox25.Controls.Add(Me.Label90)
        Me.GroupBox25.Controls.Add(Me.txtSpeedS2)
        Me.GroupBox25.Controls.Add(Me.Label92)
        Me.GroupBox25.Controls.Add(Me.cboModelS2)
        Me.GroupBox25.Location = New System.Drawing.Point(8, 128)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(335, 280)
        Me.GroupBox25.TabIndex = 1
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Expected Results"
        '
        'lblOpTorqueUOMS2
        '
        Me.lblOpTorqueUOMS2.AutoSize = True
        Me.lblOpTorqueUOMS2.Location = New System.Drawing.Point(97, 178)
        Me.lblOpTorqueUOMS2.Name = "lblOpTorqueUOMS2"
        Me.lblOpTorqueUOMS2.Size = New System.Drawing.Size(27, 13)
        Me.lblOpTorqueUOMS2.TabIndex = 79
        Me.lblOpTorqueUOMS2.Text = "lbf-ft"
        '
        'lblOpTorqueS2
        '
        Me.lblOpTorqueS2.Location = New System.Drawing.Point(6, 175)
        Me.lblOpTorqueS2.Name = "lblOpTorqueS2"
        Me.lblOpTorqueS2.Size = New System.Drawing.Size(88, 18)
        Me.lblOpTorqueS2.TabIndex = 78
        Me.lblOpTorqueS2.Text = "Op Torque"
        Me.lblOpTorqueS2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblActInletVolumeUOMS2Detail
        '
        Me.lblActInletVolumeUOMS2Detail.Location = New System.Drawing.Point(184, 103)
        Me.lblActInletVolumeUOMS2Detail.Name = "lblActInletVolumeUOMS2Detail"
        Me.lblActInletVolumeUOMS2Detail.Size = New System.Drawing.Size(131, 19)
        Me.lblActInletVolumeUOMS2Detail.TabIndex = 75
        Me.lblActInletVolumeUOMS2Detail.Text = "temp, pessure"
        Me.lblActInletVolumeUOMS2Detail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbarSpeedS2
        '
        Me.tbarSpeedS2.Location = New System.Drawing.Point(100, 65)
        Me.tbarSpeedS2.Name = "tbarSpeedS2"
        Me.tbarSpeedS2.Size = New System.Drawing.Size(87, 45)
        Me.tbarSpeedS2.TabIndex = 76
        Me.tbarSpeedS2.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.tbarSpeedS2.Visible = False
        '
        'cboPortAngleS2
        '
        Me.cboPortAngleS2.FormattingEnabled = True
        Me.cboPortAngleS2.Location = New System.Drawing.Point(211, 46)
        Me.cboPortAngleS2.Name = "cboPortAngleS2"
        Me.cboPortAngleS2.Size = New System.Drawing.Size(48, 21)
        Me.cboPortAngleS2.TabIndex = 6
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(46, 76)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(48, 18)
        Me.Label27.TabIndex = 74
        Me.Label27.Text = "UOM"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboUomS2
        '
        Me.cboUomS2.FormattingEnabled = True
        Me.cboUomS2.Location = New System.Drawing.Point(100, 73)
        Me.cboUomS2.Name = "cboUomS2"
        Me.cboUomS2.Size = New System.Drawing.Size(168, 21)
        Me.cboUomS2.TabIndex = 7
        '
        'btnLockPortAngle2
        '
        Me.btnLockPortAngle2.Location = New System.Drawing.Point(211, 19)
        Me.btnLockPortAngle2.Name = "btnLockPortAngle2"
        Me.btnLockPortAngle2.Size = New System.Drawing.Size(67, 21)
        Me.btnLockPortAngle2.TabIndex = 5
        Me.btnLockPortAngle2.Text = "Port Angle"
        Me.btnLockPortAngle2.UseVisualStyleBackColor = True
        '
        'btnLockSpeed2
        '
        Me.btnLockSpeed2.Location = New System.Drawing.Point(106, 19)
        Me.btnLockSpeed2.Name = "btnLockSpeed2"
        Me.btnLockSpeed2.Size = New System.Drawing.Size(47, 21)
        Me.btnLockSpeed2.TabIndex = 3
        Me.btnLockSpeed2.Text = "Speed"
        Me.btnLockSpeed2.UseVisualStyleBackColor = True
        '
        'btnLockModel2
        '
        Me.btnLockModel2.Location = New System.Drawing.Point(19, 19)
        Me.btnLockModel2.Name = "btnLockModel2"
        Me.btnLockModel2.Size = New System.Drawing.Size(47, 21)
        Me.btnLockModel2.TabIndex = 1
        Me.btnLockModel2.Text = "Model"
        Me.btnLockModel2.UseVisualStyleBackColor = True
        '
        'rdoSizeAsBooster
        '
        Me.rdoSizeAsBooster.AutoSize = True
        Me.rdoSizeAsBooster.Location = New System.Drawing.Point(197, 223)
        Me.rdoSizeAsBooster.Name = "rdoSizeAsBooster"
        Me.rdoSizeAsBooster.Size = New System.Drawing.Size(98, 17)
        Me.rdoSizeAsBooster.TabIndex = 14
        Me.rdoSizeAsBooster.Text = "Size as Booster"
        Me.rdoSizeAsBooster.UseVisualStyleBackColor = True
        Me.rdoSizeAsBooster.Visible = False
        '
        'rdoSizeAsSingle
        '
        Me.rdoSizeAsSingle.AutoSize = True
        Me.rdoSizeAsSingle.Location = New System.Drawing.Point(196, 204)
        Me.rdoSizeAsSingle.Name = "rdoSizeAsSingle"
        Me.rdoSizeAsSingle.Size = New System.Drawing.Size(91, 17)
        Me.rdoSizeAsSingle.TabIndex = 13
        Me.rdoSizeAsSingle.Text = "Size as Single"
        Me.rdoSizeAsSingle.UseVisualStyleBackColor = True
        Me.rdoSizeAsSingle.Visible = False
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(262, 49)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(27, 13)
        Me.Label83.TabIndex = 64
        Me.Label83.Text = "Deg"
        '
        'cboCoolingWaterFlowUOMS2
        '
        Me.cboCoolingWaterFlowUOMS2.FormattingEnabled = True
        Me.cboCoolingWaterFlowUOMS2.Location = New System.Drawing.Point(100, 249)
        Me.cboCoolingWaterFlowUOMS2.Name = "cboCoolingWaterFlowUOMS2"
        Me.cboCoolingWaterFlowUOMS2.Size = New System.Drawing.Size(78, 21)
        Me.cboCoolingWaterFlowUOMS2.TabIndex = 12
        '
        'lblCoolingWaterFlowS2
        '
        Me.lblCoolingWaterFlowS2.Location = New System.Drawing.Point(6, 252)
        Me.lblCoolingWaterFlowS2.Name = "lblCoolingWaterFlowS2"
        Me.lblCoolingWaterFlowS2.Size = New System.Drawing.Size(88, 18)
        Me.lblCoolingWaterFlowS2.TabIndex = 62
        Me.lblCoolingWaterFlowS2.Text = "CWF"
        Me.lblCoolingWaterFlowS2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboJacketHeatUOMS2
        '
        Me.cboJacketHeatUOMS2.FormattingEnabled = True
        Me.cboJacketHeatUOMS2.Location = New System.Drawing.Point(100, 225)
        Me.cboJacketHeatUOMS2.Name = "cboJacketHeatUOMS2"
        Me.cboJacketHeatUOMS2.Size = New System.Drawing.Size(78, 21)
        Me.cboJacketHeatUOMS2.TabIndex = 11
        '
        'lblJacketHeatS2
        '
        Me.lblJacketHeatS2.Location = New System.Drawing.Point(6, 228)
        Me.lblJacketHeatS2.Name = "lblJacketHeatS2"
        Me.lblJacketHeatS2.Size = New System.Drawing.Size(88, 18)
        Me.lblJacketHeatS2.TabIndex = 59
        Me.lblJacketHeatS2.Text = "Jacket Heat"
        Me.lblJacketHeatS2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDischgTempUOMS2
        '
        Me.cboDischgTempUOMS2.FormattingEnabled = True
        Me.cboDischgTempUOMS2.Location = New System.Drawing.Point(100, 200)
        Me.cboDischgTempUOMS2.Name = "cboDischgTempUOMS2"
        Me.cboDischgTempUOMS2.Size = New System.Drawing.Size(78, 21)
        Me.cboDischgTempUOMS2.TabIndex = 10
        '
        'lblDischgTempS2
        '
        Me.lblDischgTempS2.Location = New System.Drawing.Point(6, 203)
        Me.lblDischgTempS2.Name = "lblDischgTempS2"
        Me.lblDischgTempS2.Size = New System.Drawing.Size(88, 18)
        Me.lblDischgTempS2.TabIndex = 56
        Me.lblDischgTempS2.Text = "Dischg Temp"
        Me.lblDischgTempS2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboRequiredHPUOMS2
        '
        Me.cboRequiredHPUOMS2.FormattingEnabled = True
        Me.cboRequiredHPUOMS2.Location = New System.Drawing.Point(100, 148)
        Me.cboRequiredHPUOMS2.Name = "cboRequiredHPUOMS2"
        Me.cboRequiredHPUOMS2.Size = New System.Drawing.Size(78, 21)
        Me.cboRequiredHPUOMS2.TabIndex = 9
        '
        'lblRequiredHPS2
        '
        Me.lblRequiredHPS2.Location = New System.Drawing.Point(6, 150)
        Me.lblRequiredHPS2.Name = "lblRequiredHPS2"
        Me.lblRequiredHPS2.Size = New System.Drawing.Size(88, 18)
        Me.lblRequiredHPS2.TabIndex = 53
        Me.lblRequiredHPS2.Text = "Req HP"
        Me.lblRequiredHPS2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPressureRatioS2
        '
        Me.lblPressureRatioS2.Location = New System.Drawing.Point(6, 128)
        Me.lblPressureRatioS2.Name = "lblPressureRatioS2"
        Me.lblPressureRatioS2.Size = New System.Drawing.Size(88, 18)
        Me.lblPressureRatioS2.TabIndex = 50
        Me.lblPressureRatioS2.Text = "Pres Ratio"
        Me.lblPressureRatioS2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboActInletVolumeUOMS2
        '
        Me.cboActInletVolumeUOMS2.FormattingEnabled = True
        Me.cboActInletVolumeUOMS2.Location = New System.Drawing.Point(100, 100)
        Me.cboActInletVolumeUOMS2.Name = "cboActInletVolumeUOMS2"
        Me.cboActInletVolumeUOMS2.Size = New System.Drawing.Size(78, 21)
        Me.cboActInletVolumeUOMS2.TabIndex = 8
        '
        'lblActInletVolumeS2
        '
        Me.lblActInletVolumeS2.Location = New System.Drawing.Point(6, 103)
        Me.lblActInletVolumeS2.Name = "lblActInletVolumeS2"
        Me.lblActInletVolumeS2.Size = New System.Drawing.Size(88, 18)
        Me.lblActInletVolumeS2.TabIndex = 47
        Me.lblActInletVolumeS2.Text = "Act Inlet Vol"
        Me.lblActInletVolumeS2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(155, 49)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(31, 13)
        Me.Label90.TabIndex = 44
        Me.Label90.Text = "RPM"
        '
        'txtSpeedS2
        '
        Me.txtSpeedS2.Location = New System.Drawing.Point(108, 46)
        Me.txtSpeedS2.Name = "txtSpeedS2"
        Me.txtSpeedS2.Size = New System.Drawing.Size(44, 20)
        Me.txtSpeedS2.TabIndex = 4
        Me.txtSpeedS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(87, 49)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(20, 13)
        Me.Label92.TabIndex = 40
        Me.Label92.Text = "At:"
        '
        'cboModelS2
        '
        Me.cboModelS2.FormattingEnabled = True
        Me.cboModelS2.Location = New System.Drawing.Point(6, 46)
        Me.cboModelS2.Name = "cboModelS2"
        Me.cboModelS2.Size = New System.Drawing.Size(78, 21)
        Me.cboModelS2.TabIndex = 2
        '
        'GroupBox16
        '
        Me.GroupBox16.BackColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GroupBox16.Controls.Add(Me.GroupBox17)
        Me.GroupBox16.Controls.Add(Me.GroupBox21)
        Me.GroupBox16.Controls.Add(Me.cboDischgPressureUOMS2)
        Me.GroupBox16.Controls.Add(Me.txtDischgPressureS2)
        Me.GroupBox16.Controls.Add(Me.cboInletPressureUOMS2)
        Me.GroupBox16.Controls.Add(Me.txtInletPressureS2)
        Me.GroupBox16.Controls.Add(Me.cboInletTempUOMS2)
        Me.GroupBox16.Controls.Add(Me.txtInletTempS2)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(312, 103)
        Me.GroupBox16.TabIndex = 0
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Conditions"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.rdoDischgPressureGaugeS2)
        Me.GroupBox17.Controls.Add(Me.rdoDischgPressureAbsS2)
        Me.GroupBox17.Location = New System.Drawing.Point(167, 63)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(117, 30)
        Me.GroupBox17.TabIndex = 7
        Me.GroupBox17.TabStop = False
        '
        'rdoDischgPressureGaugeS2
        '
        Me.rdoDischgPressureGaugeS2.AutoSize = True
        Me.rdoDischgPressureGaugeS2.Location = New System.Drawing.Point(56, 8)
        Me.rdoDischgPressureGaugeS2.Name = "rdoDischgPressureGaugeS2"
        Me.rdoDischgPressureGaugeS2.Size = New System.Drawing.Size(57, 17)
        Me.rdoDischgPressureGaugeS2.TabIndex = 1
        Me.rdoDischgPressureGaugeS2.TabStop = True
        Me.rdoDischgPressureGaugeS2.Text = "Gauge"
        Me.rdoDischgPressureGaugeS2.UseVisualStyleBackColor = True
        '
        'rdoDischgPressureAbsS2
        '
        Me.rdoDischgPressureAbsS2.AutoSize = True
        Me.rdoDischgPressureAbsS2.Location = New System.Drawing.Point(6, 8)
        Me.rdoDischgPressureAbsS2.Name = "rdoDischgPressureAbsS2"
        Me.rdoDischgPressureAbsS2.Size = New System.Drawing.Size(43, 17)
        Me.rdoDischgPressureAbsS2.TabIndex = 0
        Me.rdoDischgPressureAbsS2.TabStop = True
        Me.rdoDischgPressureAbsS2.Text = "Abs"
        Me.rdoDischgPressureAbsS2.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.rdoInletPressureGaugeS2)
        Me.GroupBox21.Controls.Add(Me.rdoInletPressureAbsS2)
        Me.GroupBox21.Location = New System.Drawing.Point(167, 34)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(117, 30)
        Me.GroupBox21.TabIndex = 4
        Me.GroupBox21.TabStop = False
        '
        'rdoInletPressureGaugeS2
        '
        Me.rdoInletPressureGaugeS2.AutoSize = True
        Me.rdoInletPressureGaugeS2.Location = New System.Drawing.Point(56, 8)
        Me.rdoInletPressureGaugeS2.Name = "rdoInletPressureGaugeS2"
        Me.rdoInletPressureGaugeS2.Size = New System.Drawing.Size(57, 17)
        Me.rdoInletPressureGaugeS2.TabIndex = 1
        Me.rdoInletPressureGaugeS2.TabStop = True
        Me.rdoInletPressureGaugeS2.Text = "Gauge"
        Me.rdoInletPressureGaugeS2.UseVisualStyleBackColor = True
        '
        'rdoInletPressureAbsS2
        '
        Me.rdoInletPressureAbsS2.AutoSize = True
        Me.rdoInletPressureAbsS2.Location = New System.Drawing.Point(6, 8)
        Me.rdoInletPressureAbsS2.Name = "rdoInletPressureAbsS2"
        Me.rdoInletPressureAbsS2.Size = New System.Drawing.Size(43, 17)
        Me.rdoInletPressureAbsS2.TabIndex = 0
        Me.rdoInletPressureAbsS2.TabStop = True
        Me.rdoInletPressureAbsS2.Text = "Abs"
        Me.rdoInletPressureAbsS2.UseVisualStyleBackColor = True
        '
        'cboDischgPressureUOMS2
        '
        Me.cboDischgPressureUOMS2.FormattingEnabled = True
        Me.cboDischgPressureUOMS2.Location = New System.Drawing.Point(74, 69)
        Me.cboDischgPressureUOMS2.Name = "cboDischgPressureUOMS2"
        Me.cboDischgPressureUOMS2.Size = New System.Drawing.Size(78, 21)
        Me.cboDischgPressureUOMS2.TabIndex = 6
        '
        'txtDischgPressureS2
        '
        Me.txtDischgPressureS2.Location = New System.Drawing.Point(6, 71)
        Me.txtDischgPressureS2.Name = "txtDischgPressureS2"
        Me.txtDischgPressureS2.Size = New System.Drawing.Size(62, 20)
        Me.txtDischgPressureS2.TabIndex = 5
        Me.txtDischgPressureS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboInletPressureUOMS2
        '
        Me.cboInletPressureUOMS2.FormattingEnabled = True
        Me.cboInletPressureUOMS2.Location = New System.Drawing.Point(74, 43)
        Me.cboInletPressureUOMS2.Name = "cboInletPressureUOMS2"
        Me.cboInletPressureUOMS2.Size = New System.Drawing.Size(78, 21)
        Me.cboInletPressureUOMS2.TabIndex = 3
        '
        'txtInletPressureS2
        '
        Me.txtInletPressureS2.Location = New System.Drawing.Point(6, 45)
        Me.txtInletPressureS2.Name = "txtInletPressureS2"
        Me.txtInletPressureS2.Size = New System.Drawing.Size(62, 20)
        Me.txtInletPressureS2.TabIndex = 2
        Me.txtInletPressureS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboInletTempUOMS2
        '
        Me.cboInletTempUOMS2.FormattingEnabled = True
        Me.cboInletTempUOMS2.Location = New System.Drawing.Point(74, 18)
        Me.cboInletTempUOMS2.Name = "cboInletTempUOMS2"
        Me.cboInletTempUOMS2.Size = New System.Drawing.Size(78, 21)
        Me.cboInletTempUOMS2.TabIndex = 1
        '
        'txtInletTempS2
        '
        Me.txtInletTempS2.Location = New System.Drawing.Point(6, 19)
        Me.txtInletTempS2.Name = "txtInletTempS2"
        Me.txtInletTempS2.Size = New System.Drawing.Size(62, 20)
        Me.txtInletTempS2.TabIndex = 0
        Me.txtInletTempS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(40, 363)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(68, 13)
        Me.Label46.TabIndex = 61
        Me.Label46.Text = "Jacket Heat:"
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.GroupBox27)
        Me.GroupBox22.Controls.Add(Me.GroupBox15)
        Me.GroupBox22.Controls.Add(Me.GroupBox24)
        Me.GroupBox22.Location = New System.Drawing.Point(113, 6)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(333, 562)
        Me.GroupBox22.TabIndex = 0
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "First Stage"
        '
        'GroupBox27
        '
        Me.GroupBox27.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.GroupBox27.Controls.Add(Me.lstWarningsS1)
        Me.GroupBox27.Location = New System.Drawing.Point(6, 415)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(312, 142)
        Me.GroupBox27.TabIndex = 2
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Warnings"
        '
        'lstWarningsS1
        '
        Me.lstWarningsS1.FormattingEnabled = True
        Me.lstWarningsS1.HorizontalScrollbar = True
        Me.lstWarningsS1.Location = New System.Drawing.Point(10, 22)
        Me.lstWarningsS1.Name = "lstWarningsS1"
        Me.lstWarningsS1.Size = New System.Drawing.Size(291, 108)
        Me.lstWarningsS1.TabIndex = 0
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GroupBox15.Controls.Add(Me.GroupBox19)
        Me.GroupBox15.Controls.Add(Me.GroupBox20)
        Me.GroupBox15.Controls.Add(Me.cboDischgPressureUOMS1)
        Me.GroupBox15.Controls.Add(Me.txtDischgPressureS1)
        Me.GroupBox15.Controls.Add(Me.cboInletPressureUOMS1)
        Me.GroupBox15.Controls.Add(Me.txtInletPressureS1)
        Me.GroupBox15.Controls.Add(Me.cboInletTempUOMS1)
        Me.GroupBox15.Controls.Add(Me.txtInletTempS1)
        Me.GroupBox15.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(312, 103)
        Me.GroupBox15.TabIndex = 0
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Conditions"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.rdoDischgPressureGaugeS1)
        Me.GroupBox19.Controls.Add(Me.rdoDischgPressureAbsS1)
        Me.GroupBox19.Location = New System.Drawing.Point(167, 63)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(117, 30)
        Me.GroupBox19.TabIndex = 7
        Me.GroupBox19.TabStop = False
        '
        'rdoDischgPressureGaugeS1
        '
        Me.rdoDischgPressureGaugeS1.AutoSize = True
        Me.rdoDischgPressureGaugeS1.Location = New System.Drawing.Point(56, 8)
        Me.rdoDischgPressureGaugeS1.Name = "rdoDischgPressureGaugeS1"
        Me.rdoDischgPressureGaugeS1.Size = New System.Drawing.Size(57, 17)
        Me.rdoDischgPressureGaugeS1.TabIndex = 1
        Me.rdoDischgPressureGaugeS1.TabStop = True
        Me.rdoDischgPressureGaugeS1.Text = "Gauge"
        Me.rdoDischgPressureGaugeS1.UseVisualStyleBackColor = True
        '
        'rdoDischgPressureAbsS1
        '
        Me.rdoDischgPressureAbsS1.AutoSize = True
        Me.rdoDischgPressureAbsS1.Location = New System.Drawing.Point(6, 8)
        Me.rdoDischgPressureAbsS1.Name = "rdoDischgPressureAbsS1"
        Me.rdoDischgPressureAbsS1.Size = New System.Drawing.Size(43, 17)
        Me.rdoDischgPressureAbsS1.TabIndex = 0
        Me.rdoDischgPressureAbsS1.TabStop = True
        Me.rdoDischgPressureAbsS1.Text = "Abs"
        Me.rdoDischgPressureAbsS1.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.rdoInletPressureGaugeS1)
        Me.GroupBox20.Controls.Add(Me.rdoInletPressureAbsS1)
        Me.GroupBox20.Location = New System.Drawing.Point(167, 33)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(117, 30)
        Me.GroupBox20.TabIndex = 4
        Me.GroupBox20.TabStop = False
        '
        'rdoInletPressureGaugeS1
        '
        Me.rdoInletPressureGaugeS1.AutoSize = True
        Me.rdoInletPressureGaugeS1.Location = New System.Drawing.Point(56, 8)
        Me.rdoInletPressureGaugeS1.Name = "rdoInletPressureGaugeS1"
        Me.rdoInletPressureGaugeS1.Size = New System.Drawing.Size(57, 17)
        Me.rdoInletPressureGaugeS1.TabIndex = 1
        Me.rdoInletPressureGaugeS1.TabStop = True
        Me.rdoInletPressureGaugeS1.Text = "Gauge"
        Me.rdoInletPressureGaugeS1.UseVisualStyleBackColor = True
        '
        'rdoInletPressureAbsS1
        '
        Me.rdoInletPressureAbsS1.AutoSize = True
        Me.rdoInletPressureAbsS1.Location = New System.Drawing.Point(6, 8)
        Me.rdoInletPressureAbsS1.Name = "rdoInletPressureAbsS1"
        Me.rdoInletPressureAbsS1.Size = New System.Drawing.Size(43, 17)
        Me.rdoInletPressureAbsS1.TabIndex = 0
        Me.rdoInletPressureAbsS1.TabStop = True
        Me.rdoInletPressureAbsS1.Text = "Abs"
        Me.rdoInletPressureAbsS1.UseVisualStyleBackColor = True
        '
        'cboDischgPressureUOMS1
        '
        Me.cboDischgPressureUOMS1.FormattingEnabled = True
        Me.cboDischgPressureUOMS1.Location = New System.Drawing.Point(74, 69)
        Me.cboDischgPressureUOMS1.Name = "cboDischgPressureUOMS1"
        Me.cboDischgPressureUOMS1.Size = New System.Drawing.Size(78, 21)
        Me.cboDischgPressureUOMS1.TabIndex = 6
        '
        'txtDischgPressureS1
        '
        Me.txtDischgPressureS1.Location = New System.Drawing.Point(6, 71)
        Me.txtDischgPressureS1.Name = "txtDischgPressureS1"
        Me.txtDischgPressureS1.Size = New System.Drawing.Size(62, 20)
        Me.txtDischgPressureS1.TabIndex = 5
        Me.txtDischgPressureS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboInletPressureUOMS1
        '
        Me.cboInletPressureUOMS1.FormattingEnabled = True
        Me.cboInletPressureUOMS1.Location = New System.Drawing.Point(74, 43)
        Me.cboInletPressureUOMS1.Name = "cboInletPressureUOMS1"
        Me.cboInletPressureUOMS1.Size = New System.Drawing.Size(78, 21)
        Me.cboInletPressureUOMS1.TabIndex = 3
        '
        'txtInletPressureS1
        '
        Me.txtInletPressureS1.Location = New System.Drawing.Point(6, 45)
        Me.txtInletPressureS1.Name = "txtInletPressureS1"
        Me.txtInletPressureS1.Size = New System.Drawing.Size(62, 20)
        Me.txtInletPressureS1.TabIndex = 2
        Me.txtInletPressureS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboInletTempUOMS1
        '
        Me.cboInletTempUOMS1.FormattingEnabled = True
        Me.cboInletTempUOMS1.Location = New System.Drawing.Point(74, 18)
        Me.cboInletTempUOMS1.Name = "cboInletTempUOMS1"
        Me.cboInletTempUOMS1.Size = New System.Drawing.Size(78, 21)
        Me.cboInletTempUOMS1.TabIndex = 1
        '
        'txtInletTempS1
        '
        Me.txtInletTempS1.Location = New System.Drawing.Point(6, 19)
        Me.txtInletTempS1.Name = "txtInletTempS1"
        Me.txtInletTempS1.Size = New System.Drawing.Size(62, 20)
        Me.txtInletTempS1.TabIndex = 0
        Me.txtInletTempS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox24
        '
        Me.GroupBox24.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.GroupBox24.Controls.Add(Me.lblOpTorqueUOMS1)
        Me.GroupBox24.Controls.Add(Me.lblOpTorqueS1)
        Me.GroupBox24.Controls.Add(Me.lblActInletVolumeUOMS1Detail)
        Me.GroupBox24.Controls.Add(Me.tbarSpeedS1)
        Me.GroupBox24.Controls.Add(Me.cboPortAngleS1)
        Me.GroupBox24.Controls.Add(Me.Label26)
        Me.GroupBox24.Controls.Add(Me.cboUomS1)
        Me.GroupBox24.Controls.Add(Me.btnLockPortAngle1)
        Me.GroupBox24.Controls.Add(Me.btnLockSpeed1)
        Me.GroupBox24.Controls.Add(Me.btnLockModel1)
        Me.GroupBox24.Controls.Add(Me.Label82)
        Me.GroupBox24.Controls.Add(Me.cboCoolingWaterFlowUOMS1)
        Me.GroupBox24.Controls.Add(Me.lblCoolingWaterFlowS1)
        Me.GroupBox24.Controls.Add(Me.cboJacketHeatUOMS1)
        Me.GroupBox24.Controls.Add(Me.lblJacketHeatS1)
        Me.GroupBox24.Controls.Add(Me.cboDischgTempUOMS1)
        Me.GroupBox24.Controls.Add(Me.lblDischgTempS1)
        Me.GroupBox24.Controls.Add(Me.cboRequiredHPUOMS1)
        Me.GroupBox24.Controls.Add(Me.lblRequiredHPS1)
        Me.GroupBox24.Controls.Add(Me.lblPressureRatioS1)
        Me.GroupBox24.Controls.Add(Me.cboActInletVolumeUOMS1)
        Me.GroupBox24.Controls.Add(Me.lblActInletVolumeS1)
        Me.GroupBox24.Controls.Add(Me.Label78)
        Me.GroupBox24.Controls.Add(Me.txtSpeedS1)
        Me.GroupBox24.Controls.Add(Me.Label80)
        Me.GroupBox24.Controls.Add(Me.cboModelS1)
        Me.GroupBox24.Location = New System.Drawing.Point(6, 128)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(328, 280)
        Me.GroupBox24.TabIndex = 1
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Expected Results"
        '
        'lblOpTorqueUOMS1
        '
        Me.lblOpTorqueUOMS1.AutoSize = True
        Me.lblOpTorqueUOMS1.Location = New System.Drawing.Point(100, 176)
        Me.lblOpTorqueUOMS1.Name = "lblOpTorqueUOMS1"
        Me.lblOpTorqueUOMS1.Size = New System.Drawing.Size(27, 13)
        Me.lblOpTorqueUOMS1.TabIndex = 76
        Me.lblOpTorqueUOMS1.Text = "lbf-ft"
        '
        'lblOpTorqueS1
        '
        Me.lblOpTorqueS1.Location = New System.Drawing.Point(6, 173)
        Me.lblOpTorqueS1.Name = "lblOpTorqueS1"
    End Sub

End Class
