' Keeps unit-of-measure combo boxes on the sizing form in step across Case 1, Case 2C and Case 2
' stage 2. Each combo follows the same cycle. Enter stores the current unit in a form-level
' intOld… field. SelectionChangeCommitted converts the shown value from that stored unit to the
' new one, records the new unit, and copies the value and unit to the matching controls on the
' other cases. LostFocus replays the commit handler when ComboTextSelect reports a typed-in match.
' Enter must run before a commit, because a stored unit of 0 skips the conversion.
Imports TelviRexGasFlow
Imports SelbeBex.basCurvedFit
Imports SelbeBex.basDBCalcs
Imports SelbeBex.basDBProgramming
Imports SelbeBex.basDeclarations
Imports SelbeBex.basFileOps
Imports SelbeBex.clsDatabase

Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form


#Region "Case 2C"
    ''' <summary>
    ''' Converts the final discharge pressure when its unit changes and passes the result to the
    ''' stage 2 discharge fields, so the two tabs show the same pressure in the same unit.
    ''' </summary>
    Private Sub cboFinalDischgPressureUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFinalDischgPressureUOM2c.SelectionChangeCommitted
        ' With no unit selected, the value is reset to 0 rather than converted.
        If cboFinalDischgPressureUOM2c.SelectedIndex = -1 Then
            txtFinalDischgPressure.Text = 0
        ElseIf intOldDischgPresUOM > 0 Then
            ' The value is converted from the old unit to the new one and rounded to 2 decimals.
            ' For example, 100 in one unit becomes the equivalent in the new unit, shown to two
            ' places.
            txtFinalDischgPressure.Text = RoundIt(PressureConvert(CDbl(txtFinalDischgPressure.Text), intOldDischgPresUOM, CInt(cboFinalDischgPressureUOM2c.SelectedValue)), 2)
            ' The new unit becomes the reference for the next change, so a later switch converts
            ' from here and not from the original unit.
            intOldDischgPresUOM = cboFinalDischgPressureUOM2c.SelectedValue

            ' Mirrors the converted value to stage 2 discharge and sets that combo's old-unit
            ' field. Setting SelectedValue in code does not raise SelectionChangeCommitted, so the
            ' stage 2 handler will not convert the value a second time.
            txtDischgPressureS2.Text = txtFinalDischgPressure.Text
            cboDischgPressureUOMS2.SelectedValue = cboFinalDischgPressureUOM2c.SelectedValue
            intOldDischgPresUOM2 = cboFinalDischgPressureUOM2c.SelectedValue
        Else 'from no change events on other tabs
            cboInletPressureUOMS2.SelectedValue = cboFinalDischgPressureUOM2c.SelectedValue
            cboDischgPressureUOMS2.SelectedValue = cboFinalDischgPressureUOM2c.SelectedValue
        End If
    End Sub

    ''' <summary>
    ''' Records the unit before the user changes it; the commit handler converts from this value.
    ''' </summary>
    Private Sub cboFirstStageInletVolumeUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFirstStageInletVolumeUOM2c.Enter
        intOldActVolumeUOM1 = cboFirstStageInletVolumeUOM2c.SelectedValue
    End Sub

    ''' <summary>
    ''' Typing a unit name and leaving the box raises no SelectionChangeCommitted, so the handler is
    ''' called directly when ComboTextSelect returns True.
    ''' </summary>
    Private Sub cboFirstStageInletVolumeUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFirstStageInletVolumeUOM2c.LostFocus
        If ComboTextSelect(cboFirstStageInletVolumeUOM2c) Then cboFirstStageInletVolumeUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the first-stage actual inlet volume to the new flow unit. The conversion depends on
    ''' gas conditions, so Case 1 inlet temperature, inlet pressure and the 2C molecular weight are
    ''' gathered first.
    ''' </summary>
    Private Sub cboFirstStageInletVolumeUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFirstStageInletVolumeUOM2c.SelectionChangeCommitted
        Dim dblTmp As Double, dblPres As Double
        Dim intType As Integer

        ' Clearing the selection restores the previous unit instead of zeroing the value, so the
        ' shown volume keeps a valid unit.
        If cboFirstStageInletVolumeUOM2c.SelectedIndex = -1 Then
            cboFirstStageInletVolumeUOM2c.SelectedValue = intOldActVolumeUOM1
        Else
            'calc R factor for volume conversion
            dblTmp = txtInletTempS1.Text
            ' Converting to Fahrenheit and adding 459.67 gives an absolute (Rankine) temperature.
            ' For example, 60 °F becomes 519.67.
            dblTmp = TemperatureConvert(dblTmp, cboInletTempUOMS1.SelectedValue, TemperatureEnumerated.Fahrenheit) + 459.67
            dblPres = txtInletPressureS1.Text
            intType = 0
            ' The gauge or absolute radio button tells PresTypeConvert which type the entered
            ' pressure is.
            If rdoInletPressureAbsS1.Checked Then
                intType = PressureEnumerated.Absolute
            Else
                intType = PressureEnumerated.Gage
            End If
            ' The pressure is put in PSI before the type conversion, so PresTypeConvert always
            ' receives one known unit.
            dblPres = PressureConvert(dblPres, cboInletPressureUOMS1.SelectedValue, PressureEnumerated.PSI)
            ' Gauge input is turned into absolute pressure using the atmospheric pressure and unit
            ' entered on the 2C tab. Absolute input passes through as absolute.
            dblPres = PresTypeConvert(dblPres, 1, intType, PressureEnumerated.Absolute, txtAtmPressure2c.Text, cboAtmPressureUOM2c.SelectedValue)

            ' As with the other handlers, no conversion happens until a previous unit has been
            ' recorded.
            If intOldActVolumeUOM1 > 0 Then
                ' VolumeConvert takes the old and new flow units together with molecular weight,
                ' absolute temperature and absolute pressure, because converting between actual
                ' and standard flow needs the gas state. The result is rounded to 1 decimal.
                lblFirstStageInletVolume2c.Text = RoundIt(VolumeConvert(lblFirstStageInletVolume2c.Text, intOldActVolumeUOM1, cboFirstStageInletVolumeUOM2c.SelectedValue, txtMW2c.Text, dblTmp, dblPres), 1)
                intOldActVolumeUOM1 = cboFirstStageInletVolumeUOM2c.SelectedValue
                'frmMain case 1
                cboActInletVolumeUOMS1.SelectedValue = cboFirstStageInletVolumeUOM2c.SelectedValue
                lblActInletVolumeS1.Text = lblFirstStageInletVolume2c.Text
                lblActInletVolumeUOMS1Detail.Text = GetFlowDetail(cboActInletVolumeUOMS1.SelectedValue)
            End If
        End If

        ' The detail label is refreshed even when nothing was converted, so it always describes
        ' the unit now selected.
        lblFirstStageInletVolumeDetail.Text = GetFlowDetail(cboFirstStageInletVolumeUOM2c.SelectedValue)
    End Sub

    ''' <summary>
    ''' Records the jacket heat unit before an edit, for the conversion in the commit handler.
    ''' </summary>
    Private Sub cboHighestJacketHeatUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHighestJacketHeatUOM2c.Enter
        intOldJacketHeatUOM = cboHighestJacketHeatUOM2c.SelectedValue
    End Sub

    Private Sub cboHighestJacketHeatUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHighestJacketHeatUOM2c.LostFocus
        If ComboTextSelect(cboHighestJacketHeatUOM2c) Then cboHighestJacketHeatUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the highest jacket heat to the new energy unit, then brings both stage jacket heat
    ''' combos to the same unit by calling their handlers.
    ''' </summary>
    Private Sub cboHighestJacketHeatUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHighestJacketHeatUOM2c.SelectionChangeCommitted
        ' Clearing the selection puts back the previous unit, so the label is never left without
        ' one.
        If cboHighestJacketHeatUOM2c.SelectedIndex = -1 Then
            cboHighestJacketHeatUOM2c.SelectedValue = intOldJacketHeatUOM
        ElseIf intOldJacketHeatUOM > 0 Then
            ' EnergyConvert works on the label text from the old unit to the new one, rounded to 1
            ' decimal.
            lblHighestJacketHeat2c.Text = RoundIt(EnergyConvert(lblHighestJacketHeat2c.Text, intOldJacketHeatUOM, cboHighestJacketHeatUOM2c.SelectedValue), 1)
            intOldJacketHeatUOM = cboHighestJacketHeatUOM2c.SelectedValue

            'set other cases
            intOldJacketHeatUOM1 = cboJacketHeatUOMS1.SelectedValue
            ' Before the Case 1 combo is overwritten, its current unit was saved in
            ' intOldJacketHeatUOM1, so the Case 1 handler converts its own label from that unit.
            cboJacketHeatUOMS1.SelectedValue = intOldJacketHeatUOM
            ' The Case 1 handler runs only when its unit actually changed. That handler pushes the
            ' unit back to this combo, finds no difference and does not call back, which ends the
            ' chain. For example, a change from unit 1 to 2 here converts Case 1 from 1 to 2 once.
            If cboJacketHeatUOMS1.SelectedValue <> intOldJacketHeatUOM1 Then _
            cboJacketHeatUOMS1_SelectionChangeCommitted(Nothing, Nothing)


            ' Stage 2 follows the same pattern: save its unit, assign the new one, and convert
            ' only if it differs.
            intOldJacketHeatUOM2 = cboJacketHeatUOMS2.SelectedValue
            cboJacketHeatUOMS2.SelectedValue = intOldJacketHeatUOM
            If cboJacketHeatUOMS2.SelectedValue <> intOldJacketHeatUOM2 Then _
            cboJacketHeatUOMS2_SelectionChangeCommitted(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Records the intercooler discharge temperature unit before an edit.
    ''' </summary>
    Private Sub cboICDischgTempUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboICDischgTempUOM2c.Enter
        intOldICTempUOM = cboICDischgTempUOM2c.SelectedValue
    End Sub

    Private Sub cboICDischgTempUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboICDischgTempUOM2c.LostFocus
        If ComboTextSelect(cboICDischgTempUOM2c) Then cboICDischgTempUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the intercooler discharge temperature and copies it to the stage 2 inlet
    ''' temperature. Gas leaving the intercooler is the stage 2 inlet, so the two fields hold the
    ''' same reading.
    ''' </summary>
    Private Sub cboICDischgTempUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboICDischgTempUOM2c.SelectionChangeCommitted
        If cboICDischgTempUOM2c.SelectedIndex = -1 Then
            txtICDischgTemp2c.Text = 0
        Else
            ' Only a recorded previous unit triggers conversion and rounding to 2 decimals.
            If intOldICTempUOM > 0 Then
                txtICDischgTemp2c.Text = RoundIt(TemperatureConvert(CDbl(txtICDischgTemp2c.Text), intOldICTempUOM, CInt(cboICDischgTempUOM2c.SelectedValue)), 2)
                intOldICTempUOM = cboICDischgTempUOM2c.SelectedValue
            End If
            ' These lines sit outside the guard, so stage 2 takes the unit and text even when
            ' nothing was converted. Its old-unit field is set first so its own handler starts
            ' from the new unit.
            intOldInletTempUOM2 = cboICDischgTempUOM2c.SelectedValue
            cboInletTempUOMS2.SelectedValue = cboICDischgTempUOM2c.SelectedValue
            txtInletTempS2.Text = txtICDischgTemp2c.Text
        End If
    End Sub

    Private Sub cboICPressureDropUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboICPressureDropUOM2c.Enter
        intOldICPressUOM = cboICPressureDropUOM2c.SelectedValue
    End Sub

    Private Sub cboICPressureDropUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboICPressureDropUOM2c.LostFocus
        If ComboTextSelect(cboICPressureDropUOM2c) Then cboICPressureDropUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the intercooler pressure drop between pressure units. No other tab is updated here.
    ''' </summary>
    Private Sub cboICPressureDropUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboICPressureDropUOM2c.SelectionChangeCommitted
        If cboICPressureDropUOM2c.SelectedIndex = -1 Then
            txtICPressureDrop.Text = 0
        Else
            If intOldICPressUOM > 0 Then
                ' Unlike most handlers in this file, the converted drop is stored without
                ' rounding.
                txtICPressureDrop.Text = PressureConvert(CDbl(txtICPressureDrop.Text), intOldICPressUOM, CInt(cboICPressureDropUOM2c.SelectedValue))
                intOldICPressUOM = cboICPressureDropUOM2c.SelectedValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the 2C inlet pressure unit before an edit.
    ''' </summary>
    Private Sub cboInletPressureUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOM2c.Enter
        intOldInletPresUOM = cboInletPressureUOM2c.SelectedValue
    End Sub

    Private Sub cboInletPressureUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOM2c.LostFocus
        If ComboTextSelect(cboInletPressureUOM2c) Then cboInletPressureUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the 2C inlet pressure to the new unit, rounded to 2 decimals, and keeps Case 1
    ''' inlet pressure equal to it.
    ''' </summary>
    Private Sub cboInletPressureUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOM2c.SelectionChangeCommitted
        If cboInletPressureUOM2c.SelectedIndex = -1 Then
            txtInletPressure2c.Text = 0
        Else
            If intOldInletPresUOM > 0 Then
                txtInletPressure2c.Text = RoundIt(PressureConvert(CDbl(txtInletPressure2c.Text), intOldInletPresUOM, CInt(cboInletPressureUOM2c.SelectedValue)), 2)
                intOldInletPresUOM = cboInletPressureUOM2c.SelectedValue

                'changes here passed to case 1
                txtInletPressureS1.Text = txtInletPressure2c.Text
                ' The old-unit field for Case 1 is set to the new unit, so a later Case 1 change
                ' converts from the unit now shown.
                cboInletPressureUOMS1.SelectedValue = cboInletPressureUOM2c.SelectedValue
                intOldInletPresUOM1 = cboInletPressureUOMS1.SelectedValue
            Else 'from no change events on other tabs
                ' With no recorded unit, only the Case 1 inlet and discharge pressure combos take
                ' the unit; the values stay as they are.
                cboInletPressureUOMS1.SelectedValue = cboInletPressureUOM2c.SelectedValue
                cboDischgPressureUOMS1.SelectedValue = cboInletPressureUOM2c.SelectedValue
            End If
        End If
    End Sub
#End Region

#Region "Case 1"
    ''' <summary>
    ''' Records the Case 1 inlet pressure unit before an edit.
    ''' </summary>
    Private Sub cboInletPressureUOMS1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOMS1.Enter
        intOldInletPresUOM1 = cboInletPressureUOMS1.SelectedValue
    End Sub

    Private Sub cboInletPressureUOMS1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOMS1.LostFocus
        If ComboTextSelect(cboInletPressureUOMS1) Then cboInletPressureUOMS1_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts Case 1 inlet pressure to the new unit, rounded to 2 decimals, and mirrors value and
    ''' unit to 2C. This is the reverse of the 2C inlet pressure handler.
    ''' </summary>
    Private Sub cboInletPressureUOMS1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOMS1.SelectionChangeCommitted
        If cboInletPressureUOMS1.SelectedIndex = -1 Then
            txtInletPressureS1.Text = 0
        Else
            If intOldInletPresUOM1 > 0 Then
                txtInletPressureS1.Text = RoundIt(PressureConvert(CDbl(txtInletPressureS1.Text), intOldInletPresUOM1, CInt(cboInletPressureUOMS1.SelectedValue)), 2)
                intOldInletPresUOM1 = cboInletPressureUOMS1.SelectedValue

                ' 2C takes the converted text and unit, and its old-unit field is aligned so its
                ' next change starts from the unit now shown.
                txtInletPressure2c.Text = txtInletPressureS1.Text
                cboInletPressureUOM2c.SelectedValue = cboInletPressureUOMS1.SelectedValue
                intOldInletPresUOM = cboInletPressureUOM2c.SelectedValue
            End If
        End If
    End Sub
