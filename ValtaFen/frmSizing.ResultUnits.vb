' Handlers on a Windows Forms sizing screen that keep shown results consistent when the user
' changes a unit of measure or switches a pressure between absolute and gauge. Each unit combo
' keeps its current unit in an intOld… field. When the user commits a new unit, the shown value is
' converted from that stored unit to the new one and the field is updated. Related combos for the
' combined result and the two stages are then set to the same unit, and their commit handlers are
' called directly. Pressure-type radio handlers convert the entered pressure using the combined
' page's atmospheric pressure, and set btnRecalc's text to "*Recalc*" when the new type differs
' from the one held in clsSizing.
Imports System.Data.SqlClient
Imports SelbeBex.Utilities
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts stage 1 required power and torque to the new unit, then pushes that unit onto the
    ''' total and stage 2 combos. A SelectedIndex of -1 restores the stored unit. If the stored unit
    ''' is 0 or less, nothing is converted, so intOldRequiredHPUOM1 must already hold a positive
    ''' unit.
    ''' </summary>
    Private Sub cboRequiredHPUOMS1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRequiredHPUOMS1.SelectionChangeCommitted
        If cboRequiredHPUOMS1.SelectedIndex = -1 Then
            cboRequiredHPUOMS1.SelectedValue = intOldRequiredHPUOM1
        ElseIf intOldRequiredHPUOM1 > 0 Then
            ' The label text is read as a value in the old unit, so intOldRequiredHPUOM1 may only
            ' be overwritten after this conversion. The result is rounded to one decimal.
            lblRequiredHPS1.Text = CStr(RoundIt(PowerConvert(CDbl(lblRequiredHPS1.Text), intOldRequiredHPUOM1, cboRequiredHPUOMS1.SelectedValue), 1))
            intOldRequiredHPUOM1 = cboRequiredHPUOMS1.SelectedValue
            ' The total combo's previous unit is saved before it is overwritten, so that its
            ' handler below converts its label from the correct starting unit. Setting
            ' SelectedValue in code does not raise SelectionChangeCommitted, which is why the
            ' handler is called by hand.
            intOldRequiredHPUOM = cboTotalHPRequiredUOM2c.SelectedValue
            cboTotalHPRequiredUOM2c.SelectedValue = intOldRequiredHPUOM1
            ' Torque is computed from the power text already converted above and the stage 1
            ' speed. It is rounded to one decimal on the next line, and its unit label comes from
            ' the same power unit.
            lblOpTorqueS1.Text = CStr(CalculateOperationTorque(lblRequiredHPS1.Text, 0, txtSpeedS1.Text, cboRequiredHPUOMS1.SelectedValue))
            lblOpTorqueS1.Text = CStr(RoundIt(CDec(lblOpTorqueS1.Text), 1))
            lblOpTorqueUOMS1.Text = GetTorqueUOM(cboRequiredHPUOMS1.SelectedValue)
            ' Trace for a change from unit A to B: the total handler converts the total, sets
            ' intOldRequiredHPUOM1 to B, and finds stage 1 unchanged, so there is no call back. It
            ' may then run the stage 2 handler, which in turn sees the total and stage 1 both
            ' already at B. The recursion therefore stops.
            If cboTotalHPRequiredUOM2c.SelectedValue <> intOldRequiredHPUOM Then
                cboTotalHPRequiredUOM2c_SelectionChangeCommitted(Nothing, Nothing)
            End If
            ' If the total handler has already moved stage 2 to the new unit, this comparison is
            ' false and stage 2 is not converted twice.
            intOldRequiredHPUOM2 = cboRequiredHPUOMS2.SelectedValue
            cboRequiredHPUOMS2.SelectedValue = intOldRequiredHPUOM1
            If cboRequiredHPUOMS2.SelectedValue <> intOldRequiredHPUOM2 Then
                cboRequiredHPUOMS2_SelectionChangeCommitted(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the unit shown before the user edits, so the commit handler knows which unit to
    ''' convert from.
    ''' </summary>
    Private Sub cboRequiredHPUOMS2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRequiredHPUOMS2.Enter
        intOldRequiredHPUOM2 = cboRequiredHPUOMS2.SelectedValue
    End Sub

    Private Sub cboRequiredHPUOMS2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRequiredHPUOMS2.LostFocus
        ' When ComboTextSelect returns True, the commit handler runs as if the user had picked
        ' from the list.
        If ComboTextSelect(cboRequiredHPUOMS2) Then cboRequiredHPUOMS2_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Mirror of the stage 1 handler with the stages swapped. Stage 2 torque uses txtSpeedS2.
    ''' </summary>
    Private Sub cboRequiredHPUOMS2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRequiredHPUOMS2.SelectionChangeCommitted
        If cboRequiredHPUOMS2.SelectedIndex = -1 Then
            cboRequiredHPUOMS2.SelectedValue = intOldRequiredHPUOM2
        ElseIf intOldRequiredHPUOM2 > 0 Then
            ' The value is converted from intOldRequiredHPUOM2, which the Enter handler or an
            ' earlier sync must have set.
            lblRequiredHPS2.Text = CStr(RoundIt(PowerConvert(CDbl(lblRequiredHPS2.Text), intOldRequiredHPUOM2, cboRequiredHPUOMS2.SelectedValue), 1))
            intOldRequiredHPUOM2 = cboRequiredHPUOMS2.SelectedValue
            intOldRequiredHPUOM = cboTotalHPRequiredUOM2c.SelectedValue
            cboTotalHPRequiredUOM2c.SelectedValue = intOldRequiredHPUOM2
            lblOpTorqueS2.Text = CStr(CalculateOperationTorque(lblRequiredHPS2.Text, 0, txtSpeedS2.Text, cboRequiredHPUOMS2.SelectedValue))
            lblOpTorqueS2.Text = CStr(RoundIt(CDec(lblOpTorqueS2.Text), 1))
            lblOpTorqueUOMS2.Text = GetTorqueUOM(cboRequiredHPUOMS2.SelectedValue)
            If cboTotalHPRequiredUOM2c.SelectedValue <> intOldRequiredHPUOM Then
                cboTotalHPRequiredUOM2c_SelectionChangeCommitted(Nothing, Nothing)
            End If
            ' Same recursion guard as in the stage 1 handler: stage 1 is converted only when its
            ' unit actually differs.
            intOldRequiredHPUOM1 = cboRequiredHPUOMS1.SelectedValue
            cboRequiredHPUOMS1.SelectedValue = intOldRequiredHPUOM2
            If cboRequiredHPUOMS1.SelectedValue <> intOldRequiredHPUOM1 Then
                cboRequiredHPUOMS1_SelectionChangeCommitted(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stored unit for the second-stage discharge temperature conversion below.
    ''' </summary>
    Private Sub cboSecondStageDischgTempUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSecondStageDischgTempUOM2c.Enter
        intOldDischargeTempUOM2 = cboSecondStageDischgTempUOM2c.SelectedValue
    End Sub

    Private Sub cboSecondStageDischgTempUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSecondStageDischgTempUOM2c.LostFocus
        If ComboTextSelect(cboSecondStageDischgTempUOM2c) Then cboSecondStageDischgTempUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' A temperature is converted only when the target unit is °F (whole degrees) or °C (one
    ''' decimal). Any other target leaves the number as it is, yet the stored unit is still updated
    ''' and the value is copied to the stage 2 fields.
    ''' </summary>
    Private Sub cboSecondStageDischgTempUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSecondStageDischgTempUOM2c.SelectionChangeCommitted
        If cboSecondStageDischgTempUOM2c.SelectedIndex = -1 Then
            cboSecondStageDischgTempUOM2c.SelectedValue = intOldDischargeTempUOM2
        ElseIf intOldDischargeTempUOM2 > 0 Then
            If cboSecondStageDischgTempUOM2c.SelectedValue = eTempUOM.DegF Then
                lblSecondStageDischgTemp.Text = CStr(RoundIt(TemperatureConvert(CDbl(lblSecondStageDischgTemp.Text), intOldDischargeTempUOM2, cboSecondStageDischgTempUOM2c.SelectedValue), 0))
            ElseIf cboSecondStageDischgTempUOM2c.SelectedValue = eTempUOM.DegC Then
                lblSecondStageDischgTemp.Text = CStr(RoundIt(TemperatureConvert(CDbl(lblSecondStageDischgTemp.Text), intOldDischargeTempUOM2, cboSecondStageDischgTempUOM2c.SelectedValue), 1))
            End If
            intOldDischargeTempUOM2 = cboSecondStageDischgTempUOM2c.SelectedValue
            ' The stage 2 discharge unit and text are copied directly. This assignment does not
            ' run that combo's commit handler, so its own stored unit is not changed here.
            cboDischgTempUOMS2.SelectedValue = cboSecondStageDischgTempUOM2c.SelectedValue
            lblDischgTempS2.Text = lblSecondStageDischgTemp.Text
        End If
    End Sub

    ''' <summary>
    ''' Stored unit for the cooling water flow total.
    ''' </summary>
    Private Sub cboTotalCoolingWaterFlowUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTotalCoolingWaterFlowUOM2c.Enter
        intOldCoolingWaterFlowUOM = cboTotalCoolingWaterFlowUOM2c.SelectedValue
    End Sub

    Private Sub cboTotalCoolingWaterFlowUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTotalCoolingWaterFlowUOM2c.LostFocus
        If ComboTextSelect(cboTotalCoolingWaterFlowUOM2c) Then cboTotalCoolingWaterFlowUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the total cooling water flow from the stored unit and rounds it to one decimal. The
    ''' new unit is then pushed to both stage combos, and each stage's handler is called only when
    ''' its unit changed.
    ''' </summary>
    Private Sub cboTotalCoolingWaterFlowUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTotalCoolingWaterFlowUOM2c.SelectionChangeCommitted
        If cboTotalCoolingWaterFlowUOM2c.SelectedIndex = -1 Then
            cboTotalCoolingWaterFlowUOM2c.SelectedValue = intOldCoolingWaterFlowUOM
        ElseIf intOldCoolingWaterFlowUOM > 0 Then
            lblTotalCoolingWaterFlow2c.Text = CStr(RoundIt(FlowConvert(CDbl(lblTotalCoolingWaterFlow2c.Text), intOldCoolingWaterFlowUOM, cboTotalCoolingWaterFlowUOM2c.SelectedValue), 1))
            intOldCoolingWaterFlowUOM = cboTotalCoolingWaterFlowUOM2c.SelectedValue
            ' Each stage's previous unit is captured in its own field before the assignment, so
            ' its handler converts from the right unit.
            intOldCoolingWaterFlowUOM1 = cboCoolingWaterFlowUOMS1.SelectedValue
            cboCoolingWaterFlowUOMS1.SelectedValue = intOldCoolingWaterFlowUOM
            If cboCoolingWaterFlowUOMS1.SelectedValue <> intOldCoolingWaterFlowUOM1 Then
                cboCoolingWaterFlowUOMS1_SelectionChangeCommitted(Nothing, Nothing)
            End If
            intOldCoolingWaterFlowUOM2 = cboCoolingWaterFlowUOMS2.SelectedValue
            cboCoolingWaterFlowUOMS2.SelectedValue = intOldCoolingWaterFlowUOM
            If cboCoolingWaterFlowUOMS2.SelectedValue <> intOldCoolingWaterFlowUOM2 Then
                cboCoolingWaterFlowUOMS2_SelectionChangeCommitted(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stored unit for the total power. The stage handlers also overwrite it before syncing this
    ''' combo.
    ''' </summary>
    Private Sub cboTotalHPRequiredUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTotalHPRequiredUOM2c.Enter
        intOldRequiredHPUOM = cboTotalHPRequiredUOM2c.SelectedValue
    End Sub

    Private Sub cboTotalHPRequiredUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTotalHPRequiredUOM2c.LostFocus
        If ComboTextSelect(cboTotalHPRequiredUOM2c) Then cboTotalHPRequiredUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts total power, then recomputes total torque using the stage 1 speed. Both stages are
    ''' then synced, and each stage handler is called only when its unit actually changes.
    ''' </summary>
    Private Sub cboTotalHPRequiredUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTotalHPRequiredUOM2c.SelectionChangeCommitted
        If cboTotalHPRequiredUOM2c.SelectedIndex = -1 Then
            cboTotalHPRequiredUOM2c.SelectedValue = intOldRequiredHPUOM
        ElseIf intOldRequiredHPUOM > 0 Then
            lblTotalHPRequired2c.Text = (CStr(RoundIt(PowerConvert(CDbl(lblTotalHPRequired2c.Text), intOldRequiredHPUOM, cboTotalHPRequiredUOM2c.SelectedValue), 1)))
            intOldRequiredHPUOM = cboTotalHPRequiredUOM2c.SelectedValue
            intOldRequiredHPUOM1 = cboRequiredHPUOMS1.SelectedValue
            ' Stage 1 is set to the new unit before the torque is computed, but its handler runs
            ' only after the total torque label has been updated.
            cboRequiredHPUOMS1.SelectedValue = intOldRequiredHPUOM
            lblTotalOpTorque2c.Text = CStr(CalculateOperationTorque(lblTotalHPRequired2c.Text, 0, txtSpeedS1.Text, cboTotalHPRequiredUOM2c.SelectedValue))
            lblTotalOpTorque2c.Text = CStr(RoundIt(CDec(lblTotalOpTorque2c.Text), 1))
            lblTotalOpTorqueUOM2c.Text = GetTorqueUOM(cboTotalHPRequiredUOM2c.SelectedValue)
            If cboRequiredHPUOMS1.SelectedValue <> intOldRequiredHPUOM1 Then
                cboRequiredHPUOMS1_SelectionChangeCommitted(Nothing, Nothing)
            End If
            intOldRequiredHPUOM2 = cboRequiredHPUOMS2.SelectedValue
            cboRequiredHPUOMS2.SelectedValue = intOldRequiredHPUOM
            If cboRequiredHPUOMS2.SelectedValue <> intOldRequiredHPUOM2 Then
                cboRequiredHPUOMS2_SelectionChangeCommitted(Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub cboVolumeUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVolumeUOM2c.Enter
        intOldVolumeUOM = cboVolumeUOM2c.SelectedValue
    End Sub

    Private Sub cboVolumeUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVolumeUOM2c.LostFocus
        If ComboTextSelect(cboVolumeUOM2c) Then cboVolumeUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' An empty volume returns without touching the detail label. An invalid selection sets the
    ''' volume to 0 but still refreshes the detail label. Conversion needs the gas state: absolute
    ''' temperature, absolute pressure and the molecular weight from txtMW2c.
    ''' </summary>
    Private Sub cboVolumeUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVolumeUOM2c.SelectionChangeCommitted
        If txtVolume2c.TextLength = 0 Then Return
        If cboVolumeUOM2c.SelectedIndex = -1 Then
            txtVolume2c.Text = CStr(0)
        Else
            Dim d As Double = CDbl(txtInletTemp2c.Text)
            ' Inlet temperature is converted to °F and 459.67 is added, giving Rankine; for
            ' example, 60 °F becomes 519.67.
            d = TemperatureConvert(d, cboInletTempUOM2c.SelectedValue, eTempUOM.DegF) + 459.67
            Dim p As Double = CDbl(txtInletPressure2c.Text)
            Dim pType As Integer = 0
            ' pType is 1 when the absolute radio is checked and 2 otherwise. It is passed as the
            ' source type so the pressure ends up in psia on an absolute basis.
            If rdoInletPressureAbs2c.Checked Then pType = 1 Else pType = 2
            p = PressureConvert(p, cboInletPressureUOM2c.SelectedValue, eForcePressureUOM.psia)
            p = CDbl(PresTypeConvert(p, eForcePressureUOM.psia, pType, eForcePresType.Abs, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue))
            ' intOldVolumeUOM is updated only inside this branch, so if it starts at 0, only the
            ' Enter handler can make it positive.
            If intOldVolumeUOM > 0 Then
                txtVolume2c.Text = CStr(RoundIt(VolumeConvert(CDbl(txtVolume2c.Text), intOldVolumeUOM, cboVolumeUOM2c.SelectedValue, CDbl(txtMW2c.Text), d, p), 1))
                intOldVolumeUOM = cboVolumeUOM2c.SelectedValue
            End If
        End If
        ' Refreshed on every path that gets past the empty-text check.
        lblVolumeUOM2cDetail.Text = GetFlowDetail(cboVolumeUOM2c.SelectedValue)
    End Sub

    ''' <summary>
    ''' Pressing Enter recalculates the atmospheric pressure from the elevation at once. The
    ''' Validated handler below covers leaving the field, so both can run for the same edit.
    ''' </summary>
    Private Sub txtElevation2c_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtElevation2c.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            UpdateAtmPres2c()
        End If
    End Sub

    Private Sub txtElevation2c_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtElevation2c.Validated
        UpdateAtmPres2c()
    End Sub

    Private Sub rdoInletPressureAbs2c_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoInletPressureAbs2c.CheckedChanged
        ' Skips conversion while the stored type is 0 and clsSizing holds a positive type, so the
        ' value is not converted before any type has been recorded. CheckedChanged fires on both
        ' checking and unchecking, which is why one handler covers both branches.
        If intOldInletPresType = 0 And clsSizing.InletPresType > 0 Then Return
        If txtInletPressure2c.TextLength = 0 Then Return
        If rdoInletPressureAbs2c.Checked Then
            ' Converts from the stored type to absolute using the combined page's atmospheric
            ' pressure and rounds to two decimals. The stored type is updated only afterward.
            txtInletPressure2c.Text = CStr(RoundIt(PresTypeConvert(CDbl(txtInletPressure2c.Text), cboInletPressureUOM2c.SelectedValue, intOldInletPresType, eForcePresType.Abs, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue), 2))
            intOldInletPresType = eForcePresType.Abs
            ' The recalc marker is set only when the new type differs from the one saved in
            ' clsSizing.
            If clsSizing.InletPresType = eForcePresType.Gage Then btnRecalc.Text = "*Recalc*"
            ' When this changes rdoInletPressureAbsS1, that button's handler converts the stage 1
            ' pressure. It then sets this button to the state it already has, so no further event
            ' follows.
            rdoInletPressureAbsS1.Checked = rdoInletPressureAbs2c.Checked
        Else
            txtInletPressure2c.Text = CStr(RoundIt(PresTypeConvert(CDbl(txtInletPressure2c.Text), cboInletPressureUOM2c.SelectedValue, intOldInletPresType, eForcePresType.Gage, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue), 2))
            intOldInletPresType = eForcePresType.Gage
            If clsSizing.InletPresType = eForcePresType.Abs Then btnRecalc.Text = "*Recalc*"
            ' Checking the stage 1 gauge button mirrors the gauge choice onto stage 1.
            rdoInletPressureGaugeS1.Checked = True
        End If
    End Sub

    Private Sub rdoInletPressureAbsS1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoInletPressureAbsS1.CheckedChanged
        ' Stage 1 inlet pressure uses its own stored type, intOldInletPresType1, but the same
        ' clsSizing type and the same combined-page atmospheric pressure.
        If intOldInletPresType1 = 0 And clsSizing.InletPresType > 0 Then Return
        If txtInletPressureS1.TextLength = 0 Then Return
        If rdoInletPressureAbsS1.Checked Then
            txtInletPressureS1.Text = CStr(RoundIt(PresTypeConvert(CDbl(txtInletPressureS1.Text), cboInletPressureUOMS1.SelectedValue, intOldInletPresType1, eForcePresType.Abs, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue), 2))
            intOldInletPresType1 = eForcePresType.Abs
            If clsSizing.InletPresType = eForcePresType.Gage Then btnRecalc.Text = "*Recalc*"
            rdoInletPressureAbs2c.Checked = rdoInletPressureAbsS1.Checked
        Else
            txtInletPressureS1.Text = CStr(RoundIt(PresTypeConvert(CDbl(txtInletPressureS1.Text), cboInletPressureUOMS1.SelectedValue, intOldInletPresType1, eForcePresType.Gage, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue), 2))
            intOldInletPresType1 = eForcePresType.Gage
            If clsSizing.InletPresType = eForcePresType.Abs Then btnRecalc.Text = "*Recalc*"
            rdoInletPressureGauge2c.Checked = True
        End If
        ' Unlike the other pressure handlers, stage 1 always sets the recalc marker here, even
        ' after an early branch has already set it.
        btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub rdoInletPressureAbsS2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoInletPressureAbsS2.CheckedChanged
        ' Stage 2 checks clsSizing2 and does not mirror any other radio button, though it still
        ' uses the combined page's atmospheric pressure.
        If intOldInletPresType2 = 0 And clsSizing2.InletPresType > 0 Then Return
        If txtInletPressureS2.TextLength = 0 Then Return
        If rdoInletPressureAbsS2.Checked Then
            txtInletPressureS2.Text = CStr(RoundIt(PresTypeConvert(CDbl(txtInletPressureS2.Text), cboInletPressureUOMS2.SelectedValue, intOldInletPresType2, eForcePresType.Abs, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue), 2))
            intOldInletPresType2 = eForcePresType.Abs
            If clsSizing2.InletPresType = eForcePresType.Gage Then btnRecalc.Text = "*Recalc*"
        Else
            txtInletPressureS2.Text = CStr(RoundIt(PresTypeConvert(CDbl(txtInletPressureS2.Text), cboInletPressureUOMS2.SelectedValue, intOldInletPresType2, eForcePresType.Gage, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue), 2))
            intOldInletPresType2 = eForcePresType.Gage
            If clsSizing2.InletPresType = eForcePresType.Abs Then btnRecalc.Text = "*Recalc*"
        End If
    End Sub

    ''' <summary>
    ''' Discharge pressure for stage 1 follows the same pattern, using clsSizing.DischgPresType and
    ''' its own stored type, without mirroring.
    ''' </summary>
    Private Sub rdoDischgPressureAbsS1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDischgPressureAbsS1.CheckedChanged
        If intOldDischgPresType1 = 0 And clsSizing.DischgPresType > 0 Then Return
        If txtDischgPressureS1.TextLength = 0 Then Return
        If rdoDischgPressureAbsS1.Checked Then
            txtDischgPressureS1.Text = CStr(RoundIt(PresTypeConvert(CDbl(txtDischgPressureS1.Text), cboDischgPressureUOMS1.SelectedValue, intOldDischgPresType1, eForcePresType.Abs, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue), 2))
            intOldDischgPresType1 = eForcePresType.Abs
            If clsSizing.DischgPresType = eForcePresType.Gage Then btnRecalc.Text = "*Recalc*"
        Else
            txtDischgPressureS1.Text = CStr(RoundIt(PresTypeConvert(CDbl(txtDischgPressureS1.Text), cboDischgPressureUOMS1.SelectedValue, intOldDischgPresType1, eForcePresType.Gage, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue), 2))
            intOldDischgPresType1 = eForcePresType.Gage
            If clsSizing.DischgPresType = eForcePresType.Abs Then btnRecalc.Text = "*Recalc*"
        End If
    End Sub
End Class
