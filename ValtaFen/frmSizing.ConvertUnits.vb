' Converts the values shown on the sizing form between units of measure and pressure types, and
' shows or hides the belt-drive fields. Each unit combo is paired with a remembered previous unit
' (an intOld...UOM field), set on Enter or by ConvertUnits. Its SelectionChangeCommitted handler
' converts the paired label from that old unit to the newly selected one, rounds it, and then
' stores the new unit as the old one. ConvertUnits records every current unit, moves all combos to
' the chosen unit set, and then runs each commit handler so every value is converted in one pass.
' The pressure-type and drive radios set btnRecalc to "*Recalc*" when the choice differs from what
' clsSizing holds.
Imports SelbeBex.GardeLia
Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

    Private Sub cboJacketHeatUOM_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJacketHeatUOM.SelectionChangeCommitted
        ' A SelectedIndex of -1 means no list entry is selected, so the previous unit is put back.
        ' Conversion runs only when a previous unit is known (greater than 0), so a first
        ' assignment from an unset state changes nothing.
        If cboJacketHeatUOM.SelectedIndex = -1 Then
            cboJacketHeatUOM.SelectedValue = intOldJacketHeatUOM
        ElseIf intOldJacketHeatUOM > 0 Then
            lblJacketHeat.Text = RoundIt(EnergyConvert(lblJacketHeat.Text, intOldJacketHeatUOM, cboJacketHeatUOM.SelectedValue), 1)
            intOldJacketHeatUOM = cboJacketHeatUOM.SelectedValue
        End If
    End Sub

    Private Sub cboDischargeTempUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischargeTempUOM.Enter
        intOldDischargeTempUOM = cboDischargeTempUOM.SelectedValue
    End Sub

    Private Sub cboDischargeTempUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischargeTempUOM.LostFocus
        ' When ComboTextSelect returns True, the commit handler is called directly, so a unit
        ' chosen by typing is converted the same way as one picked from the list.
        If ComboTextSelect(cboDischargeTempUOM) Then cboDischargeTempUOM_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub cboDischargeTempUOM_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDischargeTempUOM.SelectionChangeCommitted
        If cboDischargeTempUOM.SelectedIndex = -1 Then
            cboDischargeTempUOM.SelectedValue = intOldDischargeTempUOM
        ElseIf intOldDischargeTempUOM > 0 Then
            ' The rounding depends on the target unit: value 1 rounds to a whole number and value
            ' 2 to one decimal. For any other unit value the label is left as it is, but the new
            ' unit is still recorded below.
            If cboDischargeTempUOM.SelectedValue = 1 Then
                lblDischargeTemp.Text = RoundIt(TemperatureConvert(lblDischargeTemp.Text, intOldDischargeTempUOM, cboDischargeTempUOM.SelectedValue), 0)
            ElseIf cboDischargeTempUOM.SelectedValue = 2 Then
                lblDischargeTemp.Text = RoundIt(TemperatureConvert(lblDischargeTemp.Text, intOldDischargeTempUOM, cboDischargeTempUOM.SelectedValue), 1)
            End If
            intOldDischargeTempUOM = cboDischargeTempUOM.SelectedValue
        End If
    End Sub

    Private Sub cboCoolingWaterFlowUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterFlowUOM.Enter
        intOldCoolingWaterFlowUOM = cboCoolingWaterFlowUOM.SelectedValue
    End Sub

    Private Sub cboCoolingWaterFlowUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterFlowUOM.LostFocus
        If ComboTextSelect(cboCoolingWaterFlowUOM) Then cboCoolingWaterFlowUOM_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub cboCoolingWaterFlowUOM_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCoolingWaterFlowUOM.SelectionChangeCommitted
        If cboCoolingWaterFlowUOM.SelectedIndex = -1 Then
            cboCoolingWaterFlowUOM.SelectedValue = intOldCoolingWaterFlowUOM
        ElseIf intOldCoolingWaterFlowUOM > 0 Then
            lblCoolingWaterFlow.Text = RoundIt(FlowConvert(lblCoolingWaterFlow.Text, intOldCoolingWaterFlowUOM, cboCoolingWaterFlowUOM.SelectedValue), 1)
            intOldCoolingWaterFlowUOM = cboCoolingWaterFlowUOM.SelectedValue
        End If
    End Sub

    ''' <summary>
    ''' Applies the unit set selected in cboUOM to every unit combo and converts the displayed
    ''' values to match.
    ''' </summary>
    Private Sub ConvertUnits()
        ' These snapshots must be taken before the combos are changed below. Otherwise each commit
        ' handler would see the new unit as the old one and convert nothing.
        intOldInletTempUOM = cboInletTempUOM.SelectedValue
        intOldElevationUOM = cboElevationUOM.SelectedValue
        intOldAtmPresUOM = cboAtmPressureUOM.SelectedValue
        intOldInletPresUOM = cboInletPressureUOM.SelectedValue
        intOldDischgPresUOM = cboDischgPressureUOM.SelectedValue
        intOldCoolingWaterTempUOM = cboCoolingWaterTempInUOM.SelectedValue
        intOldVolumeUOM = cboVolumeUOM.SelectedValue
        intOldActVolumeUOM = cboActInletVolumeUOM.SelectedValue
        intOldRequiredHPUOM = cboRequiredHPUOM.SelectedValue
        intOldDischargeTempUOM = cboDischargeTempUOM.SelectedValue
        intOldJacketHeatUOM = cboJacketHeatUOM.SelectedValue
        intOldCoolingWaterFlowUOM = cboCoolingWaterFlowUOM.SelectedValue
        intOldCoolingWaterTempUOM = cboCoolingWaterTempInUOM.SelectedValue
        intOldCoolingWaterTempOutUOM = cboCoolingWaterTempOutUOM.SelectedValue

        ' Check UOM
        clsUOMs.Retrieve(cboUOM.SelectedValue)
        ' The match is case-sensitive: any description that lacks "International" selects
        ' rdoStandard.
        If clsUOMs.Description.IndexOf("International") = -1 Then
            rdoStandard.Checked = True
        Else
            rdoStandard.Checked = False
        End If

        ' Set combos to UOM's
        Dim sUOMs() As Integer = Array.ConvertAll(clsUOMs.UOMs.Split(","), Function(s) CInt(s))
        cboInletTempUOM.SelectedValue = sUOMs(0)
        cboElevationUOM.SelectedValue = sUOMs(1)
        cboAtmPressureUOM.SelectedValue = sUOMs(2)
        cboInletPressureUOM.SelectedValue = sUOMs(2)
        cboDischgPressureUOM.SelectedValue = sUOMs(2)
        cboVolumeUOM.SelectedValue = sUOMs(3)
        cboCoolingWaterTempInUOM.SelectedValue = sUOMs(0)
        cboCoolingWaterTempOutUOM.SelectedValue = sUOMs(0)
        cboActInletVolumeUOM.SelectedValue = sUOMs(3)
        cboRequiredHPUOM.SelectedValue = sUOMs(4)
        cboDischargeTempUOM.SelectedValue = sUOMs(0)
        cboJacketHeatUOM.SelectedValue = sUOMs(5)
        cboCoolingWaterFlowUOM.SelectedValue = sUOMs(6)
        ' Cooling media is set from the list but has no snapshot or conversion call, so only its
        ' selection changes.
        cboCoolingMedia.SelectedValue = sUOMs(7)

        ' Convert values
        cboInletTempUOM_SelectionChangeCommitted(Nothing, Nothing)
        cboElevationUOM_SelectionChangeCommitted(Nothing, Nothing)
        cboAtmPressureUOM_SelectionChangeCommitted(Nothing, Nothing)
        ' Each call uses the old unit captured at the top and the new unit set above, converting
        ' the paired value once.
        cboDischgPressureUOM_SelectionChangeCommitted(Nothing, Nothing)
        cboInletPressureUOM_SelectionChangeCommitted(Nothing, Nothing)
        cboVolumeUOM_SelectionChangeCommitted(Nothing, Nothing)
        cboCoolingWaterTempUOM_SelectionChangeCommitted(Nothing, Nothing)
        cboActInletVolumeUOM_SelectionChangeCommitted(Nothing, Nothing)
        cboRequiredHPUOM_SelectionChangeCommitted(Nothing, Nothing)
        cboDischargeTempUOM_SelectionChangeCommitted(Nothing, Nothing)
        cboJacketHeatUOM_SelectionChangeCommitted(Nothing, Nothing)
        cboCoolingWaterFlowUOM_SelectionChangeCommitted(Nothing, Nothing)
        ' Visual Basic ignores case in names, so this lowercase call reaches the cooling-water-out
        ' commit handler.
        cbocoolingwatertempoutUOM_selectionchangecommitted(Nothing, Nothing)
    End Sub

    Private Sub rdoInletPressureAbs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoInletPressureAbs.CheckedChanged
        ' While intOldInletPresType is still 0 and clsSizing already holds a stored type, the
        ' event is ignored, so setting the radio from saved data does not convert the value. An
        ' empty box is also skipped.
        If intOldInletPresType = 0 And clsSizing.InletPresType > 0 Then Exit Sub
        If txtInletPressure.TextLength = 0 Then Exit Sub
        If rdoInletPressureAbs.Checked Then
            ' Converts from the remembered type to type 1, passing the current atmospheric
            ' pressure text and its unit, and rounds to two decimals. Type 1 goes with the Abs
            ' radio being checked and type 2 with it being clear.
            txtInletPressure.Text = RoundIt(PresTypeConvert(txtInletPressure.Text, cboInletPressureUOM.SelectedValue, intOldInletPresType, 1, txtAtmPressure.Text, cboAtmPressureUOM.SelectedValue), 2)
            intOldInletPresType = 1
            ' The button is flagged only when the new type differs from the type saved in
            ' clsSizing.
            If clsSizing.InletPresType = 2 Then btnRecalc.Text = "*Recalc*"
        Else
            txtInletPressure.Text = RoundIt(PresTypeConvert(txtInletPressure.Text, cboInletPressureUOM.SelectedValue, intOldInletPresType, 2, txtAtmPressure.Text, cboAtmPressureUOM.SelectedValue), 2)
            intOldInletPresType = 2
            If clsSizing.InletPresType = 1 Then btnRecalc.Text = "*Recalc*"
        End If
    End Sub

    Private Sub rdoDischgPressureAbs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDischgPressureAbs.CheckedChanged
        ' Uses the same guards and type numbering as the inlet handler, applied to the discharge
        ' pressure and its remembered type.
        If intOldDischgPresType = 0 And clsSizing.DischgPresType > 0 Then Exit Sub
        If txtDischgPressure.TextLength = 0 Then Exit Sub
        If rdoDischgPressureAbs.Checked Then
            txtDischgPressure.Text = RoundIt(PresTypeConvert(txtDischgPressure.Text, cboDischgPressureUOM.SelectedValue, intOldDischgPresType, 1, txtAtmPressure.Text, cboAtmPressureUOM.SelectedValue), 2)
            intOldDischgPresType = 1
            If clsSizing.DischgPresType = 2 Then btnRecalc.Text = "*Recalc*"
        Else
            txtDischgPressure.Text = RoundIt(PresTypeConvert(txtDischgPressure.Text, cboDischgPressureUOM.SelectedValue, intOldDischgPresType, 2, txtAtmPressure.Text, cboAtmPressureUOM.SelectedValue), 2)
            intOldDischgPresType = 2
            If clsSizing.DischgPresType = 1 Then btnRecalc.Text = "*Recalc*"
        End If
    End Sub

    ''' <summary>
    ''' Hides the eleven sheave, hub-width, drive-side and sheave-to-end controls when
    ''' rdoDriveDirect is checked, and shows them otherwise. DriveType 1 is treated as matching
    ''' rdoDriveDirect, so btnRecalc is flagged whenever the radio disagrees with the stored type.
    ''' </summary>
    Private Sub rdoDriveDirect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDriveDirect.CheckedChanged
        If rdoDriveDirect.Checked Then
            lblSheaveDiameter.Visible = False
            txtSheaveDiameter.Visible = False
            lblSheaveDiameterUOM.Visible = False
            lblHubWidth.Visible = False
            txtHubWidth.Visible = False
            lblHubWidthUOM.Visible = False
            lblDriveSide.Visible = False
            cboDriveSide.Visible = False
            lblSheaveToEnd.Visible = False
            txtSheaveToEnd.Visible = False
            lblSheaveToEndUOM.Visible = False
            If clsSizing.DriveType <> 1 Then btnRecalc.Text = "*Recalc*"
        Else
            lblSheaveDiameter.Visible = True
            txtSheaveDiameter.Visible = True
            lblSheaveDiameterUOM.Visible = True
            lblHubWidth.Visible = True
            txtHubWidth.Visible = True
            lblHubWidthUOM.Visible = True
            lblDriveSide.Visible = True
            cboDriveSide.Visible = True
            lblSheaveToEnd.Visible = True
            txtSheaveToEnd.Visible = True
            lblSheaveToEndUOM.Visible = True
            If clsSizing.DriveType = 1 Then btnRecalc.Text = "*Recalc*"
        End If
    End Sub

End Class