#End Region

#Region "Case 2 Stage 2"
    ''' <summary>
    ''' Records the stage 2 inlet pressure unit before an edit.
    ''' </summary>
    Private Sub cboInletPressureUOMS2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOMS2.Enter
        intOldInletPresUOM2 = cboInletPressureUOMS2.SelectedValue

    End Sub

    Private Sub cboInletPressureUOMS2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOMS2.LostFocus
        If ComboTextSelect(cboInletPressureUOMS2) Then cboInletPressureUOMS2_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts stage 2 inlet pressure in place. Nothing on other tabs is updated from here.
    ''' </summary>
    Private Sub cboInletPressureUOMS2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOMS2.SelectionChangeCommitted
        If cboInletPressureUOMS2.SelectedIndex = -1 Then
            txtInletPressureS2.Text = 0
        Else
            If intOldInletPresUOM2 > 0 Then
                txtInletPressureS2.Text = RoundIt(PressureConvert(CDbl(txtInletPressureS2.Text), intOldInletPresUOM2, CInt(cboInletPressureUOMS2.SelectedValue)), 2)
                intOldInletPresUOM2 = cboInletPressureUOMS2.SelectedValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the Case 1 inlet temperature unit before an edit.
    ''' </summary>
    Private Sub cboInletTempUOMS1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOMS1.Enter
        intOldInletTempUOM1 = cboInletTempUOMS1.SelectedValue

    End Sub

    Private Sub cboInletTempUOMS1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOMS1.LostFocus
        If ComboTextSelect(cboInletTempUOMS1) Then cboInletTempUOMS1_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts Case 1 inlet temperature to the new unit and mirrors it to the 2C inlet
    ''' temperature.
    ''' </summary>
    Private Sub cboInletTempUOMS1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOMS1.SelectionChangeCommitted
        If cboInletTempUOMS1.SelectedIndex = -1 Then
            txtInletTempS1.Text = 0
        Else
            If intOldInletTempUOM1 > 0 Then
                ' Math.Round with AwayFromZero rounds midpoint values at the second decimal away
                ' from zero instead of to the even digit, the default for Math.Round.
                txtInletTempS1.Text = Math.Round(TemperatureConvert(CDbl(txtInletTempS1.Text), intOldInletTempUOM1, CInt(cboInletTempUOMS1.SelectedValue)), 2, MidpointRounding.AwayFromZero)
                intOldInletTempUOM1 = cboInletTempUOMS1.SelectedValue

                ' The 2C combo's current unit is stored in its old-unit field before that combo is
                ' set to the new unit and given the converted text.
                intOldInletTempUOM = cboInletTempUOM2c.SelectedValue
                cboInletTempUOM2c.SelectedValue = cboInletTempUOMS1.SelectedValue
                txtInletTemp2c.Text = txtInletTempS1.Text
            End If

        End If
    End Sub

    ''' <summary>
    ''' Records the stage 2 inlet temperature unit before an edit.
    ''' </summary>
    Private Sub cboInletTempUOMS2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOMS2.Enter
        intOldInletTempUOM2 = cboInletTempUOMS2.SelectedValue
    End Sub

    Private Sub cboInletTempUOMS2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOMS2.LostFocus
        If ComboTextSelect(cboInletTempUOMS2) Then cboInletTempUOMS2_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts stage 2 inlet temperature, rounded to 2 decimals away from zero, and copies it back
    ''' to the 2C intercooler discharge temperature, the reverse of the 2C handler.
    ''' </summary>
    Private Sub cboInletTempUOMS2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOMS2.SelectionChangeCommitted
        If cboInletTempUOMS2.SelectedIndex = -1 Then
            txtInletTempS2.Text = 0
        Else
            If intOldInletTempUOM2 > 0 Then
                txtInletTempS2.Text = Math.Round(TemperatureConvert(CDbl(txtInletTempS2.Text), intOldInletTempUOM2, CInt(cboInletTempUOMS2.SelectedValue)), 2, MidpointRounding.AwayFromZero)
                intOldInletTempUOM2 = cboInletTempUOMS2.SelectedValue

                ' Only the combo and text are copied; the 2C old-unit field is not updated from
                ' here.
                cboICDischgTempUOM2c.SelectedValue = cboInletTempUOMS2.SelectedValue
                txtICDischgTemp2c.Text = txtInletTempS2.Text

            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the Case 1 jacket heat unit before an edit.
    ''' </summary>
    Private Sub cboJacketHeatUOMS1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJacketHeatUOMS1.Enter
        intOldJacketHeatUOM1 = cboJacketHeatUOMS1.SelectedValue

    End Sub

    Private Sub cboJacketHeatUOMS1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJacketHeatUOMS1.LostFocus
        If ComboTextSelect(cboJacketHeatUOMS1) Then cboJacketHeatUOMS1_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts Case 1 jacket heat to the new unit and brings the 2C and stage 2 jacket heat combos
    ''' into step through their handlers.
    ''' </summary>
    Private Sub cboJacketHeatUOMS1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJacketHeatUOMS1.SelectionChangeCommitted
        If cboJacketHeatUOMS1.SelectedIndex = -1 Then
            ' Clearing the selection restores the previous unit.
            cboJacketHeatUOMS1.SelectedValue = intOldJacketHeatUOM1
        Else
            If intOldJacketHeatUOM1 > 0 Then
                lblJacketHeatS1.Text = RoundIt(EnergyConvert(lblJacketHeatS1.Text, intOldJacketHeatUOM1, cboJacketHeatUOMS1.SelectedValue), 1)
                intOldJacketHeatUOM1 = cboJacketHeatUOMS1.SelectedValue

                ' Saving the 2C unit before assigning lets the 2C handler convert its label from
                ' the right unit. The not-equal test keeps the handlers from calling each other
                ' endlessly.
                intOldJacketHeatUOM = cboHighestJacketHeatUOM2c.SelectedValue
                cboHighestJacketHeatUOM2c.SelectedValue = intOldJacketHeatUOM1
                If cboHighestJacketHeatUOM2c.SelectedValue <> intOldJacketHeatUOM Then _
                cboHighestJacketHeatUOM2c_SelectionChangeCommitted(Nothing, Nothing)

                ' Stage 2 is brought into step the same way and converts its own label only when
                ' its unit actually changes.
                intOldJacketHeatUOM2 = cboJacketHeatUOMS2.SelectedValue
                cboJacketHeatUOMS2.SelectedValue = intOldJacketHeatUOM1
                If cboJacketHeatUOMS2.SelectedValue <> intOldJacketHeatUOM2 Then _
                cboJacketHeatUOMS2_SelectionChangeCommitted(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the stage 2 jacket heat unit before an edit.
    ''' </summary>
    Private Sub cboJacketHeatUOMS2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJacketHeatUOMS2.Enter
        intOldJacketHeatUOM2 = cboJacketHeatUOMS2.SelectedValue
    End Sub

    Private Sub cboJacketHeatUOMS2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJacketHeatUOMS2.LostFocus
        If ComboTextSelect(cboJacketHeatUOMS2) Then cboJacketHeatUOMS2_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts stage 2 jacket heat, rounded to 1 decimal, then aligns the 2C and Case 1 jacket
    ''' heat combos by calling their handlers.
    ''' </summary>
    Private Sub cboJacketHeatUOMS2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJacketHeatUOMS2.SelectionChangeCommitted
        If cboJacketHeatUOMS2.SelectedIndex = -1 Then
            cboJacketHeatUOMS2.SelectedValue = intOldJacketHeatUOM2
        Else
            If intOldJacketHeatUOM2 > 0 Then
                lblJacketHeatS2.Text = RoundIt(EnergyConvert(lblJacketHeatS2.Text, intOldJacketHeatUOM2, cboJacketHeatUOMS2.SelectedValue), 1)
                intOldJacketHeatUOM2 = cboJacketHeatUOMS2.SelectedValue

                'case 2c
                intOldJacketHeatUOM = cboHighestJacketHeatUOM2c.SelectedValue
                ' 2C is converted only if its unit differs from the one saved just above.
                cboHighestJacketHeatUOM2c.SelectedValue = intOldJacketHeatUOM2
                If cboHighestJacketHeatUOM2c.SelectedValue <> intOldJacketHeatUOM Then cboHighestJacketHeatUOM2c_SelectionChangeCommitted(Nothing, Nothing)

                'case 1
                intOldJacketHeatUOM1 = cboJacketHeatUOMS1.SelectedValue
                ' Case 1 is set to the stage 2 unit after its previous unit is saved, so its
                ' handler converts from that earlier unit.
                cboJacketHeatUOMS1.SelectedValue = intOldJacketHeatUOM2
                If cboJacketHeatUOMS2.SelectedValue <> intOldJacketHeatUOM1 Then _
                cboJacketHeatUOMS1_SelectionChangeCommitted(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the Case 1 required power unit before an edit.
    ''' </summary>
    Private Sub cboRequiredHPUOMS1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRequiredHPUOMS1.Enter
        intOldRequiredHPUOM1 = cboRequiredHPUOMS1.SelectedValue
    End Sub

    ''' <summary>
    ''' Same pattern as the other combos: a typed-in unit confirmed by ComboTextSelect runs the
    ''' commit handler when focus leaves.
    ''' </summary>
    Private Sub cboRequiredHPUOMS1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRequiredHPUOMS1.LostFocus
        If ComboTextSelect(cboRequiredHPUOMS1) Then cboRequiredHPUOMS1_SelectionChangeCommitted(Nothing, Nothing)
    End Sub
#End Region

End Class
