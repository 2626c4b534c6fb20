Partial Class frmSizing
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim ChartArea66 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend66 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series129 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series130 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series131 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea65 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend65 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series126 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series127 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series128 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.lblOpTorqueS1.Size = New System.Drawing.Size(88, 18)
        Me.lblOpTorqueS1.TabIndex = 75
        Me.lblOpTorqueS1.Text = "Op Torque"
        Me.lblOpTorqueS1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblActInletVolumeUOMS1Detail.Location = New System.Drawing.Point(184, 102)
        Me.lblActInletVolumeUOMS1Detail.Name = "lblActInletVolumeUOMS1Detail"
        Me.lblActInletVolumeUOMS1Detail.Size = New System.Drawing.Size(131, 19)
        Me.lblActInletVolumeUOMS1Detail.TabIndex = 74
        Me.lblActInletVolumeUOMS1Detail.Text = "temp, pressure"
        Me.lblActInletVolumeUOMS1Detail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbarSpeedS1.Location = New System.Drawing.Point(99, 64)
        Me.tbarSpeedS1.Name = "tbarSpeedS1"
        Me.tbarSpeedS1.Size = New System.Drawing.Size(87, 45)
        Me.tbarSpeedS1.TabIndex = 73
        Me.tbarSpeedS1.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.tbarSpeedS1.Visible = False
        Me.cboPortAngleS1.FormattingEnabled = True
        Me.cboPortAngleS1.Location = New System.Drawing.Point(201, 45)
        Me.cboPortAngleS1.Name = "cboPortAngleS1"
        Me.cboPortAngleS1.Size = New System.Drawing.Size(48, 21)
        Me.cboPortAngleS1.TabIndex = 5
        Me.Label26.Location = New System.Drawing.Point(46, 76)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 18)
        Me.Label26.TabIndex = 71
        Me.Label26.Text = "UOM"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cboUomS1.FormattingEnabled = True
        Me.cboUomS1.Location = New System.Drawing.Point(100, 73)
        Me.cboUomS1.Name = "cboUomS1"
        Me.cboUomS1.Size = New System.Drawing.Size(168, 21)
        Me.cboUomS1.TabIndex = 6
        Me.btnLockPortAngle1.Location = New System.Drawing.Point(201, 19)
        Me.btnLockPortAngle1.Name = "btnLockPortAngle1"
        Me.btnLockPortAngle1.Size = New System.Drawing.Size(67, 21)
        Me.btnLockPortAngle1.TabIndex = 4
        Me.btnLockPortAngle1.Text = "Port Angle"
        Me.btnLockPortAngle1.UseVisualStyleBackColor = True
        Me.btnLockSpeed1.Location = New System.Drawing.Point(108, 19)
        Me.btnLockSpeed1.Name = "btnLockSpeed1"
        Me.btnLockSpeed1.Size = New System.Drawing.Size(47, 21)
        Me.btnLockSpeed1.TabIndex = 2
        Me.btnLockSpeed1.Text = "Speed"
        Me.btnLockSpeed1.UseVisualStyleBackColor = True
        Me.btnLockModel1.Location = New System.Drawing.Point(21, 19)
        Me.btnLockModel1.Name = "btnLockModel1"
        Me.btnLockModel1.Size = New System.Drawing.Size(47, 21)
        Me.btnLockModel1.TabIndex = 0
        Me.btnLockModel1.Text = "Model"
        Me.btnLockModel1.UseVisualStyleBackColor = True
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(255, 48)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(27, 13)
        Me.Label82.TabIndex = 64
        Me.Label82.Text = "Deg"
        Me.cboCoolingWaterFlowUOMS1.FormattingEnabled = True
        Me.cboCoolingWaterFlowUOMS1.Location = New System.Drawing.Point(100, 246)
        Me.cboCoolingWaterFlowUOMS1.Name = "cboCoolingWaterFlowUOMS1"
        Me.cboCoolingWaterFlowUOMS1.Size = New System.Drawing.Size(78, 21)
        Me.cboCoolingWaterFlowUOMS1.TabIndex = 11
        Me.lblCoolingWaterFlowS1.Location = New System.Drawing.Point(6, 249)
        Me.lblCoolingWaterFlowS1.Name = "lblCoolingWaterFlowS1"
        Me.lblCoolingWaterFlowS1.Size = New System.Drawing.Size(88, 18)
        Me.lblCoolingWaterFlowS1.TabIndex = 62
        Me.lblCoolingWaterFlowS1.Text = "CWF"
        Me.lblCoolingWaterFlowS1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cboJacketHeatUOMS1.FormattingEnabled = True
        Me.cboJacketHeatUOMS1.Location = New System.Drawing.Point(100, 222)
        Me.cboJacketHeatUOMS1.Name = "cboJacketHeatUOMS1"
        Me.cboJacketHeatUOMS1.Size = New System.Drawing.Size(78, 21)
        Me.cboJacketHeatUOMS1.TabIndex = 10
        Me.lblJacketHeatS1.Location = New System.Drawing.Point(6, 225)
        Me.lblJacketHeatS1.Name = "lblJacketHeatS1"
        Me.lblJacketHeatS1.Size = New System.Drawing.Size(88, 18)
        Me.lblJacketHeatS1.TabIndex = 59
        Me.lblJacketHeatS1.Text = "Jacket Heat"
        Me.lblJacketHeatS1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cboDischgTempUOMS1.FormattingEnabled = True
        Me.cboDischgTempUOMS1.Location = New System.Drawing.Point(100, 197)
        Me.cboDischgTempUOMS1.Name = "cboDischgTempUOMS1"
        Me.cboDischgTempUOMS1.Size = New System.Drawing.Size(78, 21)
        Me.cboDischgTempUOMS1.TabIndex = 9
        Me.lblDischgTempS1.Location = New System.Drawing.Point(6, 200)
        Me.lblDischgTempS1.Name = "lblDischgTempS1"
        Me.lblDischgTempS1.Size = New System.Drawing.Size(88, 18)
        Me.lblDischgTempS1.TabIndex = 56
        Me.lblDischgTempS1.Text = "Dischg Temp"
        Me.lblDischgTempS1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cboRequiredHPUOMS1.FormattingEnabled = True
        Me.cboRequiredHPUOMS1.Location = New System.Drawing.Point(100, 147)
        Me.cboRequiredHPUOMS1.Name = "cboRequiredHPUOMS1"
        Me.cboRequiredHPUOMS1.Size = New System.Drawing.Size(78, 21)
        Me.cboRequiredHPUOMS1.TabIndex = 8
        Me.lblRequiredHPS1.Location = New System.Drawing.Point(6, 148)
        Me.lblRequiredHPS1.Name = "lblRequiredHPS1"
        Me.lblRequiredHPS1.Size = New System.Drawing.Size(88, 18)
        Me.lblRequiredHPS1.TabIndex = 53
        Me.lblRequiredHPS1.Text = "Req HP"
        Me.lblRequiredHPS1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPressureRatioS1.Location = New System.Drawing.Point(6, 127)
        Me.lblPressureRatioS1.Name = "lblPressureRatioS1"
        Me.lblPressureRatioS1.Size = New System.Drawing.Size(88, 18)
        Me.lblPressureRatioS1.TabIndex = 50
        Me.lblPressureRatioS1.Text = "Pres Ratio"
        Me.lblPressureRatioS1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cboActInletVolumeUOMS1.FormattingEnabled = True
        Me.cboActInletVolumeUOMS1.Location = New System.Drawing.Point(100, 99)
        Me.cboActInletVolumeUOMS1.Name = "cboActInletVolumeUOMS1"
        Me.cboActInletVolumeUOMS1.Size = New System.Drawing.Size(78, 21)
        Me.cboActInletVolumeUOMS1.TabIndex = 7
        Me.lblActInletVolumeS1.Location = New System.Drawing.Point(6, 102)
        Me.lblActInletVolumeS1.Name = "lblActInletVolumeS1"
        Me.lblActInletVolumeS1.Size = New System.Drawing.Size(88, 18)
        Me.lblActInletVolumeS1.TabIndex = 47
        Me.lblActInletVolumeS1.Text = "Act Inlet Vol"
        Me.lblActInletVolumeS1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(155, 48)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(31, 13)
        Me.Label78.TabIndex = 44
        Me.Label78.Text = "RPM"
        Me.txtSpeedS1.Location = New System.Drawing.Point(108, 45)
        Me.txtSpeedS1.Name = "txtSpeedS1"
        Me.txtSpeedS1.Size = New System.Drawing.Size(44, 20)
        Me.txtSpeedS1.TabIndex = 3
        Me.txtSpeedS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(87, 48)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(20, 13)
        Me.Label80.TabIndex = 4
        Me.Label80.Text = "At:"
        Me.cboModelS1.FormattingEnabled = True
        Me.cboModelS1.Location = New System.Drawing.Point(6, 45)
        Me.cboModelS1.Name = "cboModelS1"
        Me.cboModelS1.Size = New System.Drawing.Size(78, 21)
        Me.cboModelS1.TabIndex = 1
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(20, 98)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(87, 13)
        Me.Label69.TabIndex = 44
        Me.Label69.Text = "Dischg Pressure:"
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(33, 72)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(74, 13)
        Me.Label71.TabIndex = 43
        Me.Label71.Text = "Inlet Pressure:"
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(20, 338)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(88, 13)
        Me.Label50.TabIndex = 58
        Me.Label50.Text = "Discharge Temp:"
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(14, 46)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(93, 13)
        Me.Label74.TabIndex = 42
        Me.Label74.Text = "Inlet Temperature:"
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(21, 285)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(86, 13)
        Me.Label65.TabIndex = 55
        Me.Label65.Text = "Required Power:"
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(68, 183)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(39, 13)
        Me.Label81.TabIndex = 0
        Me.Label81.Text = "Model:"
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(1, 237)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(106, 13)
        Me.Label75.TabIndex = 49
        Me.Label75.Text = "Achieved Flow Rate:"
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(28, 263)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(79, 13)
        Me.Label72.TabIndex = 52
        Me.Label72.Text = "Pressure Ratio:"
        Me.TabLube.Controls.Add(Me.GroupBox30)
        Me.TabLube.Controls.Add(Me.GroupBox29)
        Me.TabLube.Controls.Add(Me.GroupBox26)
        Me.TabLube.Location = New System.Drawing.Point(4, 22)
        Me.TabLube.Name = "TabLube"
        Me.TabLube.Padding = New System.Windows.Forms.Padding(3)
        Me.TabLube.Size = New System.Drawing.Size(800, 652)
        Me.TabLube.TabIndex = 6
        Me.TabLube.Text = "Lube"
        Me.TabLube.UseVisualStyleBackColor = True
        Me.GroupBox30.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.GroupBox30.Controls.Add(Me.grpStage2)
        Me.GroupBox30.Controls.Add(Me.grpStage1)
        Me.GroupBox30.Controls.Add(Me.lblPerDay)
        Me.GroupBox30.Controls.Add(Me.lblPerHour)
        Me.GroupBox30.Controls.Add(Me.Label44)
        Me.GroupBox30.Controls.Add(Me.lblDropsUOM)
        Me.GroupBox30.Controls.Add(Me.lblPerMinute)
        Me.GroupBox30.Controls.Add(Me.rdoMetric)
        Me.GroupBox30.Controls.Add(Me.rdoStandard)
        Me.GroupBox30.Location = New System.Drawing.Point(6, 282)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(402, 193)
        Me.GroupBox30.TabIndex = 40
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "Oil Flow Rate"
        Me.grpStage2.Controls.Add(Me.txtPintsDay2)
        Me.grpStage2.Controls.Add(Me.txtPintsHr2)
        Me.grpStage2.Controls.Add(Me.Label32)
        Me.grpStage2.Controls.Add(Me.txt14000Rings2)
        Me.grpStage2.Controls.Add(Me.txt14000Compressor2)
        Me.grpStage2.Controls.Add(Me.lblRings2)
        Me.grpStage2.Location = New System.Drawing.Point(255, 48)
        Me.grpStage2.Name = "grpStage2"
        Me.grpStage2.Size = New System.Drawing.Size(132, 136)
        Me.grpStage2.TabIndex = 45
        Me.grpStage2.TabStop = False
        Me.grpStage2.Text = "Stage 2"
        Me.txtPintsDay2.Location = New System.Drawing.Point(68, 101)
        Me.txtPintsDay2.Name = "txtPintsDay2"
        Me.txtPintsDay2.Size = New System.Drawing.Size(56, 20)
        Me.txtPintsDay2.TabIndex = 32
        Me.txtPintsHr2.Location = New System.Drawing.Point(68, 79)
        Me.txtPintsHr2.Name = "txtPintsHr2"
        Me.txtPintsHr2.Size = New System.Drawing.Size(56, 20)
        Me.txtPintsHr2.TabIndex = 31
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(65, 15)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(62, 13)
        Me.Label32.TabIndex = 26
        Me.Label32.Text = "Compressor"
        Me.txt14000Rings2.Location = New System.Drawing.Point(6, 31)
        Me.txt14000Rings2.Name = "txt14000Rings2"
        Me.txt14000Rings2.Size = New System.Drawing.Size(56, 20)
        Me.txt14000Rings2.TabIndex = 30
        Me.txt14000Compressor2.Location = New System.Drawing.Point(68, 31)
        Me.txt14000Compressor2.Name = "txt14000Compressor2"
        Me.txt14000Compressor2.Size = New System.Drawing.Size(56, 20)
        Me.txt14000Compressor2.TabIndex = 27
        Me.lblRings2.AutoSize = True
        Me.lblRings2.Location = New System.Drawing.Point(17, 15)
        Me.lblRings2.Name = "lblRings2"
        Me.lblRings2.Size = New System.Drawing.Size(34, 13)
        Me.lblRings2.TabIndex = 29
        Me.lblRings2.Text = "Rings"
        Me.grpStage1.Controls.Add(Me.txtPintsDay1)
        Me.grpStage1.Controls.Add(Me.Label34)
        Me.grpStage1.Controls.Add(Me.txt14000Compressor1)
        Me.grpStage1.Controls.Add(Me.lblRings1)
        Me.grpStage1.Controls.Add(Me.txt14000Rings1)
        Me.grpStage1.Controls.Add(Me.txtPintsHr1)
        Me.grpStage1.Location = New System.Drawing.Point(117, 48)
        Me.grpStage1.Name = "grpStage1"
        Me.grpStage1.Size = New System.Drawing.Size(132, 136)
        Me.grpStage1.TabIndex = 45
        Me.grpStage1.TabStop = False
        Me.grpStage1.Text = "Stage 1"
        Me.txtPintsDay1.Location = New System.Drawing.Point(68, 101)
        Me.txtPintsDay1.Name = "txtPintsDay1"
        Me.txtPintsDay1.Size = New System.Drawing.Size(56, 20)
        Me.txtPintsDay1.TabIndex = 23
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(65, 15)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(62, 13)
        Me.Label34.TabIndex = 10
        Me.Label34.Text = "Compressor"
        Me.txt14000Compressor1.Location = New System.Drawing.Point(68, 31)
        Me.txt14000Compressor1.Name = "txt14000Compressor1"
        Me.txt14000Compressor1.Size = New System.Drawing.Size(56, 20)
        Me.txt14000Compressor1.TabIndex = 14
        Me.lblRings1.AutoSize = True
        Me.lblRings1.Location = New System.Drawing.Point(16, 15)
        Me.lblRings1.Name = "lblRings1"
        Me.lblRings1.Size = New System.Drawing.Size(34, 13)
        Me.lblRings1.TabIndex = 16
        Me.lblRings1.Text = "Rings"
        Me.txt14000Rings1.Location = New System.Drawing.Point(6, 31)
        Me.txt14000Rings1.Name = "txt14000Rings1"
        Me.txt14000Rings1.Size = New System.Drawing.Size(56, 20)
        Me.txt14000Rings1.TabIndex = 17
        Me.txtPintsHr1.Location = New System.Drawing.Point(68, 79)
        Me.txtPintsHr1.Name = "txtPintsHr1"
        Me.txtPintsHr1.Size = New System.Drawing.Size(56, 20)
        Me.txtPintsHr1.TabIndex = 22
        Me.lblPerDay.AutoSize = True
        Me.lblPerDay.Location = New System.Drawing.Point(13, 152)
        Me.lblPerDay.Name = "lblPerDay"
        Me.lblPerDay.Size = New System.Drawing.Size(52, 13)
        Me.lblPerDay.TabIndex = 21
        Me.lblPerDay.Text = "Pints/day"
        Me.lblPerHour.AutoSize = True
        Me.lblPerHour.Location = New System.Drawing.Point(13, 130)
        Me.lblPerHour.Name = "lblPerHour"
        Me.lblPerHour.Size = New System.Drawing.Size(44, 13)
        Me.lblPerHour.TabIndex = 20
        Me.lblPerHour.Text = "Pints/hr"
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(13, 108)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(100, 13)
        Me.Label44.TabIndex = 18
        Me.Label44.Text = "Total Oil Flow Rate:"
        Me.lblDropsUOM.AutoSize = True
        Me.lblDropsUOM.Location = New System.Drawing.Point(13, 82)
        Me.lblDropsUOM.Name = "lblDropsUOM"
        Me.lblDropsUOM.Size = New System.Drawing.Size(86, 13)
        Me.lblDropsUOM.TabIndex = 13
        Me.lblDropsUOM.Text = "(14000 drops/pt)"
        Me.lblPerMinute.AutoSize = True
        Me.lblPerMinute.Location = New System.Drawing.Point(17, 63)
        Me.lblPerMinute.Name = "lblPerMinute"
        Me.lblPerMinute.Size = New System.Drawing.Size(70, 13)
        Me.lblPerMinute.TabIndex = 11
        Me.lblPerMinute.Text = "Drops/min @"
        Me.rdoMetric.AutoSize = True
        Me.rdoMetric.Location = New System.Drawing.Point(113, 19)
        Me.rdoMetric.Name = "rdoMetric"
        Me.rdoMetric.Size = New System.Drawing.Size(54, 17)
        Me.rdoMetric.TabIndex = 1
        Me.rdoMetric.TabStop = True
        Me.rdoMetric.Text = "Metric"
        Me.rdoMetric.UseVisualStyleBackColor = True
        Me.rdoStandard.AutoSize = True
        Me.rdoStandard.Location = New System.Drawing.Point(24, 19)
        Me.rdoStandard.Name = "rdoStandard"
        Me.rdoStandard.Size = New System.Drawing.Size(68, 17)
        Me.rdoStandard.TabIndex = 0
        Me.rdoStandard.TabStop = True
        Me.rdoStandard.Text = "Standard"
        Me.rdoStandard.UseVisualStyleBackColor = True
        Me.GroupBox29.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.GroupBox29.Controls.Add(Me.txtMultiplier)
        Me.GroupBox29.Controls.Add(Me.Label30)
        Me.GroupBox29.Controls.Add(Me.txtOilGrade)
        Me.GroupBox29.Controls.Add(Me.Label31)
        Me.GroupBox29.Location = New System.Drawing.Point(6, 203)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(402, 73)
        Me.GroupBox29.TabIndex = 39
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "Lube Data"
        Me.txtMultiplier.Location = New System.Drawing.Point(113, 45)
        Me.txtMultiplier.Name = "txtMultiplier"
        Me.txtMultiplier.Size = New System.Drawing.Size(36, 20)
        Me.txtMultiplier.TabIndex = 8
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(56, 48)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(51, 13)
        Me.Label30.TabIndex = 7
        Me.Label30.Text = "Multiplier:"
        Me.txtOilGrade.Location = New System.Drawing.Point(113, 19)
        Me.txtOilGrade.Name = "txtOilGrade"
        Me.txtOilGrade.Size = New System.Drawing.Size(162, 20)
        Me.txtOilGrade.TabIndex = 6
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(53, 22)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(54, 13)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Oil Grade:"
        Me.GroupBox26.BackColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GroupBox26.Controls.Add(Me.lblNumberOfFeeds2)
        Me.GroupBox26.Controls.Add(Me.lblNumberOfFeeds)
        Me.GroupBox26.Controls.Add(Me.lblInletTempurature)
        Me.GroupBox26.Controls.Add(Me.Label1)
        Me.GroupBox26.Controls.Add(Me.lblModel2)
        Me.GroupBox26.Controls.Add(Me.Label3)
        Me.GroupBox26.Controls.Add(Me.lblSpeed)
        Me.GroupBox26.Controls.Add(Me.lblDischgTemp)
        Me.GroupBox26.Controls.Add(Me.lblDischgPressure)
        Me.GroupBox26.Controls.Add(Me.lblInletPressure)
        Me.GroupBox26.Controls.Add(Me.lblGasDescription)
        Me.GroupBox26.Controls.Add(Me.lblModel)
        Me.GroupBox26.Controls.Add(Me.Label6)
        Me.GroupBox26.Controls.Add(Me.Label7)
        Me.GroupBox26.Controls.Add(Me.Label8)
        Me.GroupBox26.Controls.Add(Me.Label9)
        Me.GroupBox26.Controls.Add(Me.Label28)
        Me.GroupBox26.Controls.Add(Me.Label29)
        Me.GroupBox26.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(402, 191)
        Me.GroupBox26.TabIndex = 38
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "Sizing"
        Me.lblNumberOfFeeds2.AutoSize = True
        Me.lblNumberOfFeeds2.Location = New System.Drawing.Point(187, 39)
        Me.lblNumberOfFeeds2.Name = "lblNumberOfFeeds2"
        Me.lblNumberOfFeeds2.Size = New System.Drawing.Size(39, 13)
        Me.lblNumberOfFeeds2.TabIndex = 16
        Me.lblNumberOfFeeds2.Text = "Model:"
        Me.lblNumberOfFeeds.AutoSize = True
        Me.lblNumberOfFeeds.Location = New System.Drawing.Point(110, 39)
        Me.lblNumberOfFeeds.Name = "lblNumberOfFeeds"
        Me.lblNumberOfFeeds.Size = New System.Drawing.Size(39, 13)
        Me.lblNumberOfFeeds.TabIndex = 15
        Me.lblNumberOfFeeds.Text = "Model:"
        Me.lblInletTempurature.AutoSize = True
        Me.lblInletTempurature.Location = New System.Drawing.Point(110, 98)
        Me.lblInletTempurature.Name = "lblInletTempurature"
        Me.lblInletTempurature.Size = New System.Drawing.Size(39, 13)
        Me.lblInletTempurature.TabIndex = 14
        Me.lblInletTempurature.Text = "Model:"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Inlet Tempurature:"
        Me.lblModel2.AutoSize = True
        Me.lblModel2.Location = New System.Drawing.Point(187, 20)
        Me.lblModel2.Name = "lblModel2"
        Me.lblModel2.Size = New System.Drawing.Size(39, 13)
        Me.lblModel2.TabIndex = 12
        Me.lblModel2.Text = "Model:"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Number Of Feeds:"
        Me.lblSpeed.AutoSize = True
        Me.lblSpeed.Location = New System.Drawing.Point(110, 162)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(39, 13)
        Me.lblSpeed.TabIndex = 11
        Me.lblSpeed.Text = "Model:"
        Me.lblDischgTemp.AutoSize = True
        Me.lblDischgTemp.Location = New System.Drawing.Point(110, 139)
        Me.lblDischgTemp.Name = "lblDischgTemp"
        Me.lblDischgTemp.Size = New System.Drawing.Size(39, 13)
        Me.lblDischgTemp.TabIndex = 10
        Me.lblDischgTemp.Text = "Model:"
        Me.lblDischgPressure.AutoSize = True
        Me.lblDischgPressure.Location = New System.Drawing.Point(110, 117)
        Me.lblDischgPressure.Name = "lblDischgPressure"
        Me.lblDischgPressure.Size = New System.Drawing.Size(39, 13)
        Me.lblDischgPressure.TabIndex = 9
        Me.lblDischgPressure.Text = "Model:"
        Me.lblInletPressure.AutoSize = True
        Me.lblInletPressure.Location = New System.Drawing.Point(110, 77)
        Me.lblInletPressure.Name = "lblInletPressure"
        Me.lblInletPressure.Size = New System.Drawing.Size(39, 13)
        Me.lblInletPressure.TabIndex = 8
        Me.lblInletPressure.Text = "Model:"
        Me.lblGasDescription.AutoSize = True
        Me.lblGasDescription.Location = New System.Drawing.Point(110, 56)
        Me.lblGasDescription.Name = "lblGasDescription"
        Me.lblGasDescription.Size = New System.Drawing.Size(39, 13)
        Me.lblGasDescription.TabIndex = 7
        Me.lblGasDescription.Text = "Model:"
        Me.lblModel.AutoSize = True
        Me.lblModel.Location = New System.Drawing.Point(110, 20)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.Size = New System.Drawing.Size(39, 13)
        Me.lblModel.TabIndex = 6
        Me.lblModel.Text = "Model:"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 162)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Speed:"
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 139)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Dischg Temp:"
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 117)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Dischg Pressure:"
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 77)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(74, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Inlet Pressure:"
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 20)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(39, 13)
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "Model:"
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 56)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(85, 13)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Gas Description:"
        Me.TabCurve.Controls.Add(Me.chtPower)
        Me.TabCurve.Controls.Add(Me.chtFlow)
        Me.TabCurve.Location = New System.Drawing.Point(4, 22)
        Me.TabCurve.Name = "TabCurve"
        Me.TabCurve.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCurve.Size = New System.Drawing.Size(800, 652)
        Me.TabCurve.TabIndex = 5
        Me.TabCurve.Text = "Curves"
        Me.TabCurve.UseVisualStyleBackColor = True
        ChartArea66.AxisX.Title = "Speed (RPM)"
        ChartArea66.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea66.AxisY.Title = "Power ()"
        ChartArea66.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea66.Name = "ChartArea1"
        Me.chtPower.ChartAreas.Add(ChartArea66)
        Legend66.Alignment = System.Drawing.StringAlignment.Far
        Legend66.BorderColor = System.Drawing.Color.Black
        Legend66.DockedToChartArea = "ChartArea1"
        Legend66.Name = "Legend1"
        Me.chtPower.Legends.Add(Legend66)
        Me.chtPower.Location = New System.Drawing.Point(24, 263)
        Me.chtPower.Name = "chtPower"
        Series129.BorderWidth = 3
        Series129.ChartArea = "ChartArea1"
        Series129.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series129.Legend = "Legend1"
        Series129.LegendText = "Acceptable Performance"
        Series129.Name = "Power"
        Series130.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        Series130.BorderWidth = 3
        Series130.ChartArea = "ChartArea1"
        Series130.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series130.Color = System.Drawing.Color.Red
        Series130.Legend = "Legend1"
        Series130.LegendText = "Performance Issue"
        Series130.Name = "WarningPower"
        Series131.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        Series131.BorderWidth = 3
        Series131.ChartArea = "ChartArea1"
        Series131.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series131.Color = System.Drawing.Color.Red
        Series131.IsVisibleInLegend = False
        Series131.Legend = "Legend1"
        Series131.LegendText = "Low Speed Issue"
        Series131.Name = "WarningPowerLow"
        Me.chtPower.Series.Add(Series129)
        Me.chtPower.Series.Add(Series130)
        Me.chtPower.Series.Add(Series131)
        Me.chtPower.Size = New System.Drawing.Size(735, 291)
        Me.chtPower.TabIndex = 38
        Me.chtPower.Text = "Chart1"
        ChartArea65.AxisX.MaximumAutoSize = 90.0!
        ChartArea65.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea65.AxisY.Title = "Flow Rate ()"
        ChartArea65.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea65.Name = "ChartArea1"
        Me.chtFlow.ChartAreas.Add(ChartArea65)
        Legend65.Alignment = System.Drawing.StringAlignment.Far
        Legend65.BorderColor = System.Drawing.Color.Black
        Legend65.DockedToChartArea = "ChartArea1"
        Legend65.Name = "Legend1"
        Me.chtFlow.Legends.Add(Legend65)
        Me.chtFlow.Location = New System.Drawing.Point(24, 4)
        Me.chtFlow.Name = "chtFlow"
        Series126.BorderWidth = 3
        Series126.ChartArea = "ChartArea1"
        Series126.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series126.Legend = "Legend1"
        Series126.LegendText = "Acceptable Performance"
        Series126.Name = "Flow"
        Series127.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        Series127.BorderWidth = 3
        Series127.ChartArea = "ChartArea1"
        Series127.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series127.Color = System.Drawing.Color.Red
        Series127.Legend = "Legend1"
        Series127.LegendText = "Performance Issue"
        Series127.Name = "WarningFlow"
        Series128.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        Series128.BorderWidth = 3
        Series128.ChartArea = "ChartArea1"
        Series128.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series128.Color = System.Drawing.Color.Red
        Series128.IsVisibleInLegend = False
        Series128.Legend = "Legend1"
        Series128.LegendText = "Low Speed Issue"
        Series128.Name = "WarningFlowLow"
        Me.chtFlow.Series.Add(Series126)
        Me.chtFlow.Series.Add(Series127)
        Me.chtFlow.Series.Add(Series128)
        Me.chtFlow.Size = New System.Drawing.Size(735, 276)
        Me.chtFlow.TabIndex = 0
        Me.chtFlow.Text = "Chart1"
        Me.tabNotes.BackColor = System.Drawing.SystemColors.Control
        Me.tabNotes.Controls.Add(Me.GroupBox12)
        Me.tabNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabNotes.Name = "tabNotes"
        Me.tabNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNotes.Size = New System.Drawing.Size(800, 652)
        Me.tabNotes.TabIndex = 3
        Me.tabNotes.Text = "Notes"
        Me.GroupBox12.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.GroupBox12.Controls.Add(Me.txtNotes)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(765, 342)
        Me.GroupBox12.TabIndex = 1
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Notes"
        Me.txtNotes.Location = New System.Drawing.Point(17, 19)
        Me.txtNotes.MaxLength = 2000
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(732, 300)
        Me.txtNotes.TabIndex = 0
        Me.TabLinks.BackColor = System.Drawing.SystemColors.Control
        Me.TabLinks.Controls.Add(Me.GroupBox18)
        Me.TabLinks.Location = New System.Drawing.Point(4, 22)
        Me.TabLinks.Name = "TabLinks"
        Me.TabLinks.Padding = New System.Windows.Forms.Padding(3)
        Me.TabLinks.Size = New System.Drawing.Size(800, 652)
        Me.TabLinks.TabIndex = 4
        Me.TabLinks.Text = "Links"
        Me.GroupBox18.BackColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GroupBox18.Controls.Add(Me.lnk2Stage)
        Me.GroupBox18.Controls.Add(Me.lnkStage2)
        Me.GroupBox18.Controls.Add(Me.Label2)
        Me.GroupBox18.Controls.Add(Me.lnkStage1)
        Me.GroupBox18.Location = New System.Drawing.Point(10, 11)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(757, 184)
        Me.GroupBox18.TabIndex = 0
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Model Link"
        Me.lnk2Stage.AutoSize = True
        Me.lnk2Stage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnk2Stage.Location = New System.Drawing.Point(23, 135)
        Me.lnk2Stage.Name = "lnk2Stage"
        Me.lnk2Stage.Size = New System.Drawing.Size(467, 20)
        Me.lnk2Stage.TabIndex = 10
    End Sub

End Class
