Partial Class frmSizing
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'lnk2Stage
        '
        Me.lnk2Stage.TabStop = True
        Me.lnk2Stage.Text = "Click here to see general information about 2 stage compressors."
        '
        'lnkStage2
        '
        Me.lnkStage2.AutoSize = True
        Me.lnkStage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkStage2.Location = New System.Drawing.Point(23, 104)
        Me.lnkStage2.Name = "lnkStage2"
        Me.lnkStage2.Size = New System.Drawing.Size(326, 20)
        Me.lnkStage2.TabIndex = 9
        Me.lnkStage2.TabStop = True
        Me.lnkStage2.Text = "Click here to see information about model xxx"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 25)
        Me.Label2.MaximumSize = New System.Drawing.Size(700, 200)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(685, 40)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "The following link will provide access to the TelviRex website specific to the mode" & _
            "l selected for this application (requires Internet connection)." + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lnkStage1
        '
        Me.lnkStage1.AutoSize = True
        Me.lnkStage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkStage1.Location = New System.Drawing.Point(23, 71)
        Me.lnkStage1.Name = "lnkStage1"
        Me.lnkStage1.Size = New System.Drawing.Size(326, 20)
        Me.lnkStage1.TabIndex = 6
        Me.lnkStage1.TabStop = True
        Me.lnkStage1.Text = "Click here to see information about model xxx"
        '
        'txtAlternateDescription
        '
        Me.txtAlternateDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtAlternateDescription.Location = New System.Drawing.Point(296, 32)
        Me.txtAlternateDescription.Name = "txtAlternateDescription"
        Me.txtAlternateDescription.Size = New System.Drawing.Size(202, 20)
        Me.txtAlternateDescription.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(240, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Alt. Desc"
        '
        'lblTotalAlternates
        '
        Me.lblTotalAlternates.AutoSize = True
        Me.lblTotalAlternates.Location = New System.Drawing.Point(98, 35)
        Me.lblTotalAlternates.Name = "lblTotalAlternates"
        Me.lblTotalAlternates.Size = New System.Drawing.Size(24, 13)
        Me.lblTotalAlternates.TabIndex = 2
        Me.lblTotalAlternates.Text = "of y"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem1, Me.DeleteToolStripMenuItem1, Me.CToolStripMenuItem, Me.LubeToolStripMenuItem, Me.PowerCurveToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.AdminToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(832, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'CopyToolStripMenuItem1
        '
        Me.CopyToolStripMenuItem1.Name = "CopyToolStripMenuItem1"
        Me.CopyToolStripMenuItem1.Size = New System.Drawing.Size(47, 20)
        Me.CopyToolStripMenuItem1.Text = "&Copy"
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(52, 20)
        Me.DeleteToolStripMenuItem1.Text = "&Delete"
        '
        'CToolStripMenuItem
        '
        Me.CToolStripMenuItem.Name = "CToolStripMenuItem"
        Me.CToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.CToolStripMenuItem.Text = "C&vt To Multi"
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnglishToolStripMenuItem, Me.RussianToolStripMenuItem, Me.SpanishToolStripMenuItem, Me.ChineseToolStripMenuItem})
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.ReportsToolStripMenuItem.Text = "Language"
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.CheckOnClick = True
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        Me.EnglishToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.EnglishToolStripMenuItem.Text = "English"
        '
        'RussianToolStripMenuItem
        '
        Me.RussianToolStripMenuItem.CheckOnClick = True
        Me.RussianToolStripMenuItem.Name = "RussianToolStripMenuItem"
        Me.RussianToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.RussianToolStripMenuItem.Text = "Russian"
        '
        'SpanishToolStripMenuItem
        '
        Me.SpanishToolStripMenuItem.CheckOnClick = True
        Me.SpanishToolStripMenuItem.Name = "SpanishToolStripMenuItem"
        Me.SpanishToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.SpanishToolStripMenuItem.Text = "Spanish"
        '
        'ChineseToolStripMenuItem
        '
        Me.ChineseToolStripMenuItem.Name = "ChineseToolStripMenuItem"
        Me.ChineseToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.ChineseToolStripMenuItem.Text = "Chinese"
        '
        'AdminToolStripMenuItem
        '
        Me.AdminToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DetailsToolStripMenuItem, Me.StartupTorqueToolStripMenuItem, Me.ExportToolStripMenuItem, Me.ImportToolStripMenuItem, Me.H2WarningToolStripMenuItem})
        Me.AdminToolStripMenuItem.Name = "AdminToolStripMenuItem"
        Me.AdminToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.AdminToolStripMenuItem.Text = "&Admin"
        '
        'DetailsToolStripMenuItem
        '
        Me.DetailsToolStripMenuItem.Name = "DetailsToolStripMenuItem"
        Me.DetailsToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.DetailsToolStripMenuItem.Text = "&Details"
        '
        'StartupTorqueToolStripMenuItem
        '
        Me.StartupTorqueToolStripMenuItem.Name = "StartupTorqueToolStripMenuItem"
        Me.StartupTorqueToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.StartupTorqueToolStripMenuItem.Text = "&Starting Torque"
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.ExportToolStripMenuItem.Text = "&Export"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.ImportToolStripMenuItem.Text = "&Import"
        '
        'H2WarningToolStripMenuItem
        '
        Me.H2WarningToolStripMenuItem.Checked = True
        Me.H2WarningToolStripMenuItem.CheckOnClick = True
        Me.H2WarningToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.H2WarningToolStripMenuItem.Name = "H2WarningToolStripMenuItem"
        Me.H2WarningToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.H2WarningToolStripMenuItem.Text = "&H2 Warning"
        '
        'btnPrintCurve
        '
        Me.btnPrintCurve.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintCurve.Location = New System.Drawing.Point(660, 27)
        Me.btnPrintCurve.Name = "btnPrintCurve"
        Me.btnPrintCurve.Size = New System.Drawing.Size(75, 23)
        Me.btnPrintCurve.TabIndex = 5
        Me.btnPrintCurve.Text = "Print Curve"
        Me.btnPrintCurve.UseVisualStyleBackColor = True
        '
        'btnPrintPoint
        '
        Me.btnPrintPoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintPoint.Location = New System.Drawing.Point(579, 27)
        Me.btnPrintPoint.Name = "btnPrintPoint"
        Me.btnPrintPoint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrintPoint.TabIndex = 4
        Me.btnPrintPoint.Text = "Print Point"
        Me.btnPrintPoint.UseVisualStyleBackColor = True
        '
        'frmSizing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(832, 739)
        Me.Controls.Add(Me.btnPrintPoint)
        Me.Controls.Add(Me.btnPrintCurve)
        Me.Controls.Add(Me.lblTotalAlternates)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnRecalc)
        Me.Controls.Add(Me.txtAlternate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtAlternateDescription)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.Name = "frmSizing"
        Me.Text = "Performance"
        Me.TabControl1.ResumeLayout(False)
        Me.tabSingle.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.tbarSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tab2StageCombined.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        Me.grpStage2DriveType.ResumeLayout(False)
        Me.grpStage2DriveType.PerformLayout()
        Me.grpStage1DriveType.ResumeLayout(False)
        Me.grpStage1DriveType.PerformLayout()
        Me.grpDriveThruStage.ResumeLayout(False)
        Me.grpDriveThruStage.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.tab2StagePerStage.ResumeLayout(False)
        Me.tab2StagePerStage.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        CType(Me.tbarSpeedS2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        CType(Me.tbarSpeedS1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabLube.ResumeLayout(False)
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.grpStage2.ResumeLayout(False)
        Me.grpStage2.PerformLayout()
        Me.grpStage1.ResumeLayout(False)
        Me.grpStage1.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.TabCurve.ResumeLayout(False)
        CType(Me.chtPower, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chtFlow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabNotes.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.TabLinks.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
