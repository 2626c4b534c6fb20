<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPowerCurve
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoFLow = New System.Windows.Forms.RadioButton
        Me.rdoPower = New System.Windows.Forms.RadioButton
        Me.grpUnits = New System.Windows.Forms.GroupBox
        Me.rdoMetric = New System.Windows.Forms.RadioButton
        Me.rdoEnglish = New System.Windows.Forms.RadioButton
        Me.btnView = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.grpUnits.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoFLow)
        Me.GroupBox1.Controls.Add(Me.rdoPower)
        Me.GroupBox1.Location = New System.Drawing.Point(160, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(103, 80)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Chart"
        Me.GroupBox1.Visible = False
        '
        'rdoFLow
        '
        Me.rdoFLow.AutoSize = True
        Me.rdoFLow.Location = New System.Drawing.Point(17, 44)
        Me.rdoFLow.Name = "rdoFLow"
        Me.rdoFLow.Size = New System.Drawing.Size(47, 17)
        Me.rdoFLow.TabIndex = 1
        Me.rdoFLow.TabStop = True
        Me.rdoFLow.Text = "Flow"
        Me.rdoFLow.UseVisualStyleBackColor = True
        '
        'rdoPower
        '
        Me.rdoPower.AutoSize = True
        Me.rdoPower.Location = New System.Drawing.Point(17, 21)
        Me.rdoPower.Name = "rdoPower"
        Me.rdoPower.Size = New System.Drawing.Size(55, 17)
        Me.rdoPower.TabIndex = 0
        Me.rdoPower.TabStop = True
        Me.rdoPower.Text = "Power"
        Me.rdoPower.UseVisualStyleBackColor = True
        '
        'grpUnits
        '
        Me.grpUnits.Controls.Add(Me.rdoMetric)
        Me.grpUnits.Controls.Add(Me.rdoEnglish)
        Me.grpUnits.Location = New System.Drawing.Point(51, 12)
        Me.grpUnits.Name = "grpUnits"
        Me.grpUnits.Size = New System.Drawing.Size(103, 80)
        Me.grpUnits.TabIndex = 2
        Me.grpUnits.TabStop = False
        Me.grpUnits.Text = "Select Units"
        '
        'rdoMetric
        '
        Me.rdoMetric.AutoSize = True
        Me.rdoMetric.Location = New System.Drawing.Point(17, 44)
        Me.rdoMetric.Name = "rdoMetric"
        Me.rdoMetric.Size = New System.Drawing.Size(54, 17)
        Me.rdoMetric.TabIndex = 1
        Me.rdoMetric.TabStop = True
        Me.rdoMetric.Text = "Metric"
        Me.rdoMetric.UseVisualStyleBackColor = True
        '
        'rdoEnglish
        '
        Me.rdoEnglish.AutoSize = True
        Me.rdoEnglish.Location = New System.Drawing.Point(17, 21)
        Me.rdoEnglish.Name = "rdoEnglish"
        Me.rdoEnglish.Size = New System.Drawing.Size(59, 17)
        Me.rdoEnglish.TabIndex = 0
        Me.rdoEnglish.TabStop = True
        Me.rdoEnglish.Text = "English"
        Me.rdoEnglish.UseVisualStyleBackColor = True
        '
        'btnView
        '
        Me.btnView.Location = New System.Drawing.Point(68, 98)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(75, 23)
        Me.btnView.TabIndex = 21
        Me.btnView.Text = "View"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'frmPowerCurve
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(239, 150)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.grpUnits)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPowerCurve"
        Me.Text = "Performance Curves"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpUnits.ResumeLayout(False)
        Me.grpUnits.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoFLow As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPower As System.Windows.Forms.RadioButton
    Friend WithEvents grpUnits As System.Windows.Forms.GroupBox
    Friend WithEvents rdoMetric As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents btnView As System.Windows.Forms.Button

End Class
