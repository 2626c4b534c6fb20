<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGasAnalysis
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
        Me.components = New System.ComponentModel.Container
        Me.txtMixtureName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboGasDescription = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.grdGases = New System.Windows.Forms.DataGridView
        Me.btnReturn = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblTotalMolPct = New System.Windows.Forms.Label
        Me.lblTotalSpecGravity = New System.Windows.Forms.Label
        Me.lblTotalKValue = New System.Windows.Forms.Label
        Me.lblTotalMolecularWeight = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.grdSearch = New System.Windows.Forms.DataGridView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnNormalize = New System.Windows.Forms.Button
        Me.btnClearSearch = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.cboCommonMixtures = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rdoInletPressureGauge = New System.Windows.Forms.RadioButton
        Me.rdoInletPressureAbs = New System.Windows.Forms.RadioButton
        Me.cboInletPressureUOM = New System.Windows.Forms.ComboBox
        Me.txtInletPressure = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cboInletTempUOM = New System.Windows.Forms.ComboBox
        Me.txtInletTemp = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.grpWaterVapor = New System.Windows.Forms.GroupBox
        Me.chkWaterVapor = New System.Windows.Forms.CheckBox
        Me.txtPctSaturation = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.grdGases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.grpWaterVapor.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtMixtureName
        '
        Me.txtMixtureName.Location = New System.Drawing.Point(129, 12)
        Me.txtMixtureName.MaxLength = 50
        Me.txtMixtureName.Name = "txtMixtureName"
        Me.txtMixtureName.Size = New System.Drawing.Size(207, 20)
        Me.txtMixtureName.TabIndex = 17
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(48, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Mixture Name:"
        '
        'cboGasDescription
        '
        Me.cboGasDescription.FormattingEnabled = True
        Me.cboGasDescription.Location = New System.Drawing.Point(104, 30)
        Me.cboGasDescription.Name = "cboGasDescription"
        Me.cboGasDescription.Size = New System.Drawing.Size(207, 21)
        Me.cboGasDescription.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(13, 33)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Gas Component:"
        '
        'grdGases
        '
        Me.grdGases.AllowDrop = True
        Me.grdGases.AllowUserToAddRows = False
        Me.grdGases.AllowUserToDeleteRows = False
        Me.grdGases.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdGases.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdGases.Location = New System.Drawing.Point(12, 160)
        Me.grdGases.Name = "grdGases"
        Me.grdGases.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdGases.Size = New System.Drawing.Size(839, 383)
        Me.grdGases.TabIndex = 20
        '
        'btnReturn
        '
        Me.btnReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReturn.Location = New System.Drawing.Point(867, 9)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(75, 23)
        Me.btnReturn.TabIndex = 21
        Me.btnReturn.Text = "Return"
        Me.btnReturn.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(867, 38)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 22
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(317, 27)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 23
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(867, 113)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 24
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(467, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Mol %:"
        '
        'lblTotalMolPct
        '
        Me.lblTotalMolPct.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalMolPct.AutoSize = True
        Me.lblTotalMolPct.Location = New System.Drawing.Point(511, 142)
        Me.lblTotalMolPct.Name = "lblTotalMolPct"
        Me.lblTotalMolPct.Size = New System.Drawing.Size(35, 13)
        Me.lblTotalMolPct.TabIndex = 26
        Me.lblTotalMolPct.Text = "Mol %"
        '
        'lblTotalSpecGravity
        '
        Me.lblTotalSpecGravity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalSpecGravity.AutoSize = True
        Me.lblTotalSpecGravity.Location = New System.Drawing.Point(696, 142)
        Me.lblTotalSpecGravity.Name = "lblTotalSpecGravity"
        Me.lblTotalSpecGravity.Size = New System.Drawing.Size(68, 13)
        Me.lblTotalSpecGravity.TabIndex = 27
        Me.lblTotalSpecGravity.Text = "Spec Gravity"
        '
        'lblTotalKValue
        '
        Me.lblTotalKValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalKValue.AutoSize = True
        Me.lblTotalKValue.Location = New System.Drawing.Point(816, 142)
        Me.lblTotalKValue.Name = "lblTotalKValue"
        Me.lblTotalKValue.Size = New System.Drawing.Size(38, 13)
        Me.lblTotalKValue.TabIndex = 28
        Me.lblTotalKValue.Text = "Cp/Cv"
        '
        'lblTotalMolecularWeight
        '
        Me.lblTotalMolecularWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalMolecularWeight.AutoSize = True
        Me.lblTotalMolecularWeight.Location = New System.Drawing.Point(589, 142)
        Me.lblTotalMolecularWeight.Name = "lblTotalMolecularWeight"
        Me.lblTotalMolecularWeight.Size = New System.Drawing.Size(61, 13)
        Me.lblTotalMolecularWeight.TabIndex = 29
        Me.lblTotalMolecularWeight.Text = "Mol Weight"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(553, 142)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "MW:"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(665, 142)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 13)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "SG:"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(770, 142)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 13)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "Cp/Cv:"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(104, 82)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(207, 20)
        Me.txtSearch.TabIndex = 34
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(54, 85)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "Search:"
        '
        'grdSearch
        '
        Me.grdSearch.AllowUserToAddRows = False
        Me.grdSearch.AllowUserToDeleteRows = False
        Me.grdSearch.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdSearch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSearch.Location = New System.Drawing.Point(189, 150)
        Me.grdSearch.Name = "grdSearch"
        Me.grdSearch.Size = New System.Drawing.Size(545, 200)
        Me.grdSearch.TabIndex = 35
        Me.grdSearch.Visible = False
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Location = New System.Drawing.Point(867, 142)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 36
        Me.btnClear.Text = "Clear Zeros"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnNormalize
        '
        Me.btnNormalize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNormalize.Location = New System.Drawing.Point(867, 171)
        Me.btnNormalize.Name = "btnNormalize"
        Me.btnNormalize.Size = New System.Drawing.Size(75, 23)
        Me.btnNormalize.TabIndex = 37
        Me.btnNormalize.Text = "Normalize"
        Me.btnNormalize.UseVisualStyleBackColor = True
        '
        'btnClearSearch
        '
        Me.btnClearSearch.Location = New System.Drawing.Point(317, 54)
        Me.btnClearSearch.Name = "btnClearSearch"
        Me.btnClearSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnClearSearch.TabIndex = 38
        Me.btnClearSearch.Text = "Clear"
        Me.btnClearSearch.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.Location = New System.Drawing.Point(857, 219)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(44, 23)
        Me.btnUp.TabIndex = 39
        Me.btnUp.Text = "Up"
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.Location = New System.Drawing.Point(857, 248)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(44, 23)
        Me.btnDown.TabIndex = 40
        Me.btnDown.Text = "Down"
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'cboCommonMixtures
        '
        Me.cboCommonMixtures.FormattingEnabled = True
        Me.cboCommonMixtures.Location = New System.Drawing.Point(104, 54)
        Me.cboCommonMixtures.Name = "cboCommonMixtures"
        Me.cboCommonMixtures.Size = New System.Drawing.Size(207, 21)
        Me.cboCommonMixtures.TabIndex = 41
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(5, 57)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 13)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "Common Mixtures:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdoInletPressureGauge)
        Me.GroupBox2.Controls.Add(Me.rdoInletPressureAbs)
        Me.GroupBox2.Location = New System.Drawing.Point(261, 37)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(117, 30)
        Me.GroupBox2.TabIndex = 49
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
        'cboInletPressureUOM
        '
        Me.cboInletPressureUOM.FormattingEnabled = True
        Me.cboInletPressureUOM.Location = New System.Drawing.Point(177, 44)
        Me.cboInletPressureUOM.Name = "cboInletPressureUOM"
        Me.cboInletPressureUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboInletPressureUOM.TabIndex = 48
        '
        'txtInletPressure
        '
        Me.txtInletPressure.Location = New System.Drawing.Point(109, 44)
        Me.txtInletPressure.Name = "txtInletPressure"
        Me.txtInletPressure.Size = New System.Drawing.Size(62, 20)
        Me.txtInletPressure.TabIndex = 47
        Me.txtInletPressure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(29, 47)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 13)
        Me.Label18.TabIndex = 46
        Me.Label18.Text = "Inlet Pressure:"
        '
        'cboInletTempUOM
        '
        Me.cboInletTempUOM.FormattingEnabled = True
        Me.cboInletTempUOM.Location = New System.Drawing.Point(177, 20)
        Me.cboInletTempUOM.Name = "cboInletTempUOM"
        Me.cboInletTempUOM.Size = New System.Drawing.Size(78, 21)
        Me.cboInletTempUOM.TabIndex = 45
        '
        'txtInletTemp
        '
        Me.txtInletTemp.Location = New System.Drawing.Point(109, 21)
        Me.txtInletTemp.Name = "txtInletTemp"
        Me.txtInletTemp.Size = New System.Drawing.Size(62, 20)
        Me.txtInletTemp.TabIndex = 44
        Me.txtInletTemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(93, 13)
        Me.Label15.TabIndex = 43
        Me.Label15.Text = "Inlet Temperature:"
        '
        'grpWaterVapor
        '
        Me.grpWaterVapor.Controls.Add(Me.chkWaterVapor)
        Me.grpWaterVapor.Controls.Add(Me.txtPctSaturation)
        Me.grpWaterVapor.Controls.Add(Me.Label22)
        Me.grpWaterVapor.Controls.Add(Me.Label15)
        Me.grpWaterVapor.Controls.Add(Me.GroupBox2)
        Me.grpWaterVapor.Controls.Add(Me.txtInletTemp)
        Me.grpWaterVapor.Controls.Add(Me.cboInletPressureUOM)
        Me.grpWaterVapor.Controls.Add(Me.cboInletTempUOM)
        Me.grpWaterVapor.Controls.Add(Me.txtInletPressure)
        Me.grpWaterVapor.Controls.Add(Me.Label18)
        Me.grpWaterVapor.Location = New System.Drawing.Point(20, 38)
        Me.grpWaterVapor.Name = "grpWaterVapor"
        Me.grpWaterVapor.Size = New System.Drawing.Size(416, 100)
        Me.grpWaterVapor.TabIndex = 50
        Me.grpWaterVapor.TabStop = False
        Me.grpWaterVapor.Text = "Water Saturation"
        '
        'chkWaterVapor
        '
        Me.chkWaterVapor.AutoSize = True
        Me.chkWaterVapor.Location = New System.Drawing.Point(264, 73)
        Me.chkWaterVapor.Name = "chkWaterVapor"
        Me.chkWaterVapor.Size = New System.Drawing.Size(137, 17)
        Me.chkWaterVapor.TabIndex = 52
        Me.chkWaterVapor.Text = "Apply Relative Humidity"
        Me.chkWaterVapor.UseVisualStyleBackColor = True
        '
        'txtPctSaturation
        '
        Me.txtPctSaturation.Location = New System.Drawing.Point(109, 68)
        Me.txtPctSaturation.Name = "txtPctSaturation"
        Me.txtPctSaturation.Size = New System.Drawing.Size(62, 20)
        Me.txtPctSaturation.TabIndex = 51
        Me.txtPctSaturation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(34, 71)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(69, 13)
        Me.Label22.TabIndex = 50
        Me.Label22.Text = "% Saturation:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboCommonMixtures)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cboGasDescription)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.btnClearSearch)
        Me.GroupBox1.Controls.Add(Me.txtSearch)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Location = New System.Drawing.Point(442, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(409, 126)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Gases "
        '
        'frmGasAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(954, 555)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpWaterVapor)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnNormalize)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.grdSearch)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblTotalMolecularWeight)
        Me.Controls.Add(Me.lblTotalKValue)
        Me.Controls.Add(Me.lblTotalSpecGravity)
        Me.Controls.Add(Me.lblTotalMolPct)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnReturn)
        Me.Controls.Add(Me.grdGases)
        Me.Controls.Add(Me.txtMixtureName)
        Me.Controls.Add(Me.Label5)
        Me.Name = "frmGasAnalysis"
        Me.Text = "Gas Analysis"
        CType(Me.grdGases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpWaterVapor.ResumeLayout(False)
        Me.grpWaterVapor.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtMixtureName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboGasDescription As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents grdGases As System.Windows.Forms.DataGridView
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTotalMolPct As System.Windows.Forms.Label
    Friend WithEvents lblTotalSpecGravity As System.Windows.Forms.Label
    Friend WithEvents lblTotalKValue As System.Windows.Forms.Label
    Friend WithEvents lblTotalMolecularWeight As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents grdSearch As System.Windows.Forms.DataGridView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnNormalize As System.Windows.Forms.Button
    Friend WithEvents btnClearSearch As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents cboCommonMixtures As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoInletPressureGauge As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInletPressureAbs As System.Windows.Forms.RadioButton
    Friend WithEvents cboInletPressureUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtInletPressure As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboInletTempUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtInletTemp As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents grpWaterVapor As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPctSaturation As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chkWaterVapor As System.Windows.Forms.CheckBox
End Class
