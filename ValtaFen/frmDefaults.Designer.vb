<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefaults
    Inherits System.Windows.Forms.Form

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTemp = New System.Windows.Forms.Label()
        Me.cboTempUOM = New System.Windows.Forms.ComboBox()
        Me.lblElevation = New System.Windows.Forms.Label()
        Me.cboElevationUOM = New System.Windows.Forms.ComboBox()
        Me.lblPressure = New System.Windows.Forms.Label()
        Me.cboPressureUOM = New System.Windows.Forms.ComboBox()
        Me.lblVolume = New System.Windows.Forms.Label()
        Me.cboVolumeUOM = New System.Windows.Forms.ComboBox()
        Me.lblHP = New System.Windows.Forms.Label()
        Me.cboHPUOM = New System.Windows.Forms.ComboBox()
        Me.lblJacketHeat = New System.Windows.Forms.Label()
        Me.cboJacketHeatUOM = New System.Windows.Forms.ComboBox()
        Me.lblCoolingWaterFlow = New System.Windows.Forms.Label()
        Me.cboCoolingWaterFlowUOM = New System.Windows.Forms.ComboBox()
        Me.lblCoolingMedia = New System.Windows.Forms.Label()
        Me.cboCoolingMediaUOM = New System.Windows.Forms.ComboBox()
        Me.lblOilFlow = New System.Windows.Forms.Label()
        Me.cboOilFlowUOM = New System.Windows.Forms.ComboBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTemp
        '
        Me.lblTemp.AutoSize = True
        Me.lblTemp.Location = New System.Drawing.Point(12, 18)
        Me.lblTemp.Name = "lblTemp"
        Me.lblTemp.TabIndex = 0
        Me.lblTemp.Text = "Temperature"
        '
        'cboTempUOM
        '
        Me.cboTempUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTempUOM.Location = New System.Drawing.Point(130, 15)
        Me.cboTempUOM.Name = "cboTempUOM"
        Me.cboTempUOM.Size = New System.Drawing.Size(150, 21)
        Me.cboTempUOM.TabIndex = 1
        '
        'lblElevation
        '
        Me.lblElevation.AutoSize = True
        Me.lblElevation.Location = New System.Drawing.Point(12, 48)
        Me.lblElevation.Name = "lblElevation"
        Me.lblElevation.TabIndex = 2
        Me.lblElevation.Text = "Elevation"
        '
        'cboElevationUOM
        '
        Me.cboElevationUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboElevationUOM.Location = New System.Drawing.Point(130, 45)
        Me.cboElevationUOM.Name = "cboElevationUOM"
        Me.cboElevationUOM.Size = New System.Drawing.Size(150, 21)
        Me.cboElevationUOM.TabIndex = 3
        '
        'lblPressure
        '
        Me.lblPressure.AutoSize = True
        Me.lblPressure.Location = New System.Drawing.Point(12, 78)
        Me.lblPressure.Name = "lblPressure"
        Me.lblPressure.TabIndex = 4
        Me.lblPressure.Text = "Pressure"
        '
        'cboPressureUOM
        '
        Me.cboPressureUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPressureUOM.Location = New System.Drawing.Point(130, 75)
        Me.cboPressureUOM.Name = "cboPressureUOM"
        Me.cboPressureUOM.Size = New System.Drawing.Size(150, 21)
        Me.cboPressureUOM.TabIndex = 5
        '
        'lblVolume
        '
        Me.lblVolume.AutoSize = True
        Me.lblVolume.Location = New System.Drawing.Point(12, 108)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.TabIndex = 6
        Me.lblVolume.Text = "Volume"
        '
        'cboVolumeUOM
        '
        Me.cboVolumeUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVolumeUOM.Location = New System.Drawing.Point(130, 105)
        Me.cboVolumeUOM.Name = "cboVolumeUOM"
        Me.cboVolumeUOM.Size = New System.Drawing.Size(150, 21)
        Me.cboVolumeUOM.TabIndex = 7
        '
        'lblHP
        '
        Me.lblHP.AutoSize = True
        Me.lblHP.Location = New System.Drawing.Point(12, 138)
        Me.lblHP.Name = "lblHP"
        Me.lblHP.TabIndex = 8
        Me.lblHP.Text = "Power"
        '
        'cboHPUOM
        '
        Me.cboHPUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHPUOM.Location = New System.Drawing.Point(130, 135)
        Me.cboHPUOM.Name = "cboHPUOM"
        Me.cboHPUOM.Size = New System.Drawing.Size(150, 21)
        Me.cboHPUOM.TabIndex = 9
        '
        'lblJacketHeat
        '
        Me.lblJacketHeat.AutoSize = True
        Me.lblJacketHeat.Location = New System.Drawing.Point(12, 168)
        Me.lblJacketHeat.Name = "lblJacketHeat"
        Me.lblJacketHeat.TabIndex = 10
        Me.lblJacketHeat.Text = "Jacket Heat"
        '
        'cboJacketHeatUOM
        '
        Me.cboJacketHeatUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJacketHeatUOM.Location = New System.Drawing.Point(130, 165)
        Me.cboJacketHeatUOM.Name = "cboJacketHeatUOM"
        Me.cboJacketHeatUOM.Size = New System.Drawing.Size(150, 21)
        Me.cboJacketHeatUOM.TabIndex = 11
        '
        'lblCoolingWaterFlow
        '
        Me.lblCoolingWaterFlow.AutoSize = True
        Me.lblCoolingWaterFlow.Location = New System.Drawing.Point(12, 198)
        Me.lblCoolingWaterFlow.Name = "lblCoolingWaterFlow"
        Me.lblCoolingWaterFlow.TabIndex = 12
        Me.lblCoolingWaterFlow.Text = "Cooling Water Flow"
        '
        'cboCoolingWaterFlowUOM
        '
        Me.cboCoolingWaterFlowUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCoolingWaterFlowUOM.Location = New System.Drawing.Point(130, 195)
        Me.cboCoolingWaterFlowUOM.Name = "cboCoolingWaterFlowUOM"
        Me.cboCoolingWaterFlowUOM.Size = New System.Drawing.Size(150, 21)
        Me.cboCoolingWaterFlowUOM.TabIndex = 13
        '
        'lblCoolingMedia
        '
        Me.lblCoolingMedia.AutoSize = True
        Me.lblCoolingMedia.Location = New System.Drawing.Point(12, 228)
        Me.lblCoolingMedia.Name = "lblCoolingMedia"
        Me.lblCoolingMedia.TabIndex = 14
        Me.lblCoolingMedia.Text = "Cooling Media"
        '
        'cboCoolingMediaUOM
        '
        Me.cboCoolingMediaUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCoolingMediaUOM.Location = New System.Drawing.Point(130, 225)
        Me.cboCoolingMediaUOM.Name = "cboCoolingMediaUOM"
        Me.cboCoolingMediaUOM.Size = New System.Drawing.Size(150, 21)
        Me.cboCoolingMediaUOM.TabIndex = 15
        '
        'lblOilFlow
        '
        Me.lblOilFlow.AutoSize = True
        Me.lblOilFlow.Location = New System.Drawing.Point(12, 258)
        Me.lblOilFlow.Name = "lblOilFlow"
        Me.lblOilFlow.TabIndex = 16
        Me.lblOilFlow.Text = "Oil Consumption"
        '
        'cboOilFlowUOM
        '
        Me.cboOilFlowUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOilFlowUOM.Location = New System.Drawing.Point(130, 255)
        Me.cboOilFlowUOM.Name = "cboOilFlowUOM"
        Me.cboOilFlowUOM.Size = New System.Drawing.Size(150, 21)
        Me.cboOilFlowUOM.TabIndex = 17
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(124, 290)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 18
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(205, 290)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmDefaults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(295, 325)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cboOilFlowUOM)
        Me.Controls.Add(Me.lblOilFlow)
        Me.Controls.Add(Me.cboCoolingMediaUOM)
        Me.Controls.Add(Me.lblCoolingMedia)
        Me.Controls.Add(Me.cboCoolingWaterFlowUOM)
        Me.Controls.Add(Me.lblCoolingWaterFlow)
        Me.Controls.Add(Me.cboJacketHeatUOM)
        Me.Controls.Add(Me.lblJacketHeat)
        Me.Controls.Add(Me.cboHPUOM)
        Me.Controls.Add(Me.lblHP)
        Me.Controls.Add(Me.cboVolumeUOM)
        Me.Controls.Add(Me.lblVolume)
        Me.Controls.Add(Me.cboPressureUOM)
        Me.Controls.Add(Me.lblPressure)
        Me.Controls.Add(Me.cboElevationUOM)
        Me.Controls.Add(Me.lblElevation)
        Me.Controls.Add(Me.cboTempUOM)
        Me.Controls.Add(Me.lblTemp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDefaults"
        Me.Text = "UOM Defaults"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTemp As System.Windows.Forms.Label
    Friend WithEvents cboTempUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblElevation As System.Windows.Forms.Label
    Friend WithEvents cboElevationUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblPressure As System.Windows.Forms.Label
    Friend WithEvents cboPressureUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblVolume As System.Windows.Forms.Label
    Friend WithEvents cboVolumeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblHP As System.Windows.Forms.Label
    Friend WithEvents cboHPUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblJacketHeat As System.Windows.Forms.Label
    Friend WithEvents cboJacketHeatUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblCoolingWaterFlow As System.Windows.Forms.Label
    Friend WithEvents cboCoolingWaterFlowUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblCoolingMedia As System.Windows.Forms.Label
    Friend WithEvents cboCoolingMediaUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblOilFlow As System.Windows.Forms.Label
    Friend WithEvents cboOilFlowUOM As System.Windows.Forms.ComboBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
