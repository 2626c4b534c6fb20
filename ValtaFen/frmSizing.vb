' Declares the controls and components of a partial Windows Forms form class, each held in a
' Friend WithEvents field so that event handlers written with Handles clauses can bind to it. The
' fields come in parallel sets: names with no suffix or a 2c suffix form one set, and names ending
' in S1 and S2 form a two-stage set. Because of WithEvents, assigning a new control to one of
' these fields detaches the Handles-clause handlers from the old instance and attaches them to the
' new one. The three TabPage fields at the end are plain private references.
#Region " IMPORTS "

Imports SelbeBex.GardeLia
Imports System.Windows.Forms.DataVisualization.Charting

#End Region

#Region " ValtaFen Namespace "

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These two are non-visual components; a ToolTip shows text per control only after that text
    ''' is registered with it for each control.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Radio buttons are mutually exclusive only among siblings in the same container, so the
    ''' drive-type choice for a stage relies on its two radio buttons sharing one parent.
    ''' </summary>
    Friend WithEvents grpStage1DriveType As System.Windows.Forms.GroupBox
    Friend WithEvents lblSheaveToEndUOMS1 As System.Windows.Forms.Label
    Friend WithEvents lblHubWidthUOMS1 As System.Windows.Forms.Label
    Friend WithEvents lblSheaveDiameterUOMS1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Sheave and hub values arrive as raw text, so any code reading these boxes must parse them
    ''' and cope with empty or non-numeric entries.
    ''' </summary>
    Friend WithEvents txtSheaveToEndS1 As System.Windows.Forms.TextBox
    Friend WithEvents lblSheaveToEnd2Stage As System.Windows.Forms.Label
    Friend WithEvents cboDriveSideS1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblDriveSide2Stage As System.Windows.Forms.Label
    Friend WithEvents txtHubWidthS1 As System.Windows.Forms.TextBox
    Friend WithEvents lblHubWidth2Stage As System.Windows.Forms.Label
    Friend WithEvents txtSheaveDiameterS1 As System.Windows.Forms.TextBox
    Friend WithEvents lblSheaveDiameter2Stage As System.Windows.Forms.Label
    Friend WithEvents rdoVBeltDriveS1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDirectDriveS1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The S2 fields repeat the S1 set name for name. The S1 set also has the four captions ending
    ''' in 2Stage, which have no S2 counterparts.
    ''' </summary>
    Friend WithEvents grpStage2DriveType As System.Windows.Forms.GroupBox
    Friend WithEvents rdoVBeltDriveS2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDirectDriveS2 As System.Windows.Forms.RadioButton
    Friend WithEvents lblSheaveToEndUOMS2 As System.Windows.Forms.Label
    Friend WithEvents lblHubWidthUOMS2 As System.Windows.Forms.Label
    Friend WithEvents lblSheaveDiameterUOMS2 As System.Windows.Forms.Label
    Friend WithEvents txtSheaveToEndS2 As System.Windows.Forms.TextBox
    Friend WithEvents cboDriveSideS2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtHubWidthS2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSheaveDiameterS2 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    ''' <summary>
    ''' Port angle, speed and model each have an unsuffixed button and a lock button for stage 1 and
    ''' for stage 2, giving nine buttons in all for these three quantities.
    ''' </summary>
    Friend WithEvents btnPortAngle As System.Windows.Forms.Button
    Friend WithEvents btnSpeed As System.Windows.Forms.Button
    Friend WithEvents btnModel As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnLockPortAngle2 As System.Windows.Forms.Button
    Friend WithEvents btnLockSpeed2 As System.Windows.Forms.Button
    Friend WithEvents btnLockModel2 As System.Windows.Forms.Button
    Friend WithEvents btnLockPortAngle1 As System.Windows.Forms.Button
    Friend WithEvents btnLockSpeed1 As System.Windows.Forms.Button
    Friend WithEvents btnLockModel1 As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblTotalAlternates As System.Windows.Forms.Label
    ''' <summary>
    ''' There are four unit selectors, one for each set: unsuffixed, 2c, S1 and S2.
    ''' </summary>
    Friend WithEvents cboUOM As System.Windows.Forms.ComboBox
    Friend WithEvents cboUom2c As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cboUomS2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cboUomS1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The menu items hang off MenuStrip1; their click handlers attach through WithEvents like
    ''' those of the other controls.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents AdminToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnGasAnalysisSingle As System.Windows.Forms.Button
    Friend WithEvents btnGasAnalysis2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox31 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each of the two sets has its own gases-entered check box and its own gas analysis button.
    ''' </summary>
    Friend WithEvents chkGasesEntered As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox32 As System.Windows.Forms.GroupBox
    Friend WithEvents chkGasesEntered2c As System.Windows.Forms.CheckBox
    Friend WithEvents txtPctSaturation2c As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    ''' <summary>
    ''' A TrackBar value is always an integer between its Minimum and Maximum, so only whole speed
    ''' steps can be set with these.
    ''' </summary>
    Friend WithEvents tbarSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents tbarSpeedS2 As System.Windows.Forms.TrackBar
    Friend WithEvents tbarSpeedS1 As System.Windows.Forms.TrackBar
    Friend WithEvents H2WarningToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' From here down the declarations use bare type names such as Label, Button, ComboBox and
    ''' ToolStripMenuItem. This file imports only SelbeBex.GardeLia and the charting
    ''' namespace, so these names must resolve through an import defined outside this file. The
    ''' fully qualified declarations above do not depend on that import, but these do.
    ''' </summary>
    Friend WithEvents ReportsToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' The four language items are separate fields, so switching languages needs handling on each
    ''' item.
    ''' </summary>
    Friend WithEvents EnglishToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RussianToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpanishToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ChineseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnPic As Button
    Friend WithEvents btnPic2 As Button
    ''' <summary>
    ''' The torque fields follow the set pattern: each value label has a matching UOM label for the
    ''' unsuffixed, 2c, S1 and S2 sets.
    ''' </summary>
    Friend WithEvents lblOperatingTorque As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents lblTotalOpTorque2c As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents lblActInletVolumeDetail As Label
    Friend WithEvents lblVolumeDetail As Label
    Friend WithEvents lblFirstStageInletVolumeDetail As Label
    Friend WithEvents lblVolumeUOM2cDetail As Label
    Friend WithEvents lblActInletVolumeUOMS2Detail As Label
    Friend WithEvents lblActInletVolumeUOMS1Detail As Label
    Friend WithEvents Label67 As Label
    Friend WithEvents lblOpTorqueS2 As Label
    Friend WithEvents lblOpTorqueS1 As Label
    ''' <summary>
    ''' Cooling media and outlet temperature, each with a unit selector, are declared for the
    ''' unsuffixed and 2c sets only.
    ''' </summary>
    Friend WithEvents cboCoolingWaterTempOutUOM As ComboBox
    Friend WithEvents txtCoolingWaterTempOut As TextBox
    Friend WithEvents Label73 As Label
    Friend WithEvents cboCoolingMedia As ComboBox
    Friend WithEvents Label76 As Label
    Friend WithEvents cboCoolingMedia2c As ComboBox
    Friend WithEvents Label79 As Label
    Friend WithEvents cboCoolingWaterTempOutUOM2c As ComboBox
    Friend WithEvents txtCoolingWaterTempOut2c As TextBox
    Friend WithEvents Label77 As Label
    Friend WithEvents lblOpTorqueUOM As Label
    Friend WithEvents lblTotalOpTorqueUOM2c As Label
    Friend WithEvents lblOpTorqueUOMS1 As Label
    ''' <summary>
    ''' Of the fields shown, only S1 has a cooling water flow unit selector.
    ''' </summary>
    Friend WithEvents cboCoolingWaterFlowUOMS1 As ComboBox
    Friend WithEvents lblOpTorqueUOMS2 As Label

#Region " PRIVATE VARIABLES "

    ''' <summary>
    ''' These fields are not WithEvents, so Handles clauses cannot target them, and they hold
    ''' whatever TabPage references are assigned to them.
    ''' </summary>
    Private tabSingle1 As TabPage
    Private tabDouble1 As TabPage
    Private tabDouble2 As TabPage
#End Region

End Class

#End Region
