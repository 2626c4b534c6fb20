Partial Class frmSizing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend lets any code in the same assembly reach these controls. WithEvents means any method
    ''' in this partial class whose Handles clause names one of these fields is attached to whatever
    ''' control the field currently holds. Assigning a different control to the field moves those
    ''' handlers to the new control.
    ''' </summary>
    Friend WithEvents lblSecondStageDischgTemp As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents cboTotalHPRequiredUOM2c As System.Windows.Forms.ComboBox
    Friend WithEvents lblTotalHPRequired2c As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents lblGreatestPressureRatio2c As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents cboFirstStageInletVolumeUOM2c As System.Windows.Forms.ComboBox
    Friend WithEvents lblFirstStageInletVolume2c As System.Windows.Forms.Label
    ''' <summary>
    ''' A GroupBox is a container, so controls placed inside it are laid out and shown or hidden
    ''' along with it.
    ''' </summary>
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' WinForms radio buttons with AutoCheck on clear their siblings in the same parent container.
    ''' These two fields exclude each other only when both sit in the same container, such as one of
    ''' the group boxes above.
    ''' </summary>
    Friend WithEvents rdoInletPressureGauge2c As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInletPressureAbs2c As System.Windows.Forms.RadioButton
    Friend WithEvents cboCoolingWaterTempUOM2c As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' TextBox.Text is always a string, so any code reading a numeric value from these boxes has to
    ''' parse it and deal with empty or non-numeric text.
    ''' </summary>
    Friend WithEvents txtCoolingWaterTemp2c As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents cboVolumeUOM2c As System.Windows.Forms.ComboBox
    Friend WithEvents txtVolume2c As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents cboInletPressureUOM2c As System.Windows.Forms.ComboBox
    Friend WithEvents txtInletPressure2c As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents cboAtmPressureUOM2c As System.Windows.Forms.ComboBox
    Friend WithEvents txtAtmPressure2c As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents cboElevationUOM2c As System.Windows.Forms.ComboBox
    Friend WithEvents txtElevation2c As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents cboInletTempUOM2c As System.Windows.Forms.ComboBox
    Friend WithEvents txtInletTemp2c As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtKValue2c As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtMW2c As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents txtSpecificGravity2c As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtModelUsage2c As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents cboICPressureDropUOM2c As System.Windows.Forms.ComboBox
    Friend WithEvents txtICPressureDrop As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
End Class
