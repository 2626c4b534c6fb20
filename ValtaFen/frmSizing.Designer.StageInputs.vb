Partial Class frmSizing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every control here is declared WithEvents, so a Handles clause elsewhere in the partial
    ''' class binds to whatever instance these fields hold; assigning a new control object moves the
    ''' handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents cboICDischgTempUOM2c As System.Windows.Forms.ComboBox
    Friend WithEvents txtICDischgTemp2c As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' WinForms makes radio buttons that share one container mutually exclusive, so if these two
    ''' share a parent, checking one clears the other and code can read either Checked value to
    ''' learn the choice.
    ''' </summary>
    Friend WithEvents rdoIndividualDrivers2c As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDriveThru2c As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each pressure input here is a text box, a unit combo box and a pair of radio buttons; a
    ''' TextBox holds only a String, so code reading it must parse the text and cope with empty or
    ''' non-numeric entries.
    ''' </summary>
    Friend WithEvents rdoFinalDischgPressureGauge2c As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFinalDischgPressureAbs2c As System.Windows.Forms.RadioButton
    Friend WithEvents cboFinalDischgPressureUOM2c As System.Windows.Forms.ComboBox
    Friend WithEvents txtFinalDischgPressure As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents grpDriveThruStage As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDriveThruStage22c As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDriveThruStage12c As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The S1 fields below repeat, member for member and in the same order, as the S2 fields
    ''' further down, so a change to one stage's set needs matching changes to the other.
    ''' </summary>
    Friend WithEvents rdoDischgPressureGaugeS1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDischgPressureAbsS1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoInletPressureGaugeS1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInletPressureAbsS1 As System.Windows.Forms.RadioButton
    Friend WithEvents cboDischgPressureUOMS1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtDischgPressureS1 As System.Windows.Forms.TextBox
    Friend WithEvents cboInletPressureUOMS1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtInletPressureS1 As System.Windows.Forms.TextBox
    Friend WithEvents cboInletTempUOMS1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtInletTempS1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDischgPressureGaugeS2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDischgPressureAbsS2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoInletPressureGaugeS2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInletPressureAbsS2 As System.Windows.Forms.RadioButton
    Friend WithEvents cboDischgPressureUOMS2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtDischgPressureS2 As System.Windows.Forms.TextBox
    Friend WithEvents cboInletPressureUOMS2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtInletPressureS2 As System.Windows.Forms.TextBox
    Friend WithEvents cboInletTempUOMS2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtInletTempS2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or change these controls directly, not
    ''' only this form's own methods.
    ''' </summary>
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
End Class
