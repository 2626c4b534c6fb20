<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLube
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtApplication = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDestination = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCustomer = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAlternate = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSalesOffice = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtYear = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblNumberOfFeeds2 = New System.Windows.Forms.Label()
        Me.lblNumberOfFeeds = New System.Windows.Forms.Label()
        Me.lblInletTempurature = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblModel2 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.lblDischgTemp = New System.Windows.Forms.Label()
        Me.lblDischgPressure = New System.Windows.Forms.Label()
        Me.lblInletPressure = New System.Windows.Forms.Label()
        Me.lblGasDescription = New System.Windows.Forms.Label()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlGases = New System.Windows.Forms.Panel()
        Me.btnGasCancel = New System.Windows.Forms.Button()
        Me.btnGasOK = New System.Windows.Forms.Button()
        Me.grdGases = New System.Windows.Forms.DataGridView()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtMultiplier = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtOilGrade = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.grpStage2 = New System.Windows.Forms.GroupBox()
        Me.txtPintsDay2 = New System.Windows.Forms.TextBox()
        Me.txtPintsHr2 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txt14000Rings2 = New System.Windows.Forms.TextBox()
        Me.txt14000Compressor2 = New System.Windows.Forms.TextBox()
        Me.lblRings2 = New System.Windows.Forms.Label()
        Me.grpStage1 = New System.Windows.Forms.GroupBox()
        Me.txtPintsDay1 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txt14000Compressor1 = New System.Windows.Forms.TextBox()
        Me.lblRings1 = New System.Windows.Forms.Label()
        Me.txt14000Rings1 = New System.Windows.Forms.TextBox()
        Me.txtPintsHr1 = New System.Windows.Forms.TextBox()
        Me.lblPerDay = New System.Windows.Forms.Label()
        Me.lblPerHour = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblDropsUOM = New System.Windows.Forms.Label()
        Me.lblPerMinute = New System.Windows.Forms.Label()
        Me.rdoMetric = New System.Windows.Forms.RadioButton()
        Me.rdoStandard = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnGases = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlGases.SuspendLayout()
        CType(Me.grdGases, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.grpStage2.SuspendLayout()
        Me.grpStage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Gas Description:"
        '
        'txtApplication
        '
        Me.txtApplication.Location = New System.Drawing.Point(354, 78)
        Me.txtApplication.Name = "txtApplication"
        Me.txtApplication.ReadOnly = True
        Me.txtApplication.Size = New System.Drawing.Size(156, 20)
        Me.txtApplication.TabIndex = 36
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(289, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "Application"
        '
        'txtDestination
        '
        Me.txtDestination.Location = New System.Drawing.Point(354, 56)
        Me.txtDestination.Name = "txtDestination"
        Me.txtDestination.ReadOnly = True
        Me.txtDestination.Size = New System.Drawing.Size(156, 20)
        Me.txtDestination.TabIndex = 34
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(288, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "Destination"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(354, 34)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.ReadOnly = True
        Me.txtUserName.Size = New System.Drawing.Size(156, 20)
        Me.txtUserName.TabIndex = 32
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(288, 37)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "User Name"
        '
        'txtCustomer
        '
        Me.txtCustomer.Location = New System.Drawing.Point(354, 12)
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.ReadOnly = True
        Me.txtCustomer.Size = New System.Drawing.Size(156, 20)
        Me.txtCustomer.TabIndex = 30
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(297, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 13)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Customer"
        '
        'txtAlternate
        '
        Me.txtAlternate.Location = New System.Drawing.Point(82, 78)
        Me.txtAlternate.Name = "txtAlternate"
        Me.txtAlternate.ReadOnly = True
        Me.txtAlternate.Size = New System.Drawing.Size(89, 20)
        Me.txtAlternate.TabIndex = 28
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(27, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Alternate"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(82, 56)
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(89, 20)
        Me.txtID.TabIndex = 26
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(58, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "ID"
        '
        'txtSalesOffice
        '
        Me.txtSalesOffice.Location = New System.Drawing.Point(82, 34)
        Me.txtSalesOffice.Name = "txtSalesOffice"
        Me.txtSalesOffice.ReadOnly = True
        Me.txtSalesOffice.Size = New System.Drawing.Size(89, 20)
        Me.txtSalesOffice.TabIndex = 24
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Sales Office"
        '
        'txtYear
        '
        Me.txtYear.Location = New System.Drawing.Point(82, 12)
        Me.txtYear.Name = "txtYear"
        Me.txtYear.ReadOnly = True
        Me.txtYear.Size = New System.Drawing.Size(89, 20)
        Me.txtYear.TabIndex = 22
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(47, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Year"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblNumberOfFeeds2)
        Me.GroupBox1.Controls.Add(Me.lblNumberOfFeeds)
        Me.GroupBox1.Controls.Add(Me.lblInletTempurature)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.lblModel2)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.lblSpeed)
        Me.GroupBox1.Controls.Add(Me.lblDischgTemp)
        Me.GroupBox1.Controls.Add(Me.lblDischgPressure)
        Me.GroupBox1.Controls.Add(Me.lblInletPressure)
        Me.GroupBox1.Controls.Add(Me.lblGasDescription)
        Me.GroupBox1.Controls.Add(Me.lblModel)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(30, 114)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(402, 191)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sizing"
        '
        'lblNumberOfFeeds2
        '
        Me.lblNumberOfFeeds2.AutoSize = True
        Me.lblNumberOfFeeds2.Location = New System.Drawing.Point(187, 39)
        Me.lblNumberOfFeeds2.Name = "lblNumberOfFeeds2"
        Me.lblNumberOfFeeds2.Size = New System.Drawing.Size(39, 13)
        Me.lblNumberOfFeeds2.TabIndex = 16
        Me.lblNumberOfFeeds2.Text = "Model:"
        '
        'lblNumberOfFeeds
        '
        Me.lblNumberOfFeeds.AutoSize = True
        Me.lblNumberOfFeeds.Location = New System.Drawing.Point(110, 39)
        Me.lblNumberOfFeeds.Name = "lblNumberOfFeeds"
        Me.lblNumberOfFeeds.Size = New System.Drawing.Size(39, 13)
        Me.lblNumberOfFeeds.TabIndex = 15
        Me.lblNumberOfFeeds.Text = "Model:"
        '
        'lblInletTempurature
        '
        Me.lblInletTempurature.AutoSize = True
        Me.lblInletTempurature.Location = New System.Drawing.Point(110, 98)
        Me.lblInletTempurature.Name = "lblInletTempurature"
        Me.lblInletTempurature.Size = New System.Drawing.Size(39, 13)
        Me.lblInletTempurature.TabIndex = 14
        Me.lblInletTempurature.Text = "Model:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 98)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(93, 13)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "Inlet Tempurature:"
        '
        'lblModel2
        '
        Me.lblModel2.AutoSize = True
        Me.lblModel2.Location = New System.Drawing.Point(187, 20)
        Me.lblModel2.Name = "lblModel2"
        Me.lblModel2.Size = New System.Drawing.Size(39, 13)
        Me.lblModel2.TabIndex = 12
        Me.lblModel2.Text = "Model:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 39)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(93, 13)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "Number Of Feeds:"
        '
        'lblSpeed
        '
        Me.lblSpeed.AutoSize = True
        Me.lblSpeed.Location = New System.Drawing.Point(110, 162)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(39, 13)
        Me.lblSpeed.TabIndex = 11
        Me.lblSpeed.Text = "Model:"
        '
        'lblDischgTemp
        '
        Me.lblDischgTemp.AutoSize = True
        Me.lblDischgTemp.Location = New System.Drawing.Point(110, 139)
        Me.lblDischgTemp.Name = "lblDischgTemp"
        Me.lblDischgTemp.Size = New System.Drawing.Size(39, 13)
        Me.lblDischgTemp.TabIndex = 10
        Me.lblDischgTemp.Text = "Model:"
        '
        'lblDischgPressure
        '
        Me.lblDischgPressure.AutoSize = True
        Me.lblDischgPressure.Location = New System.Drawing.Point(110, 117)
        Me.lblDischgPressure.Name = "lblDischgPressure"
        Me.lblDischgPressure.Size = New System.Drawing.Size(39, 13)
        Me.lblDischgPressure.TabIndex = 9
        Me.lblDischgPressure.Text = "Model:"
        '
        'lblInletPressure
        '
        Me.lblInletPressure.AutoSize = True
        Me.lblInletPressure.Location = New System.Drawing.Point(110, 77)
        Me.lblInletPressure.Name = "lblInletPressure"
        Me.lblInletPressure.Size = New System.Drawing.Size(39, 13)
        Me.lblInletPressure.TabIndex = 8
        Me.lblInletPressure.Text = "Model:"
        '
        'lblGasDescription
        '
        Me.lblGasDescription.AutoSize = True
        Me.lblGasDescription.Location = New System.Drawing.Point(110, 56)
        Me.lblGasDescription.Name = "lblGasDescription"
        Me.lblGasDescription.Size = New System.Drawing.Size(39, 13)
        Me.lblGasDescription.TabIndex = 7
        Me.lblGasDescription.Text = "Model:"
        '
        'lblModel
        '
        Me.lblModel.AutoSize = True
        Me.lblModel.Location = New System.Drawing.Point(110, 20)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.Size = New System.Drawing.Size(39, 13)
        Me.lblModel.TabIndex = 6
        Me.lblModel.Text = "Model:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 162)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 13)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Speed:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 139)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Dischg Temp:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 117)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(87, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Dischg Pressure:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 77)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Inlet Pressure:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Model:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtMultiplier)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtOilGrade)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Location = New System.Drawing.Point(30, 321)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(402, 73)
        Me.GroupBox2.TabIndex = 38
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Lube Data"
        '
        'pnlGases
        '
        Me.pnlGases.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGases.Controls.Add(Me.btnGasCancel)
        Me.pnlGases.Controls.Add(Me.btnGasOK)
        Me.pnlGases.Controls.Add(Me.grdGases)
        Me.pnlGases.Controls.Add(Me.Label15)
        Me.pnlGases.Location = New System.Drawing.Point(143, 104)
        Me.pnlGases.Name = "pnlGases"
        Me.pnlGases.Size = New System.Drawing.Size(462, 366)
        Me.pnlGases.TabIndex = 45
        '
        'btnGasCancel
        '
        Me.btnGasCancel.Location = New System.Drawing.Point(358, 83)
        Me.btnGasCancel.Name = "btnGasCancel"
        Me.btnGasCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnGasCancel.TabIndex = 21
        Me.btnGasCancel.Text = "Cancel"
        Me.btnGasCancel.UseVisualStyleBackColor = True
        '
        'btnGasOK
        '
        Me.btnGasOK.Location = New System.Drawing.Point(358, 54)
        Me.btnGasOK.Name = "btnGasOK"
        Me.btnGasOK.Size = New System.Drawing.Size(75, 23)
        Me.btnGasOK.TabIndex = 20
        Me.btnGasOK.Text = "OK"
        Me.btnGasOK.UseVisualStyleBackColor = True
        '
        'grdGases
        '
        Me.grdGases.AllowUserToAddRows = False
        Me.grdGases.AllowUserToDeleteRows = False
        Me.grdGases.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdGases.Location = New System.Drawing.Point(11, 55)
        Me.grdGases.Name = "grdGases"
        Me.grdGases.ReadOnly = True
        Me.grdGases.Size = New System.Drawing.Size(338, 289)
        Me.grdGases.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(20, 16)
        Me.Label15.MaximumSize = New System.Drawing.Size(300, 100)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(296, 26)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "The sizing has the gas data manually entered.  Please pick a gas that best repres" & _
            "ents the mixture you are working with."
        '
        'txtMultiplier
        '
        Me.txtMultiplier.Location = New System.Drawing.Point(113, 45)
        Me.txtMultiplier.Name = "txtMultiplier"
        Me.txtMultiplier.Size = New System.Drawing.Size(36, 20)
        Me.txtMultiplier.TabIndex = 8
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(56, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(51, 13)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "Multiplier:"
        '
        'txtOilGrade
        '
        Me.txtOilGrade.Location = New System.Drawing.Point(113, 19)
        Me.txtOilGrade.Name = "txtOilGrade"
        Me.txtOilGrade.Size = New System.Drawing.Size(162, 20)
        Me.txtOilGrade.TabIndex = 6
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(53, 22)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(54, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Oil Grade:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grpStage2)
        Me.GroupBox3.Controls.Add(Me.grpStage1)
        Me.GroupBox3.Controls.Add(Me.lblPerDay)
        Me.GroupBox3.Controls.Add(Me.lblPerHour)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.lblDropsUOM)
        Me.GroupBox3.Controls.Add(Me.lblPerMinute)
        Me.GroupBox3.Controls.Add(Me.rdoMetric)
        Me.GroupBox3.Controls.Add(Me.rdoStandard)
        Me.GroupBox3.Location = New System.Drawing.Point(30, 400)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(402, 193)
        Me.GroupBox3.TabIndex = 39
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Oil Flow Rate"
        '
        'grpStage2
        '
        Me.grpStage2.Controls.Add(Me.txtPintsDay2)
        Me.grpStage2.Controls.Add(Me.txtPintsHr2)
        Me.grpStage2.Controls.Add(Me.Label36)
        Me.grpStage2.Controls.Add(Me.txt14000Rings2)
        Me.grpStage2.Controls.Add(Me.txt14000Compressor2)
        Me.grpStage2.Controls.Add(Me.lblRings2)
        Me.grpStage2.Location = New System.Drawing.Point(255, 48)
        Me.grpStage2.Name = "grpStage2"
        Me.grpStage2.Size = New System.Drawing.Size(132, 136)
        Me.grpStage2.TabIndex = 45
        Me.grpStage2.TabStop = False
        Me.grpStage2.Text = "Stage 2"
        '
        'txtPintsDay2
        '
        Me.txtPintsDay2.Location = New System.Drawing.Point(68, 101)
        Me.txtPintsDay2.Name = "txtPintsDay2"
        Me.txtPintsDay2.Size = New System.Drawing.Size(56, 20)
        Me.txtPintsDay2.TabIndex = 32
        '
        'txtPintsHr2
        '
        Me.txtPintsHr2.Location = New System.Drawing.Point(68, 79)
        Me.txtPintsHr2.Name = "txtPintsHr2"
        Me.txtPintsHr2.Size = New System.Drawing.Size(56, 20)
        Me.txtPintsHr2.TabIndex = 31
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(65, 15)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(62, 13)
        Me.Label36.TabIndex = 26
        Me.Label36.Text = "Compressor"
        '
        'txt14000Rings2
        '
        Me.txt14000Rings2.Location = New System.Drawing.Point(6, 31)
        Me.txt14000Rings2.Name = "txt14000Rings2"
        Me.txt14000Rings2.Size = New System.Drawing.Size(56, 20)
        Me.txt14000Rings2.TabIndex = 30
        '
        'txt14000Compressor2
        '
        Me.txt14000Compressor2.Location = New System.Drawing.Point(68, 31)
        Me.txt14000Compressor2.Name = "txt14000Compressor2"
        Me.txt14000Compressor2.Size = New System.Drawing.Size(56, 20)
        Me.txt14000Compressor2.TabIndex = 27
        '
        'lblRings2
        '
        Me.lblRings2.AutoSize = True
        Me.lblRings2.Location = New System.Drawing.Point(17, 15)
        Me.lblRings2.Name = "lblRings2"
        Me.lblRings2.Size = New System.Drawing.Size(34, 13)
        Me.lblRings2.TabIndex = 29
        Me.lblRings2.Text = "Rings"
        '
        'grpStage1
        '
        Me.grpStage1.Controls.Add(Me.txtPintsDay1)
        Me.grpStage1.Controls.Add(Me.Label26)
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
        '
        'txtPintsDay1
        '
        Me.txtPintsDay1.Location = New System.Drawing.Point(68, 101)
        Me.txtPintsDay1.Name = "txtPintsDay1"
        Me.txtPintsDay1.Size = New System.Drawing.Size(56, 20)
        Me.txtPintsDay1.TabIndex = 23
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(65, 15)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(62, 13)
        Me.Label26.TabIndex = 10
        Me.Label26.Text = "Compressor"
        '
        'txt14000Compressor1
        '
        Me.txt14000Compressor1.Location = New System.Drawing.Point(68, 31)
        Me.txt14000Compressor1.Name = "txt14000Compressor1"
        Me.txt14000Compressor1.Size = New System.Drawing.Size(56, 20)
        Me.txt14000Compressor1.TabIndex = 14
        '
        'lblRings1
        '
        Me.lblRings1.AutoSize = True
        Me.lblRings1.Location = New System.Drawing.Point(16, 15)
        Me.lblRings1.Name = "lblRings1"
        Me.lblRings1.Size = New System.Drawing.Size(34, 13)
        Me.lblRings1.TabIndex = 16
        Me.lblRings1.Text = "Rings"
        '
        'txt14000Rings1
        '
        Me.txt14000Rings1.Location = New System.Drawing.Point(6, 31)
        Me.txt14000Rings1.Name = "txt14000Rings1"
        Me.txt14000Rings1.Size = New System.Drawing.Size(56, 20)
        Me.txt14000Rings1.TabIndex = 17
        '
        'txtPintsHr1
        '
        Me.txtPintsHr1.Location = New System.Drawing.Point(68, 79)
        Me.txtPintsHr1.Name = "txtPintsHr1"
        Me.txtPintsHr1.Size = New System.Drawing.Size(56, 20)
        Me.txtPintsHr1.TabIndex = 22
        '
        'lblPerDay
        '
        Me.lblPerDay.AutoSize = True
        Me.lblPerDay.Location = New System.Drawing.Point(13, 152)
        Me.lblPerDay.Name = "lblPerDay"
        Me.lblPerDay.Size = New System.Drawing.Size(52, 13)
        Me.lblPerDay.TabIndex = 21
        Me.lblPerDay.Text = "Pints/day"
        '
        'lblPerHour
        '
        Me.lblPerHour.AutoSize = True
        Me.lblPerHour.Location = New System.Drawing.Point(13, 130)
        Me.lblPerHour.Name = "lblPerHour"
        Me.lblPerHour.Size = New System.Drawing.Size(44, 13)
        Me.lblPerHour.TabIndex = 20
        Me.lblPerHour.Text = "Pints/hr"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(13, 108)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(100, 13)
        Me.Label30.TabIndex = 18
        Me.Label30.Text = "Total Oil Flow Rate:"
        '
        'lblDropsUOM
        '
        Me.lblDropsUOM.AutoSize = True
        Me.lblDropsUOM.Location = New System.Drawing.Point(13, 82)
        Me.lblDropsUOM.Name = "lblDropsUOM"
        Me.lblDropsUOM.Size = New System.Drawing.Size(86, 13)
        Me.lblDropsUOM.TabIndex = 13
        Me.lblDropsUOM.Text = "(14000 drops/pt)"
        '
        'lblPerMinute
        '
        Me.lblPerMinute.AutoSize = True
        Me.lblPerMinute.Location = New System.Drawing.Point(17, 63)
        Me.lblPerMinute.Name = "lblPerMinute"
        Me.lblPerMinute.Size = New System.Drawing.Size(70, 13)
        Me.lblPerMinute.TabIndex = 11
        Me.lblPerMinute.Text = "Drops/min @"
        '
        'rdoMetric
        '
        Me.rdoMetric.AutoSize = True
        Me.rdoMetric.Location = New System.Drawing.Point(113, 19)
        Me.rdoMetric.Name = "rdoMetric"
        Me.rdoMetric.Size = New System.Drawing.Size(54, 17)
        Me.rdoMetric.TabIndex = 1
        Me.rdoMetric.TabStop = True
        Me.rdoMetric.Text = "Metric"
        Me.rdoMetric.UseVisualStyleBackColor = True
        '
        'rdoStandard
        '
        Me.rdoStandard.AutoSize = True
        Me.rdoStandard.Location = New System.Drawing.Point(24, 19)
        Me.rdoStandard.Name = "rdoStandard"
        Me.rdoStandard.Size = New System.Drawing.Size(68, 17)
        Me.rdoStandard.TabIndex = 0
        Me.rdoStandard.TabStop = True
        Me.rdoStandard.Text = "Standard"
        Me.rdoStandard.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(554, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 46
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(554, 68)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 47
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnGases
        '
        Me.btnGases.Location = New System.Drawing.Point(554, 39)
        Me.btnGases.Name = "btnGases"
        Me.btnGases.Size = New System.Drawing.Size(75, 23)
        Me.btnGases.TabIndex = 48
        Me.btnGases.Text = "Gases"
        Me.btnGases.UseVisualStyleBackColor = True
        '
        'frmLube
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 615)
        Me.Controls.Add(Me.pnlGases)
        Me.Controls.Add(Me.btnGases)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtApplication)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtDestination)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtCustomer)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtAlternate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSalesOffice)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtYear)
        Me.Controls.Add(Me.Label5)
        Me.Name = "frmLube"
        Me.Text = "Lube Oil Data"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlGases.ResumeLayout(False)
        Me.pnlGases.PerformLayout()
        CType(Me.grdGases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grpStage2.ResumeLayout(False)
        Me.grpStage2.PerformLayout()
        Me.grpStage1.ResumeLayout(False)
        Me.grpStage1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtApplication As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDestination As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCustomer As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtAlternate As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSalesOffice As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtYear As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents lblDischgTemp As System.Windows.Forms.Label
    Friend WithEvents lblDischgPressure As System.Windows.Forms.Label
    Friend WithEvents lblInletPressure As System.Windows.Forms.Label
    Friend WithEvents lblGasDescription As System.Windows.Forms.Label
    Friend WithEvents lblModel As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtOilGrade As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPerMinute As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents rdoMetric As System.Windows.Forms.RadioButton
    Friend WithEvents rdoStandard As System.Windows.Forms.RadioButton
    Friend WithEvents lblDropsUOM As System.Windows.Forms.Label
    Friend WithEvents txt14000Compressor1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPintsDay1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPintsHr1 As System.Windows.Forms.TextBox
    Friend WithEvents lblPerDay As System.Windows.Forms.Label
    Friend WithEvents lblPerHour As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txt14000Rings1 As System.Windows.Forms.TextBox
    Friend WithEvents lblRings1 As System.Windows.Forms.Label
    Friend WithEvents txtPintsDay2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPintsHr2 As System.Windows.Forms.TextBox
    Friend WithEvents txt14000Rings2 As System.Windows.Forms.TextBox
    Friend WithEvents lblRings2 As System.Windows.Forms.Label
    Friend WithEvents txt14000Compressor2 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblModel2 As System.Windows.Forms.Label
    Friend WithEvents grpStage1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpStage2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlGases As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents grdGases As System.Windows.Forms.DataGridView
    Friend WithEvents btnGasCancel As System.Windows.Forms.Button
    Friend WithEvents btnGasOK As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnGases As System.Windows.Forms.Button
    Friend WithEvents lblInletTempurature As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfFeeds2 As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfFeeds As System.Windows.Forms.Label
    Friend WithEvents txtMultiplier As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label

End Class
