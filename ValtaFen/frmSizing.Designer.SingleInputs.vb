Partial Class frmSizing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control below is declared WithEvents with Friend access, so handlers in frmSizing can
    ''' bind to it through Handles clauses and other code in the same assembly can reach it. Each
    ''' field stays Nothing until an instance is assigned to it.
    ''' </summary>
    Friend WithEvents txtAlternate As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnRecalc As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    ''' <summary>
    ''' If a WithEvents field is assigned a new instance, handlers bound through Handles clauses are
    ''' detached from the old control and attached to the new one.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabSingle As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tab2StageCombined As System.Windows.Forms.TabPage
    Friend WithEvents tab2StagePerStage As System.Windows.Forms.TabPage
    Friend WithEvents tabNotes As System.Windows.Forms.TabPage
    ''' <summary>
    ''' TextBox.Text is always a String, so any numeric use of these entries must parse it and deal
    ''' with empty or non-numeric text.
    ''' </summary>
    Friend WithEvents txtKValue As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtMW As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtSpecificGravity As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtAlternateDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox selection is held apart from any TextBox text, so changing a unit here does not
    ''' by itself change the value typed in a text box.
    ''' </summary>
    Friend WithEvents cboAtmPressureUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtAtmPressure As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboElevationUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtElevation As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboInletTempUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtInletTemp As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboDischgPressureUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtDischgPressure As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboInletPressureUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtInletPressure As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' RadioButtons are mutually exclusive only among siblings in the same container, so each gauge
    ''' or absolute pair acts as one choice only if both buttons share a parent.
    ''' </summary>
    Friend WithEvents rdoDischgPressureGauge As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDischgPressureAbs As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoInletPressureGauge As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInletPressureAbs As System.Windows.Forms.RadioButton
    Friend WithEvents cboCoolingWaterTempInUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtCoolingWaterTempIn As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cboVolumeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtVolume As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' Declaring a control field does not place it on the form; the control shows only once it is
    ''' added to a container's Controls collection.
    ''' </summary>
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox

End Class
