' Keeps each unit-of-measure combo box on the sizing form in step with the value field it labels.
' On Enter, each combo stores its current unit in a form-level intOld... field. When a new unit is
' committed, either from the list or through the LostFocus path, the value is converted from that
' stored unit to the new one, and the stored unit is updated. Elevation and atmospheric pressure
' are derived from each other. A recalculated atmospheric pressure triggers a percent-saturation
' recalculation, which can run the gas-analysis button handler. Flow conversions first reduce the
' inlet conditions to an absolute temperature and pressure.
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports SelbeBex
Imports SelbeBex.GardeLia
Imports ValtaFen.Globals


Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records the unit in effect before the user changes it. The commit handler converts from this
    ''' stored value, so it must hold the previous unit, not the new one.
    ''' </summary>
    Private Sub cboInletTempUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOM.Enter
        intOldInletTempUOM = cboInletTempUOM.SelectedValue
    End Sub

    Private Sub cboInletTempUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOM.LostFocus
        ' When ComboTextSelect returns True, the commit handler is called directly with Nothing
        ' arguments. Leaving the box then runs the same conversion path as picking from the list.
        If ComboTextSelect(cboInletTempUOM) Then cboInletTempUOM_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub cboInletTempUOM_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOM.SelectionChangeCommitted
        ' With no unit selected, the value is reset to 0 rather than left in an unknown unit. A
        ' stored unit of 0 or less skips the conversion, so the text is kept as typed.
        If cboInletTempUOM.SelectedIndex = -1 Then
            txtInletTemp.Text = 0
        ElseIf intOldInletTempUOM > 0 Then
            'Convert Inlet Temp
            txtInletTemp.Text = Math.Round(TemperatureConvert(CDbl(txtInletTemp.Text), intOldInletTempUOM, CInt(cboInletTempUOM.SelectedValue)), 2, MidpointRounding.AwayFromZero)
            ' Updating the stored unit right after the conversion means a second commit without a
            ' new Enter converts from the correct unit. This only happens inside the conversion
            ' branch; rounding is away from zero, so 12.125 becomes 12.13 rather than 12.12.
            intOldInletTempUOM = cboInletTempUOM.SelectedValue
        End If
    End Sub

    Private Sub cboElevationUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboElevationUOM.Enter
        intOldElevationUOM = cboElevationUOM.SelectedValue
    End Sub

    Private Sub cboElevationUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboElevationUOM.LostFocus
        If ComboTextSelect(cboElevationUOM) Then cboElevationUOM_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub cboElevationUOM_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboElevationUOM.SelectionChangeCommitted
        ' Same pattern as the inlet temperature, but the elevation value is rounded to 2 decimals
        ' through LengthConvert.
        If cboElevationUOM.SelectedIndex = -1 Then
            txtElevation.Text = 0
        Else
            If intOldElevationUOM > 0 Then
                txtElevation.Text = Math.Round(LengthConvert(CDbl(txtElevation.Text), intOldElevationUOM, CInt(cboElevationUOM.SelectedValue)), 2, MidpointRounding.AwayFromZero)
                intOldElevationUOM = cboElevationUOM.SelectedValue
            End If
            ' Atmospheric pressure is derived only while its field is 0, so a pressure the user
            ' typed is not overwritten by a change of elevation unit. CDbl raises an error if that
            ' field is not numeric.
            If CDbl(txtAtmPressure.Text) = 0 Then UpdateAtmPres()   'If Atm Pres has yet to be calculate then update it.
        End If
    End Sub

    Private Sub UpdateAtmPres()
        ' Forces non-numeric elevation text to 0 so the CDbl call below cannot fail.
        If Not IsNumeric(txtElevation.Text) Then txtElevation.Text = 0

        ' Without an elevation unit nothing can be derived, so atmospheric pressure and saturation
        ' are left as they are.
        If cboElevationUOM.SelectedIndex = -1 Then Exit Sub

        ' The result is treated as unit 1, because the lines below convert from unit 1 into the
        ' displayed unit.
        txtAtmPressure.Text = RoundIt(ElevationToAtmPres(CDbl(txtElevation.Text), CInt(cboElevationUOM.SelectedValue)), 2)
        ' Defaults the pressure unit to 1 so the text just written matches the unit shown.
        If cboAtmPressureUOM.SelectedIndex = -1 Then cboAtmPressureUOM.SelectedValue = 1
        ' Converts only when the displayed unit differs from the unit 1 result. Both steps round
        ' to 2 decimals, so the value is rounded twice.
        If cboAtmPressureUOM.SelectedValue <> 1 Then
            txtAtmPressure.Text = RoundIt(PressureConvert(CDbl(txtAtmPressure.Text), 1, CInt(cboAtmPressureUOM.SelectedValue)), 2)
        End If
        ' Atmospheric pressure feeds the gauge-to-absolute handling of inlet pressure, so
        ' saturation is recomputed after it changes.
        UpdatePctSaturation()
    End Sub

    Private Sub UpdatePctSaturation()
        ' Recomputes only when the field already holds a positive value. A field at 0 or below is
        ' left untouched and skips the gas-composition check.
        If CDbl(txtPctSaturation.Text) > 0 Then
            ' The new value comes from the stored gas composition for this sizing, plus inlet
            ' temperature, inlet pressure, the absolute or gauge flag, and atmospheric pressure,
            ' each with its unit.
            txtPctSaturation.Text = CalcPctSatFromMolPct(clsSizing.SizingID, CDbl(txtInletTemp.Text), CInt(cboInletTempUOM.SelectedValue), _
                                                         CDbl(txtInletPressure.Text), CInt(cboInletPressureUOM.SelectedValue), _
                                                         IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), _
                                                         CDbl(txtAtmPressure.Text), CInt(cboAtmPressureUOM.SelectedValue))

            ' Values above 100 are highlighted yellow; 100 exactly or less returns to light gray.
            If CDbl(txtPctSaturation.Text) > 100 Then
                txtPctSaturation.BackColor = Color.Yellow
            Else
                txtPctSaturation.BackColor = Color.LightGray
            End If

            'CHECK IF GAS COMP HAS BEEN ENTERED
            Dim dblTotalMolPct = clsSizingGases.RetrieveTotalMolBySizing(clsSizing.SizingID)
            ' A composition total outside 99.99 to 100.1 runs the gas-analysis button handler. For
            ' example, 99.5 triggers it, while 100.05 does not.
            If dblTotalMolPct < 99.99 Or dblTotalMolPct > 100.1 Then btnGasAnalysisSingle_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub UpdatePctSaturation2c()
        ' Mirror of UpdatePctSaturation for the 2c controls. It uses the same sizing ID and
        ' thresholds, but calls btnGasAnalysis2_Click instead.
        If CDbl(txtPctSaturation2c.Text) > 0 Then
            txtPctSaturation2c.Text = CalcPctSatFromMolPct(clsSizing.SizingID, CDbl(txtInletTemp2c.Text), CInt(cboInletTempUOM2c.SelectedValue), _
                                                         CDbl(txtInletPressure2c.Text), CInt(cboInletPressureUOM2c.SelectedValue), _
                                                         IIf(rdoInletPressureAbs2c.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), _
                                                         CDbl(txtAtmPressure2c.Text), CInt(cboAtmPressureUOM2c.SelectedValue))

            If CDbl(txtPctSaturation2c.Text) > 100 Then
                txtPctSaturation2c.BackColor = Color.Yellow
            Else
                txtPctSaturation2c.BackColor = Color.LightGray
            End If

            'CHECK IF GAS COMP HAS BEEN ENTERED
            Dim dblTotalMolPct = clsSizingGases.RetrieveTotalMolBySizing(clsSizing.SizingID)
            If dblTotalMolPct < 99.99 Or dblTotalMolPct > 100.1 Then btnGasAnalysis2_Click(Nothing, Nothing)

        End If
    End Sub

    Private Sub UpdateAtmPres2c()
        ' Mirror of UpdateAtmPres for the 2c controls, ending in UpdatePctSaturation2c.
        If Not IsNumeric(txtElevation2c.Text) Then txtElevation2c.Text = 0

        If cboElevationUOM2c.SelectedIndex = -1 Then Exit Sub

        txtAtmPressure2c.Text = RoundIt(ElevationToAtmPres(CDbl(txtElevation2c.Text), CInt(cboElevationUOM2c.SelectedValue)), 2)
        If cboAtmPressureUOM2c.SelectedIndex = -1 Then cboAtmPressureUOM2c.SelectedValue = 1
        If cboAtmPressureUOM2c.SelectedValue <> 1 Then
            txtAtmPressure2c.Text = RoundIt(PressureConvert(CDbl(txtAtmPressure2c.Text), 1, CInt(cboAtmPressureUOM2c.SelectedValue)), 2)
        End If
        UpdatePctSaturation2c()
    End Sub

    Sub UpdateElevation()
        ' Inverse of UpdateAtmPres: derives elevation from the current atmospheric pressure and
        ' its unit.
        Dim intAtmPresUOM As Integer = cboAtmPressureUOM.SelectedValue
        ' The implicit conversion of the text to Double raises an error if the field is not
        ' numeric.
        Dim dblAtmPres As Double = txtAtmPressure.Text
        ' Comparing an Integer with Nothing compares it with 0, so this requires a non-zero
        ' pressure unit and a pressure of at least 0.
        If dblAtmPres >= 0 And intAtmPresUOM <> Nothing Then
            ' Elevation is rounded to 1 decimal, and its combo is set to unit 1 to match the
            ' result. Setting SelectedValue in code does not raise SelectionChangeCommitted, so no
            ' elevation conversion runs here.
            txtElevation.Text = RoundIt(AtmPresToElevation(dblAtmPres, intAtmPresUOM), 1)
            cboElevationUOM.SelectedValue = 1
        End If
    End Sub

    Sub UpdateElevation2c()
        ' Mirror of UpdateElevation for the 2c controls, with the same zero-unit check and unit 1
        ' result.
        Dim intAtmPresUOM As Integer = cboAtmPressureUOM2c.SelectedValue
        Dim dblAtmPres As Double = txtAtmPressure2c.Text
        If dblAtmPres >= 0 And intAtmPresUOM <> Nothing Then
            txtElevation2c.Text = RoundIt(AtmPresToElevation(dblAtmPres, intAtmPresUOM), 1)
            cboElevationUOM2c.SelectedValue = 1
        End If
    End Sub

    Private Sub txtElevation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtElevation.KeyPress
        ' Chr(13) is the Enter key, so atmospheric pressure updates without leaving the field.
        If e.KeyChar = Chr(13) Then UpdateAtmPres()
    End Sub

    Private Sub txtElevation_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation.Validated
        ' Also runs on validation, so pressing Enter and then leaving the field recalculates twice
        ' from the same inputs.
        UpdateAtmPres()  'checked for null and number
    End Sub

    Private Sub cboAtmPressureUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAtmPressureUOM.Enter
        intOldAtmPresUOM = cboAtmPressureUOM.SelectedValue
    End Sub

    Private Sub cboAtmPressureUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAtmPressureUOM.LostFocus
        If ComboTextSelect(cboAtmPressureUOM) Then cboAtmPressureUOM_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub cboAtmPressureUOM_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAtmPressureUOM.SelectionChangeCommitted
        If cboAtmPressureUOM.SelectedIndex = -1 Then
            txtAtmPressure.Text = 0
        ElseIf intOldAtmPresUOM > 0 Then
            ' Atmospheric pressure keeps 3 decimals, unlike the 2 used for the other pressures.
            ' Saturation is not recomputed here, because only the unit of the same pressure
            ' changed.
            txtAtmPressure.Text = RoundIt(PressureConvert(CDbl(txtAtmPressure.Text), intOldAtmPresUOM, CInt(cboAtmPressureUOM.SelectedValue)), 3)
            intOldAtmPresUOM = cboAtmPressureUOM.SelectedValue
        End If
    End Sub

    Private Sub cboInletPressureUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOM.Enter
        intOldInletPresUOM = cboInletPressureUOM.SelectedValue
    End Sub

    Private Sub cboInletPressureUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOM.LostFocus
        If ComboTextSelect(cboInletPressureUOM) Then cboInletPressureUOM_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub cboInletPressureUOM_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOM.SelectionChangeCommitted
        ' Only the unit changes; the absolute or gauge radio selection is not touched by this
        ' conversion.
        If cboInletPressureUOM.SelectedIndex = -1 Then
            txtInletPressure.Text = 0
        ElseIf intOldInletPresUOM > 0 Then
            '''Convert Inlet Pressure
            txtInletPressure.Text = RoundIt(PressureConvert(CDbl(txtInletPressure.Text), intOldInletPresUOM, CInt(cboInletPressureUOM.SelectedValue)), 2)
            intOldInletPresUOM = cboInletPressureUOM.SelectedValue
        End If
    End Sub

    Private Sub cboDischgPressureUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgPressureUOM.Enter
        intOldDischgPresUOM = cboDischgPressureUOM.SelectedValue
    End Sub

    Private Sub cboDischgPressureUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgPressureUOM.LostFocus
        If ComboTextSelect(cboDischgPressureUOM) Then cboDischgPressureUOM_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub cboDischgPressureUOM_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgPressureUOM.SelectionChangeCommitted
        ' Same stored-unit pattern for discharge pressure, rounded to 2 decimals.
        If cboDischgPressureUOM.SelectedIndex = -1 Then
            txtDischgPressure.Text = 0
        ElseIf intOldDischgPresUOM > 0 Then
            'Convert Pressure.
            txtDischgPressure.Text = RoundIt(PressureConvert(CDbl(txtDischgPressure.Text), intOldDischgPresUOM, CInt(cboDischgPressureUOM.SelectedValue)), 2)
            intOldDischgPresUOM = cboDischgPressureUOM.SelectedValue
        End If
    End Sub

    Private Sub cboVolumeUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVolumeUOM.Enter
        intOldVolumeUOM = cboVolumeUOM.SelectedValue
    End Sub

    Private Sub cboVolumeUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVolumeUOM.LostFocus
        If ComboTextSelect(Me.cboVolumeUOM) Then
            ' Skips the commit when specific gravity is exactly "0", which avoids the warning box
            ' on focus loss. Text such as "0.0" does not match and still runs the commit.
            If txtSpecificGravity.Text = "0" Then
            Else
                cboVolumeUOM_SelectionChangeCommitted(Nothing, Nothing)
            End If
        End If
    End Sub


    Private Sub cboVolumeUOM_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVolumeUOM.SelectionChangeCommitted
        ' An empty flow field exits before anything else, including the flow-detail label refresh
        ' at the end.
        If txtVolume.TextLength = 0 Then Exit Sub

        If cboVolumeUOM.SelectedIndex = -1 Then
            txtVolume.Text = 0
        ElseIf txtSpecificGravity.Text = "0" Then
            MessageBox.Show("Gas data must be entered before converting flow rate.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtSpecificGravity.Focus()
        Else
            Dim dblTmpTemp As Double = CDbl(txtInletTemp.Text)
            ' Converts inlet temperature to unit 1 and adds 459.67, the Fahrenheit-to-Rankine
            ' offset, giving an absolute temperature. For example, 60 becomes 519.67.
            dblTmpTemp = TemperatureConvert(dblTmpTemp, CInt(cboInletTempUOM.SelectedValue), 1) + 459.67
            'convert presure to Psia
            Dim dblTmpPres As Double = CDbl(txtInletPressure.Text)
            Dim intPresType As Integer = 0
            ' The radio maps absolute to pressure type 1 and gauge to type 2 for PresTypeConvert.
            If rdoInletPressureAbs.Checked Then intPresType = 1 Else intPresType = 2
            dblTmpPres = PressureConvert(dblTmpPres, CInt(cboInletPressureUOM.SelectedValue), 1)
            ' Inlet pressure is first converted to unit 1, then PresTypeConvert moves it to type 1
            ' using atmospheric pressure in that field's own unit.
            dblTmpPres = PresTypeConvert(dblTmpPres, 1, intPresType, 1, CDbl(txtAtmPressure.Text), CInt(cboAtmPressureUOM.SelectedValue))
            If intOldVolumeUOM > 0 Then
                ' VolumeConvert receives molecular weight, the absolute temperature and the
                ' pressure alongside both units. The result is rounded to 1 decimal.
                txtVolume.Text = RoundIt(VolumeConvert(CDbl(txtVolume.Text), intOldVolumeUOM, CInt(cboVolumeUOM.SelectedValue), CDbl(txtMW.Text), dblTmpTemp, dblTmpPres), 1)
                intOldVolumeUOM = cboVolumeUOM.SelectedValue
            End If
        End If

        ' Refreshed on every path past the empty check, including the warning path.
        lblVolumeDetail.Text = GetFlowDetail(cboVolumeUOM.SelectedValue)

    End Sub

    Private Sub cboCoolingWaterTempUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterTempInUOM.Enter
        intOldCoolingWaterTempUOM = cboCoolingWaterTempInUOM.SelectedValue
    End Sub

    Private Sub cboCoolingWaterTempUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterTempInUOM.LostFocus
        If ComboTextSelect(cboCoolingWaterTempInUOM) Then cboCoolingWaterTempUOM_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub cboCoolingWaterTempUOM_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterTempInUOM.SelectionChangeCommitted
        If cboCoolingWaterTempInUOM.SelectedIndex = -1 Then
            txtCoolingWaterTempIn.Text = 0
        ElseIf intOldCoolingWaterTempUOM > 0 Then
            'convert cooling water temp
            txtCoolingWaterTempIn.Text = RoundIt(TemperatureConvert(CDbl(txtCoolingWaterTempIn.Text), intOldCoolingWaterTempUOM, CInt(cboCoolingWaterTempInUOM.SelectedValue)), 1)
            intOldCoolingWaterTempUOM = cboCoolingWaterTempInUOM.SelectedValue

            'AUTO-CALC coolingwater temp out if in field already
            If txtCoolingWaterTempOut.Text <> "0" Then cbocoolingwatertempoutUOM_selectionchangecommitted(Nothing, Nothing)
        End If
    End Sub

    Private Sub cboCoolingWaterTempOutUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterTempOutUOM.Enter
        intOldCoolingWaterTempOutUOM = cboCoolingWaterTempOutUOM.SelectedValue
    End Sub

    Private Sub cbocoolingwatertempoutuom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterTempOutUOM.LostFocus
        If ComboTextSelect(cboCoolingWaterTempOutUOM) Then cbocoolingwatertempoutUOM_selectionchangecommitted(Nothing, Nothing)
    End Sub

    Private Sub cbocoolingwatertempoutUOM_selectionchangecommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterTempOutUOM.SelectionChangeCommitted
        If cboCoolingWaterTempOutUOM.SelectedIndex = -1 Then
            txtCoolingWaterTempOut.Text = 0
        ElseIf intOldCoolingWaterTempOutUOM > 0 Then
            'convert cooling water temp out
            txtCoolingWaterTempOut.Text = RoundIt(TemperatureConvert(CDbl(txtCoolingWaterTempOut.Text), intOldCoolingWaterTempOutUOM, CInt(cboCoolingWaterTempOutUOM.SelectedValue)), 1)
            intOldCoolingWaterTempOutUOM = cboCoolingWaterTempOutUOM.SelectedValue
        End If

    End Sub

    Private Sub cboActInletVolumeUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboActInletVolumeUOM.Enter
        intOldActVolumeUOM = cboActInletVolumeUOM.SelectedValue
    End Sub

    Private Sub cboActInletVolumeUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboActInletVolumeUOM.LostFocus
        If ComboTextSelect(cboActInletVolumeUOM) Then cboActInletVolumeUOM_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub cboActInletVolumeUOM_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboActInletVolumeUOM.SelectionChangeCommitted
        'convert volume
        If cboActInletVolumeUOM.SelectedIndex = -1 Then
            ' Unlike the input fields, an empty selection restores the previous unit instead of
            ' zeroing the value.
            cboActInletVolumeUOM.SelectedValue = intOldActVolumeUOM
        Else
            'convert lblActInletVolume
            Dim dblTmpTemp As Double = CDbl(txtInletTemp.Text)
            ' Same inlet-condition preparation as the flow conversion above, applied to the
            ' computed actual-flow label.
            dblTmpTemp = TemperatureConvert(dblTmpTemp, CInt(cboInletTempUOM.SelectedValue), 1) + 459.67
            'convert presure to Psia
            Dim dblTmpPres As Double = CDbl(txtInletPressure.Text)
            Dim intPresType As Integer = 0
            If rdoInletPressureAbs.Checked Then intPresType = 1 Else intPresType = 2
            dblTmpPres = PressureConvert(dblTmpPres, CInt(cboInletPressureUOM.SelectedValue), 1)
            dblTmpPres = PresTypeConvert(dblTmpPres, 1, intPresType, 1, CDbl(txtAtmPressure.Text), CInt(cboAtmPressureUOM.SelectedValue))
            If intOldActVolumeUOM > 0 Then
                ' The label text is converted and rounded to 2 decimals. CDbl on the label raises
                ' an error if it is not numeric.
                lblActInletVolume.Text = RoundIt(VolumeConvert(CDbl(lblActInletVolume.Text), intOldActVolumeUOM, CInt(cboActInletVolumeUOM.SelectedValue), CDbl(txtMW.Text), dblTmpTemp, dblTmpPres), 2)
                intOldActVolumeUOM = cboActInletVolumeUOM.SelectedValue
            End If
        End If
        ' The detail label follows the combo on both branches, including after a restore.
        lblActInletVolumeDetail.Text = GetFlowDetail(cboActInletVolumeUOM.SelectedValue)
    End Sub

    Private Sub cboRequiredHPUOM_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRequiredHPUOM.Enter
        intOldRequiredHPUOM = cboRequiredHPUOM.SelectedValue
    End Sub

    Private Sub cboRequiredHPUOM_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles cboRequiredHPUOM.Invalidated

    End Sub


    Private Sub cboRequiredHPUOM_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboRequiredHPUOM.KeyDown

    End Sub

    Private Sub cboRequiredHPUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRequiredHPUOM.LostFocus
        If ComboTextSelect(cboRequiredHPUOM) Then cboRequiredHPUOM_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub cboRequiredHPUOM_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRequiredHPUOM.SelectionChangeCommitted
        If cboRequiredHPUOM.SelectedIndex = -1 Then
            ' An empty selection restores the previous unit and exits, so the horsepower label and
            ' torque stay as they were.
            cboRequiredHPUOM.SelectedValue = intOldRequiredHPUOM
            Exit Sub
        End If
        If intOldRequiredHPUOM > 0 Then
            'convert HP Required
            lblRequiredHP.Text = RoundIt(PowerConvert(CDbl(lblRequiredHP.Text), intOldRequiredHPUOM, CInt(cboRequiredHPUOM.SelectedValue)), 1)
            intOldRequiredHPUOM = cboRequiredHPUOM.SelectedValue

            'AUTO-CALC operating torque based on required horsepower, margin and speed
            lblOperatingTorque.Text = CalculateOperationTorque(lblRequiredHP.Text, Nothing, txtSpeed.Text, cboRequiredHPUOM.SelectedValue)
            ' Rounds through Decimal to 1 decimal, then the torque unit label is set from the same
            ' power unit.
            lblOperatingTorque.Text = RoundIt(CDec(lblOperatingTorque.Text), 1)
            lblOpTorqueUOM.Text = GetTorqueUOM(cboRequiredHPUOM.SelectedValue)

        End If

    End Sub

    '*** GENERAL *******
    Private Sub cboJacketHeatUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJacketHeatUOM.Enter
        ' Same stored-unit pattern for jacket heat.
        intOldJacketHeatUOM = cboJacketHeatUOM.SelectedValue
    End Sub

    Private Sub cboJacketHeatUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJacketHeatUOM.LostFocus
        ' Runs the jacket-heat commit handler when ComboTextSelect returns True, as for the other
        ' combos.
        If ComboTextSelect(cboJacketHeatUOM) Then cboJacketHeatUOM_SelectionChangeCommitted(Nothing, Nothing)
    End Sub


End Class
