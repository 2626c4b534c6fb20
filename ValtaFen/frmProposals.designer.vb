Partial Class frmProposals
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grdProposals = New System.Windows.Forms.DataGridView
        Me.btnView = New System.Windows.Forms.Button
        Me.btnCopy = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtYear = New System.Windows.Forms.TextBox
        Me.txtSalesOffice = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.txtFindYear = New System.Windows.Forms.TextBox
        Me.txtFindType = New System.Windows.Forms.TextBox
        Me.txtFindCustomer = New System.Windows.Forms.TextBox
        Me.txtFindID = New System.Windows.Forms.TextBox
        Me.txtFindApplication = New System.Windows.Forms.TextBox
        Me.txtFindReference = New System.Windows.Forms.TextBox
        Me.txtFindDestination = New System.Windows.Forms.TextBox
        Me.txtFindUser = New System.Windows.Forms.TextBox
        Me.txtFindSerialNumber = New System.Windows.Forms.TextBox
        Me.txtFindDateEntered = New System.Windows.Forms.TextBox
        Me.grpFilter = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtFindDateEnteredTo = New System.Windows.Forms.TextBox
        Me.grdPrint = New System.Windows.Forms.DataGridView
        Me.btnFilter = New System.Windows.Forms.Button
        Me.btnClearFilter = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.grpPrint = New System.Windows.Forms.GroupBox
        Me.btnPrintSizing = New System.Windows.Forms.Button
        Me.btnClosePrint = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnImport = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        CType(Me.grdProposals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFilter.SuspendLayout()
        CType(Me.grdPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrint.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdProposals
        '
        Me.grdProposals.AllowUserToAddRows = False
        Me.grdProposals.AllowUserToDeleteRows = False
        Me.grdProposals.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdProposals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdProposals.Location = New System.Drawing.Point(12, 53)
        Me.grdProposals.Name = "grdProposals"
        Me.grdProposals.Size = New System.Drawing.Size(1063, 377)
        Me.grdProposals.TabIndex = 10
        '
        'btnView
        '
        Me.btnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnView.Location = New System.Drawing.Point(1081, 60)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(75, 36)
        Me.btnView.TabIndex = 8
        Me.btnView.Text = "View Performance"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(285, 23)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(75, 23)
        Me.btnCopy.TabIndex = 4
        Me.btnCopy.Text = "Copy"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Year"
        '
        'txtYear
        '
        Me.txtYear.Location = New System.Drawing.Point(27, 26)
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(31, 20)
        Me.txtYear.TabIndex = 0
        '
        'txtSalesOffice
        '
        Me.txtSalesOffice.Location = New System.Drawing.Point(76, 26)
        Me.txtSalesOffice.Name = "txtSalesOffice"
        Me.txtSalesOffice.Size = New System.Drawing.Size(31, 20)
        Me.txtSalesOffice.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(76, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Type"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(126, 26)
        Me.txtID.MaxLength = 10
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(73, 20)
        Me.txtID.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(151, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "ID"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(204, 24)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(1081, 144)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 9
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'txtFindYear
        '
        Me.txtFindYear.Location = New System.Drawing.Point(136, 19)
        Me.txtFindYear.MaxLength = 10
        Me.txtFindYear.Name = "txtFindYear"
        Me.txtFindYear.Size = New System.Drawing.Size(97, 20)
        Me.txtFindYear.TabIndex = 0
        '
        'txtFindType
        '
        Me.txtFindType.Location = New System.Drawing.Point(136, 45)
        Me.txtFindType.MaxLength = 10
        Me.txtFindType.Name = "txtFindType"
        Me.txtFindType.Size = New System.Drawing.Size(97, 20)
        Me.txtFindType.TabIndex = 1
        '
        'txtFindCustomer
        '
        Me.txtFindCustomer.Location = New System.Drawing.Point(136, 97)
        Me.txtFindCustomer.MaxLength = 10
        Me.txtFindCustomer.Name = "txtFindCustomer"
        Me.txtFindCustomer.Size = New System.Drawing.Size(97, 20)
        Me.txtFindCustomer.TabIndex = 3
        '
        'txtFindID
        '
        Me.txtFindID.Location = New System.Drawing.Point(136, 71)
        Me.txtFindID.MaxLength = 10
        Me.txtFindID.Name = "txtFindID"
        Me.txtFindID.Size = New System.Drawing.Size(97, 20)
        Me.txtFindID.TabIndex = 2
        '
        'txtFindApplication
        '
        Me.txtFindApplication.Location = New System.Drawing.Point(136, 201)
        Me.txtFindApplication.MaxLength = 10
        Me.txtFindApplication.Name = "txtFindApplication"
        Me.txtFindApplication.Size = New System.Drawing.Size(97, 20)
        Me.txtFindApplication.TabIndex = 7
        '
        'txtFindReference
        '
        Me.txtFindReference.Location = New System.Drawing.Point(136, 175)
        Me.txtFindReference.MaxLength = 10
        Me.txtFindReference.Name = "txtFindReference"
        Me.txtFindReference.Size = New System.Drawing.Size(97, 20)
        Me.txtFindReference.TabIndex = 6
        '
        'txtFindDestination
        '
        Me.txtFindDestination.Location = New System.Drawing.Point(136, 149)
        Me.txtFindDestination.MaxLength = 10
        Me.txtFindDestination.Name = "txtFindDestination"
        Me.txtFindDestination.Size = New System.Drawing.Size(97, 20)
        Me.txtFindDestination.TabIndex = 5
        '
        'txtFindUser
        '
        Me.txtFindUser.Location = New System.Drawing.Point(136, 123)
        Me.txtFindUser.MaxLength = 10
        Me.txtFindUser.Name = "txtFindUser"
        Me.txtFindUser.Size = New System.Drawing.Size(97, 20)
        Me.txtFindUser.TabIndex = 4
        '
        'txtFindSerialNumber
        '
        Me.txtFindSerialNumber.Location = New System.Drawing.Point(136, 253)
        Me.txtFindSerialNumber.MaxLength = 10
        Me.txtFindSerialNumber.Name = "txtFindSerialNumber"
        Me.txtFindSerialNumber.Size = New System.Drawing.Size(97, 20)
        Me.txtFindSerialNumber.TabIndex = 10
        '
        'txtFindDateEntered
        '
        Me.txtFindDateEntered.Location = New System.Drawing.Point(136, 227)
        Me.txtFindDateEntered.MaxLength = 10
        Me.txtFindDateEntered.Name = "txtFindDateEntered"
        Me.txtFindDateEntered.Size = New System.Drawing.Size(97, 20)
        Me.txtFindDateEntered.TabIndex = 8
        '
        'grpFilter
        '
        Me.grpFilter.Controls.Add(Me.btnClose)
        Me.grpFilter.Controls.Add(Me.Label14)
        Me.grpFilter.Controls.Add(Me.Label13)
        Me.grpFilter.Controls.Add(Me.Label12)
        Me.grpFilter.Controls.Add(Me.Label11)
        Me.grpFilter.Controls.Add(Me.Label10)
        Me.grpFilter.Controls.Add(Me.Label9)
        Me.grpFilter.Controls.Add(Me.Label8)
        Me.grpFilter.Controls.Add(Me.Label7)
        Me.grpFilter.Controls.Add(Me.Label6)
        Me.grpFilter.Controls.Add(Me.Label5)
        Me.grpFilter.Controls.Add(Me.Label4)
        Me.grpFilter.Controls.Add(Me.txtFindDateEnteredTo)
        Me.grpFilter.Controls.Add(Me.txtFindApplication)
        Me.grpFilter.Controls.Add(Me.txtFindSerialNumber)
        Me.grpFilter.Controls.Add(Me.txtFindReference)
        Me.grpFilter.Controls.Add(Me.txtFindYear)
        Me.grpFilter.Controls.Add(Me.txtFindType)
        Me.grpFilter.Controls.Add(Me.txtFindID)
        Me.grpFilter.Controls.Add(Me.txtFindCustomer)
        Me.grpFilter.Controls.Add(Me.txtFindDateEntered)
        Me.grpFilter.Controls.Add(Me.txtFindDestination)
        Me.grpFilter.Controls.Add(Me.txtFindUser)
        Me.grpFilter.Location = New System.Drawing.Point(381, 10)
        Me.grpFilter.Name = "grpFilter"
        Me.grpFilter.Size = New System.Drawing.Size(389, 294)
        Me.grpFilter.TabIndex = 6
        Me.grpFilter.TabStop = False
        Me.grpFilter.Text = "Find Filter"
        Me.grpFilter.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(359, 18)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(19, 20)
        Me.btnClose.TabIndex = 33
        Me.btnClose.Text = "X"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(54, 256)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 13)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "Serial Number:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(239, 230)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(26, 13)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "And"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 230)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(118, 13)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Date Entered Between:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(68, 204)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 13)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "Application:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(70, 178)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Reference:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(67, 152)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 13)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Destination:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(98, 126)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 13)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "User:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(76, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Customer:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(109, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(21, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "ID:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(96, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Type:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(98, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 13)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Year:"
        '
        'txtFindDateEnteredTo
        '
        Me.txtFindDateEnteredTo.Location = New System.Drawing.Point(268, 227)
        Me.txtFindDateEnteredTo.MaxLength = 10
        Me.txtFindDateEnteredTo.Name = "txtFindDateEnteredTo"
        Me.txtFindDateEnteredTo.Size = New System.Drawing.Size(97, 20)
        Me.txtFindDateEnteredTo.TabIndex = 9
        '
        'grdPrint
        '
        Me.grdPrint.AllowUserToAddRows = False
        Me.grdPrint.AllowUserToDeleteRows = False
        Me.grdPrint.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdPrint.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPrint.Location = New System.Drawing.Point(6, 28)
        Me.grdPrint.Name = "grdPrint"
        Me.grdPrint.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPrint.Size = New System.Drawing.Size(621, 200)
        Me.grdPrint.TabIndex = 36
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFilter.Location = New System.Drawing.Point(787, 23)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(75, 23)
        Me.btnFilter.TabIndex = 5
        Me.btnFilter.Text = "Filter"
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'btnClearFilter
        '
        Me.btnClearFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearFilter.Location = New System.Drawing.Point(868, 23)
        Me.btnClearFilter.Name = "btnClearFilter"
        Me.btnClearFilter.Size = New System.Drawing.Size(75, 23)
        Me.btnClearFilter.TabIndex = 7
        Me.btnClearFilter.Text = "Clear Filter"
        Me.btnClearFilter.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(1081, 102)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 36)
        Me.btnPrint.TabIndex = 11
        Me.btnPrint.Text = "Print Performance"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'grpPrint
        '
        Me.grpPrint.Controls.Add(Me.btnPrintSizing)
        Me.grpPrint.Controls.Add(Me.btnClosePrint)
        Me.grpPrint.Controls.Add(Me.grdPrint)
        Me.grpPrint.Location = New System.Drawing.Point(274, 74)
        Me.grpPrint.Name = "grpPrint"
        Me.grpPrint.Size = New System.Drawing.Size(735, 308)
        Me.grpPrint.TabIndex = 37
        Me.grpPrint.TabStop = False
        Me.grpPrint.Text = "Print Sizings"
        Me.grpPrint.Visible = False
        '
        'btnPrintSizing
        '
        Me.btnPrintSizing.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintSizing.Location = New System.Drawing.Point(633, 48)
        Me.btnPrintSizing.Name = "btnPrintSizing"
        Me.btnPrintSizing.Size = New System.Drawing.Size(75, 23)
        Me.btnPrintSizing.TabIndex = 38
        Me.btnPrintSizing.Text = "Print"
        Me.btnPrintSizing.UseVisualStyleBackColor = True
        '
        'btnClosePrint
        '
        Me.btnClosePrint.Location = New System.Drawing.Point(710, 19)
        Me.btnClosePrint.Name = "btnClosePrint"
        Me.btnClosePrint.Size = New System.Drawing.Size(19, 20)
        Me.btnClosePrint.TabIndex = 37
        Me.btnClosePrint.Text = "X"
        Me.btnClosePrint.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Location = New System.Drawing.Point(1081, 173)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 23)
        Me.btnExport.TabIndex = 38
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.Location = New System.Drawing.Point(1081, 202)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 39
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmProposals
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1167, 442)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.grpPrint)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnClearFilter)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.grpFilter)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSalesOffice)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtYear)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.grdProposals)
        Me.Name = "frmProposals"
        Me.Text = "Projects"
        CType(Me.grdProposals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFilter.ResumeLayout(False)
        Me.grpFilter.PerformLayout()
        CType(Me.grdPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrint.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdProposals As System.Windows.Forms.DataGridView
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtYear As System.Windows.Forms.TextBox

End Class
