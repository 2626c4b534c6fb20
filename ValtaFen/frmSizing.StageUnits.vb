' Keeps numeric fields on the sizing form in step with their unit-of-measure combo boxes,
' converting each shown value when its unit changes. Most unit combos follow one pattern: Enter
' stores the current unit in a form-level intOld field, LostFocus runs the commit handler when
' ComboTextSelect returns True, and SelectionChangeCommitted converts the value from the stored
' unit to the new one, rounds it and stores the new unit. A stored unit of zero or less skips the
' conversion. Some handlers copy the result to a matching field elsewhere on the form, and the
' three cooling water flow combos are pushed onto one shared unit.
Imports SelbeBex
Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts the inlet temperature from the unit in intOldInletTempUOM to the newly committed
    ''' unit and mirrors the result into the stage 1 inlet temperature field.
    ''' </summary>
    Private Sub cboInletTempUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOM2c.SelectionChangeCommitted
        If cboInletTempUOM2c.SelectedIndex = -1 Then
            ' With no unit selected, the value is reset to zero rather than converted.
            txtInletTemp2c.Text = 0
        Else
            If intOldInletTempUOM > 0 Then
                ' Math.Round with AwayFromZero rounds midpoints up in size, so 12.125 becomes
                ' 12.13 rather than the 12.12 that the default banker's rounding gives.
                txtInletTemp2c.Text = Math.Round(TemperatureConvert(CDbl(txtInletTemp2c.Text), intOldInletTempUOM, CInt(cboInletTempUOM2c.SelectedValue)), 2, MidpointRounding.AwayFromZero)
                intOldInletTempUOM = cboInletTempUOM2c.SelectedValue
                ' S1's current unit is saved before its combo is overwritten, so a later S1 change
                ' converts from the unit it actually shows; the text is copied already converted,
                ' so S1 needs no conversion of its own.
                intOldInletTempUOM1 = cboInletTempUOMS1.SelectedValue
                ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so the S1
                ' handler is not re-entered here.
                cboInletTempUOMS1.SelectedValue = cboInletTempUOM2c.SelectedValue
                txtInletTempS1.Text = txtInletTemp2c.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the unit before the user edits the combo; the commit handler uses it as the source
    ''' unit.
    ''' </summary>
    Private Sub cboActInletVolumeUOMS1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboActInletVolumeUOMS1.Enter
        intOldActVolumeUOM1 = cboActInletVolumeUOMS1.SelectedValue
    End Sub

    Private Sub cboActInletVolumeUOMS1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboActInletVolumeUOMS1.LostFocus
        ' When ComboTextSelect returns True, the commit logic runs directly. The handler ignores
        ' sender and e, so Nothing can be passed.
        If ComboTextSelect(cboActInletVolumeUOMS1) = True Then cboActInletVolumeUOMS1_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the stage 1 actual inlet volume to the new unit, then mirrors the value and unit
    ''' into the first-stage inlet volume fields.
    ''' </summary>
    Private Sub cboActInletVolumeUOMS1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboActInletVolumeUOMS1.SelectionChangeCommitted
        Dim Pres As Double
        If cboActInletVolumeUOMS1.SelectedIndex = -1 Then
            ' If nothing is selected, the previous unit is restored instead of zeroing the value,
            ' so the shown volume keeps matching its unit.
            cboActInletVolumeUOMS1.SelectedValue = intOldActVolumeUOM1
        Else
            Dim dblTemp As Double
            dblTemp = CDbl(txtInletTempS1.Text)
            ' Converts the inlet temperature to unit code 1 and adds 459.67, the
            ' Fahrenheit-to-Rankine offset, giving the absolute temperature that VolumeConvert
            ' receives.
            dblTemp = TemperatureConvert(dblTemp, cboInletTempUOMS1.SelectedValue, 1) + 459.67
            Pres = CDbl(txtInletPressureS1.Text)
            Dim intTypeDisplay As Integer
            ' Gauge or absolute pressure comes from the radio buttons: code 1 when the absolute
            ' button is checked, otherwise 2.
            If rdoInletPressureAbsS1.Checked Then
                intTypeDisplay = 1
            Else
                intTypeDisplay = 2
            End If
            Pres = PressureConvert(Pres, cboInletPressureUOMS1.SelectedValue, 1)
            ' After conversion to pressure unit 1, the pressure is passed through PresTypeConvert
            ' together with the atmospheric pressure and its unit, so its type matches what
            ' VolumeConvert needs.
            Pres = PresTypeConvert(Pres, 1, intTypeDisplay, 1, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue)
            If intOldActVolumeUOM1 > 0 Then
                ' VolumeConvert also takes the value in txtMW2c plus the temperature and pressure
                ' above. Every text field read here must hold a number, because CDbl raises an
                ' InvalidCastException otherwise.
                lblActInletVolumeS1.Text = RoundIt(VolumeConvert(CDbl(lblActInletVolumeS1.Text), intOldActVolumeUOM1, cboActInletVolumeUOMS1.SelectedValue, CDbl(txtMW2c.Text), dblTemp, Pres), 1)
                intOldActVolumeUOM1 = cboActInletVolumeUOMS1.SelectedValue
                cboFirstStageInletVolumeUOM2c.SelectedValue = cboActInletVolumeUOMS1.SelectedValue
                lblFirstStageInletVolume2c.Text = lblActInletVolumeS1.Text
                lblFirstStageInletVolumeDetail.Text = GetFlowDetail(cboFirstStageInletVolumeUOM2c.SelectedValue)
            End If
        End If
        ' The flow detail label is refreshed even when the selection was restored, so it always
        ' describes the unit now shown.
        lblActInletVolumeUOMS1Detail.Text = GetFlowDetail(CInt(cboActInletVolumeUOMS1.SelectedValue))
    End Sub

    Private Sub cboActInletVolumeUOMS2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboActInletVolumeUOMS2.Enter
        intOldActVolumeUOM2 = cboActInletVolumeUOMS2.SelectedValue
    End Sub

    Private Sub cboActInletVolumeUOMS2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboActInletVolumeUOMS2.LostFocus
        If ComboTextSelect(cboActInletVolumeUOMS2) = True Then cboActInletVolumeUOMS2_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Same conversion as stage 1, using the stage 2 temperature, pressure and radio buttons. The
    ''' result is not mirrored into any other field.
    ''' </summary>
    Private Sub cboActInletVolumeUOMS2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboActInletVolumeUOMS2.SelectionChangeCommitted
        Dim Pres As Double
        If cboActInletVolumeUOMS2.SelectedIndex = -1 Then
            cboActInletVolumeUOMS2.SelectedValue = intOldActVolumeUOM2
        Else
            Dim dblTemp As Double
            dblTemp = CDbl(txtInletTempS2.Text)
            dblTemp = TemperatureConvert(dblTemp, CInt(cboInletTempUOMS2.SelectedValue), 1) + 459.67
            Pres = CDbl(txtInletPressureS2.Text)
            Dim intTypeDisplay As Integer
            If rdoInletPressureAbsS2.Checked Then
                intTypeDisplay = 1
            Else
                intTypeDisplay = 2
            End If
            Pres = PressureConvert(Pres, cboInletPressureUOMS2.SelectedValue, 1)
            Pres = PresTypeConvert(Pres, 1, intTypeDisplay, 1, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue)
            If intOldActVolumeUOM2 > 0 Then
                lblActInletVolumeS2.Text = RoundIt(VolumeConvert(CDbl(lblActInletVolumeS2.Text), intOldActVolumeUOM2, cboActInletVolumeUOMS2.SelectedValue, CDbl(txtMW2c.Text), dblTemp, Pres), 1)
                intOldActVolumeUOM2 = cboActInletVolumeUOMS2.SelectedValue
            End If
        End If
        lblActInletVolumeUOMS2Detail.Text = GetFlowDetail(cboActInletVolumeUOMS2.SelectedValue)
    End Sub

    Private Sub cboAtmPressureUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAtmPressureUOM2c.Enter
        intOldAtmPresUOM = cboAtmPressureUOM2c.SelectedValue
    End Sub

    Private Sub cboAtmPressureUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAtmPressureUOM2c.LostFocus
        If ComboTextSelect(cboAtmPressureUOM2c) = True Then cboAtmPressureUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the atmospheric pressure, rounded to three decimals. Volume conversions read this
    ''' field with its combo's unit, so the value and unit must change together.
    ''' </summary>
    Private Sub cboAtmPressureUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAtmPressureUOM2c.SelectionChangeCommitted
        If cboAtmPressureUOM2c.SelectedIndex = -1 Then
            txtAtmPressure2c.Text = 0
        Else
            If intOldAtmPresUOM > 0 Then
                txtAtmPressure2c.Text = RoundIt(PressureConvert(CDbl(txtAtmPressure2c.Text), intOldAtmPresUOM, cboAtmPressureUOM2c.SelectedValue), 3)
                intOldAtmPresUOM = cboAtmPressureUOM2c.SelectedValue
            End If
        End If
    End Sub

    Private Sub cboCoolingWaterFlowUOMS1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterFlowUOMS1.Enter
        intOldCoolingWaterFlowUOM1 = cboCoolingWaterFlowUOMS1.SelectedValue
    End Sub

    Private Sub cboCoolingWaterFlowUOMS1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterFlowUOMS1.LostFocus
        If ComboTextSelect(cboCoolingWaterFlowUOMS1) = True Then cboCoolingWaterFlowUOMS1_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the stage 1 cooling water flow, then pushes the new unit onto the total and stage 2
    ''' combos. Each one's commit handler is called only when its unit really changed, because
    ''' setting SelectedValue in code raises no commit event.
    ''' </summary>
    Private Sub cboCoolingWaterFlowUOMS1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterFlowUOMS1.SelectionChangeCommitted
        If cboCoolingWaterFlowUOMS1.SelectedIndex = -1 Then
            cboCoolingWaterFlowUOMS1.SelectedValue = intOldCoolingWaterFlowUOM1
        Else
            If intOldCoolingWaterFlowUOM1 > 0 Then
                lblCoolingWaterFlowS1.Text = RoundIt(FlowConvert(CDbl(lblCoolingWaterFlowS1.Text), intOldCoolingWaterFlowUOM1, cboCoolingWaterFlowUOMS1.SelectedValue), 1)
                intOldCoolingWaterFlowUOM1 = cboCoolingWaterFlowUOMS1.SelectedValue
            End If
            ' Each target's old unit is captured before its combo is changed, so the called
            ' handler converts from the unit the value was actually in.
            intOldCoolingWaterFlowUOM = cboTotalCoolingWaterFlowUOM2c.SelectedValue
            cboTotalCoolingWaterFlowUOM2c.SelectedValue = intOldCoolingWaterFlowUOM1
            If cboTotalCoolingWaterFlowUOM2c.SelectedValue <> intOldCoolingWaterFlowUOM Then
                cboTotalCoolingWaterFlowUOM2c_SelectionChangeCommitted(Nothing, Nothing)
            End If
            intOldCoolingWaterFlowUOM2 = cboCoolingWaterFlowUOMS2.SelectedValue
            ' Example: S1 goes from A to B. S2 is set to B and its handler converts S2 from A to
            ' B. That handler then finds S1 and the total already on B and makes no further calls,
            ' so the recursion ends.
            cboCoolingWaterFlowUOMS2.SelectedValue = intOldCoolingWaterFlowUOM1
            If cboCoolingWaterFlowUOMS2.SelectedValue <> intOldCoolingWaterFlowUOM2 Then
                cboCoolingWaterFlowUOMS2_SelectionChangeCommitted(Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub cboCoolingWaterFlowUOMS2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterFlowUOMS2.Enter
        intOldCoolingWaterFlowUOM2 = cboCoolingWaterFlowUOMS2.SelectedValue
    End Sub

    Private Sub cboCoolingWaterFlowUOMS2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterFlowUOMS2.LostFocus
        If ComboTextSelect(cboCoolingWaterFlowUOMS2) = True Then cboCoolingWaterFlowUOMS2_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub cboCoolingWaterFlowUOMS2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterFlowUOMS2.SelectionChangeCommitted
        If cboCoolingWaterFlowUOMS2.SelectedIndex = -1 Then
            cboCoolingWaterFlowUOMS2.SelectedValue = intOldCoolingWaterFlowUOM2
        Else
            ' Mirror of the stage 1 handler. Here the propagation to the total and stage 1 combos
            ' runs only after an actual conversion.
            If intOldCoolingWaterFlowUOM2 > 0 Then
                lblCoolingWaterFlowS2.Text = RoundIt(FlowConvert(CDbl(lblCoolingWaterFlowS2.Text), intOldCoolingWaterFlowUOM2, cboCoolingWaterFlowUOMS2.SelectedValue), 1)
                intOldCoolingWaterFlowUOM2 = cboCoolingWaterFlowUOMS2.SelectedValue
                intOldCoolingWaterFlowUOM = cboTotalCoolingWaterFlowUOM2c.SelectedValue
                cboTotalCoolingWaterFlowUOM2c.SelectedValue = intOldCoolingWaterFlowUOM2
                If cboTotalCoolingWaterFlowUOM2c.SelectedValue <> intOldCoolingWaterFlowUOM Then
                    cboTotalCoolingWaterFlowUOM2c_SelectionChangeCommitted(Nothing, Nothing)
                End If
                intOldCoolingWaterFlowUOM1 = cboCoolingWaterFlowUOMS1.SelectedValue
                cboCoolingWaterFlowUOMS1.SelectedValue = intOldCoolingWaterFlowUOM2
                If cboCoolingWaterFlowUOMS1.SelectedValue <> intOldCoolingWaterFlowUOM1 Then
                    cboCoolingWaterFlowUOMS1_SelectionChangeCommitted(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub cboCoolingWaterTempUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterTempUOM2c.Enter
        intOldCoolingWaterTempUOM = cboCoolingWaterTempUOM2c.SelectedValue
    End Sub

    Private Sub cboCoolingWaterTempUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterTempUOM2c.LostFocus
        If ComboTextSelect(cboCoolingWaterTempUOM2c) = True Then cboCoolingWaterTempUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the cooling water temperature and rounds it to one decimal.
    ''' </summary>
    Private Sub cboCoolingWaterTempUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterTempUOM2c.SelectionChangeCommitted
        If cboCoolingWaterTempUOM2c.SelectedIndex = -1 Then
            txtCoolingWaterTemp2c.Text = 0
        Else
            If intOldCoolingWaterTempUOM > 0 Then
                txtCoolingWaterTemp2c.Text = RoundIt(TemperatureConvert(CDbl(txtCoolingWaterTemp2c.Text), intOldCoolingWaterTempUOM, cboCoolingWaterTempUOM2c.SelectedValue), 1)
                intOldCoolingWaterTempUOM = cboCoolingWaterTempUOM2c.SelectedValue
            End If
        End If
    End Sub

    Private Sub cboDischgPressureUOMS1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgPressureUOMS1.Enter
        intOldDischgPresUOM1 = cboDischgPressureUOMS1.SelectedValue
    End Sub

    Private Sub cboDischgPressureUOMS1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgPressureUOMS1.LostFocus
        If ComboTextSelect(cboDischgPressureUOMS1) = True Then cboDischgPressureUOMS1_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub cboDischgPressureUOMS1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgPressureUOMS1.SelectionChangeCommitted
        If cboDischgPressureUOMS1.SelectedIndex = -1 Then
            txtDischgPressureS1.Text = 0
        Else
            If intOldDischgPresUOM1 > 0 Then
                ' Discharge pressures are rounded to two decimals.
                txtDischgPressureS1.Text = RoundIt(PressureConvert(CDbl(txtDischgPressureS1.Text), intOldDischgPresUOM1, cboDischgPressureUOMS1.SelectedValue), 2)
                intOldDischgPresUOM1 = cboDischgPressureUOMS1.SelectedValue
            End If
        End If
    End Sub

    Private Sub cboDischgPressureUOMS2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgPressureUOMS2.Enter
        intOldDischgPresUOM2 = cboDischgPressureUOMS2.SelectedValue
    End Sub

    Private Sub cboDischgPressureUOMS2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgPressureUOMS2.LostFocus
        If ComboTextSelect(cboDischgPressureUOMS2) = True Then cboDischgPressureUOMS2_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the stage 2 discharge pressure and copies it to the final discharge pressure field.
    ''' </summary>
    Private Sub cboDischgPressureUOMS2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgPressureUOMS2.SelectionChangeCommitted
        If cboDischgPressureUOMS2.SelectedIndex = -1 Then
            txtDischgPressureS2.Text = 0
        Else
            If intOldDischgPresUOM2 > 0 Then
                txtDischgPressureS2.Text = RoundIt(PressureConvert(CDbl(txtDischgPressureS2.Text), intOldDischgPresUOM2, cboDischgPressureUOMS2.SelectedValue), 2)
                intOldDischgPresUOM2 = cboDischgPressureUOMS2.SelectedValue
                txtFinalDischgPressure.Text = txtDischgPressureS2.Text
                cboFinalDischgPressureUOM2c.SelectedValue = cboDischgPressureUOMS2.SelectedValue
                ' Updating intOldDischgPresUOM keeps the final discharge combo's stored unit
                ' matched to the copied value, so a later change there converts from the right
                ' unit.
                intOldDischgPresUOM = cboFinalDischgPressureUOM2c.SelectedValue
            End If
        End If
    End Sub

    Private Sub cboDischgTempUOMS1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgTempUOMS1.Enter
        intOldDischargeTempUOM1 = cboDischgTempUOMS1.SelectedValue
    End Sub

    Private Sub cboDischgTempUOMS1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgTempUOMS1.LostFocus
        If ComboTextSelect(cboDischgTempUOMS1) = True Then cboDischgTempUOMS1_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the stage 1 discharge temperature. The number of decimals depends on the target
    ''' unit: code 1 rounds to whole numbers and code 2 to one decimal.
    ''' </summary>
    Private Sub cboDischgTempUOMS1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgTempUOMS1.SelectionChangeCommitted
        If cboDischgTempUOMS1.SelectedIndex = -1 Then
            cboDischgTempUOMS1.SelectedValue = intOldDischargeTempUOM1
        Else
            If intOldDischargeTempUOM1 > 0 Then
                If cboDischgTempUOMS1.SelectedValue = 1 Then
                    lblDischgTempS1.Text = RoundIt(TemperatureConvert(CDbl(lblDischgTempS1.Text), intOldDischargeTempUOM1, cboDischgTempUOMS1.SelectedValue), 0)

                ElseIf cboDischgTempUOMS1.SelectedValue = 2 Then
                    lblDischgTempS1.Text = RoundIt(TemperatureConvert(CDbl(lblDischgTempS1.Text), intOldDischargeTempUOM1, cboDischgTempUOMS1.SelectedValue), 1)
                End If
                intOldDischargeTempUOM1 = cboDischgTempUOMS1.SelectedValue
            End If
        End If
    End Sub

    Private Sub cboDischgTempUOMS2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgTempUOMS2.Enter
        intOldDischargeTempUOM2 = cboDischgTempUOMS2.SelectedValue
    End Sub

    Private Sub cboDischgTempUOMS2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgTempUOMS2.LostFocus
        If ComboTextSelect(cboDischgTempUOMS2) = True Then cboDischgTempUOMS2_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Same as stage 1, then mirrors the value and unit into the second-stage discharge temperature
    ''' fields.
    ''' </summary>
    Private Sub cboDischgTempUOMS2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischgTempUOMS2.SelectionChangeCommitted
        If cboDischgTempUOMS2.SelectedIndex = -1 Then
            cboDischgTempUOMS2.SelectedValue = intOldDischargeTempUOM2
        Else
            If intOldDischargeTempUOM2 > 0 Then
                If cboDischgTempUOMS2.SelectedValue = 1 Then
                    lblDischgTempS2.Text = RoundIt(TemperatureConvert(CDbl(lblDischgTempS2.Text), intOldDischargeTempUOM2, cboDischgTempUOMS2.SelectedValue), 0)

                ElseIf cboDischgTempUOMS2.SelectedValue = 2 Then
                    lblDischgTempS2.Text = RoundIt(TemperatureConvert(CDbl(lblDischgTempS2.Text), intOldDischargeTempUOM2, cboDischgTempUOMS2.SelectedValue), 1)
                End If

                intOldDischargeTempUOM2 = cboDischgTempUOMS2.SelectedValue
                cboSecondStageDischgTempUOM2c.SelectedValue = cboDischgTempUOMS2.SelectedValue
                lblSecondStageDischgTemp.Text = lblDischgTempS2.Text
            End If
        End If
    End Sub

    Private Sub cboElevationUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboElevationUOM2c.Enter
        intOldElevationUOM = cboElevationUOM2c.SelectedValue
    End Sub

    Private Sub cboElevationUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboElevationUOM2c.LostFocus
        If ComboTextSelect(cboElevationUOM2c) = True Then cboElevationUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the elevation to the new length unit, rounding midpoints away from zero to two
    ''' decimals.
    ''' </summary>
    Private Sub cboElevationUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboElevationUOM2c.SelectionChangeCommitted
        If cboElevationUOM2c.SelectedIndex = -1 Then
            txtElevation2c.Text = 0
        Else
            If intOldElevationUOM > 0 Then
                txtElevation2c.Text = Math.Round(LengthConvert(CDbl(txtElevation2c.Text), intOldElevationUOM, cboElevationUOM2c.SelectedValue), 2, MidpointRounding.AwayFromZero)
                intOldElevationUOM = cboElevationUOM2c.SelectedValue
            End If

            ' A zero atmospheric pressure is treated as not yet set, so UpdateAtmPres2c is called
            ' after an elevation unit change.
            If CDbl(txtAtmPressure2c.Text) = 0 Then
                UpdateAtmPres2c()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the final discharge pressure unit before editing. The stage 2 discharge handler also
    ''' writes this field when it mirrors its unit here.
    ''' </summary>
    Private Sub cboFinalDischgPressureUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFinalDischgPressureUOM2c.Enter
        intOldDischgPresUOM = cboFinalDischgPressureUOM2c.SelectedValue
    End Sub

    ''' <summary>
    ''' Runs the final discharge commit logic directly when ComboTextSelect returns True.
    ''' </summary>
    Private Sub cboFinalDischgPressureUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFinalDischgPressureUOM2c.LostFocus
        If ComboTextSelect(cboFinalDischgPressureUOM2c) = True Then cboFinalDischgPressureUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

End Class
