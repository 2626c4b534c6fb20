' Keeps the two-stage summary controls (suffix 2c) and the per-stage controls (S1, S2) in step,
' and converts values when the user switches between gauge and absolute pressure or picks a new
' unit system. Each gauge/absolute pair of radio handlers rewrites its own text box through
' PresTypeConvert, then sets the radio in the other pair, and that in turn converts the other text
' box. The three unit routines share one pattern. They save each combo's current unit into an
' intOld field, load the chosen unit set, set every combo from it, and then call each combo's
' SelectionChangeCommitted handler directly. The saving must happen before the combos change, or
' the saved units would already be the new ones.
Imports SelbeBex.GardeLia
Imports SelbeBex
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form


#Region " Unit Conversion Subroutines "

    ''' <summary>
    ''' Converts the stage 2 discharge pressure between gauge and absolute, using the atmospheric
    ''' pressure and its unit from the summary panel, and rounds the result to 2 decimals.
    ''' </summary>
    Private Sub rdoDischgPressureAbsS2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDischgPressureAbsS2.CheckedChanged

        ' While the remembered type is still 0 but clsSizing2 already holds a type, the toggle is
        ' not treated as a conversion, so the text is left unchanged.
        If (intOldDischgPresType2 = 0) And (clsSizing2.DischgPresType > 0) Then
            Exit Sub
        End If

        ' An empty box has nothing to convert, and CDbl would throw on an empty string.
        ' intOldDischgPresType2 is not updated in this case.
        If txtDischgPressureS2.TextLength = 0 Then Exit Sub

        If rdoDischgPressureAbsS2.Checked Then
            txtDischgPressureS2.Text = RoundIt(PresTypeConvert(CDbl(txtDischgPressureS2.Text), cboDischgPressureUOMS2.SelectedValue, intOldDischgPresType2, DischgPressureType.Absolute, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue), 2D)
            ' Remembering the new type makes the next toggle convert from it, not from the type
            ' the value was first entered in.
            intOldDischgPresType2 = DischgPressureType.Absolute
            ' Flags a recalculation when the displayed type no longer matches the type stored in
            ' clsSizing2.
            If clsSizing2.DischgPresType = DischgPressureType.Gauge Then btnRecalc.Text = "*Recalc*"
            ' This always sets the summary radio to True here. If it was unchecked, its handler
            ' runs and converts txtFinalDischgPressure. That handler then sets this radio to its
            ' current value, which raises no event, so the mirroring stops after one round.
            rdoFinalDischgPressureAbs2c.Checked = rdoDischgPressureAbsS2.Checked
        Else
            txtDischgPressureS2.Text = RoundIt(PresTypeConvert(CDbl(txtDischgPressureS2.Text), cboDischgPressureUOMS2.SelectedValue, intOldDischgPresType2, DischgPressureType.Gauge, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue), 2D)
            intOldDischgPresType2 = DischgPressureType.Gauge
            If clsSizing2.DischgPresType = DischgPressureType.Absolute Then btnRecalc.Text = "*Recalc*"
            ' A radio button is checked explicitly in the gauge case, because only checking a
            ' radio moves its group's selection.
            rdoFinalDischgPressureGauge2c.Checked = True
        End If


    End Sub

    ''' <summary>
    ''' Mirror of the stage 2 handler for the final discharge pressure. It tracks its type in
    ''' intOldDischgPresType and compares against clsSizing instead of clsSizing2.
    ''' </summary>
    Private Sub rdoFinalDischgPressureAbs2c_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFinalDischgPressureAbs2c.CheckedChanged

        If (intOldDischgPresType = 0) And (clsSizing.DischgPresType > 0) Then
            Exit Sub
        End If

        If txtFinalDischgPressure.TextLength = 0 Then Exit Sub

        If rdoFinalDischgPressureAbs2c.Checked Then
            txtFinalDischgPressure.Text = RoundIt(PresTypeConvert(CDbl(txtFinalDischgPressure.Text), cboFinalDischgPressureUOM2c.SelectedValue, intOldDischgPresType, DischgPressureType.Absolute, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue), 2D)
            intOldDischgPresType = DischgPressureType.Absolute
            If clsSizing.DischgPresType = DischgPressureType.Gauge Then btnRecalc.Text = "*Recalc*"
            rdoDischgPressureAbsS2.Checked = rdoFinalDischgPressureAbs2c.Checked
        Else
            txtFinalDischgPressure.Text = RoundIt(PresTypeConvert(CDbl(txtFinalDischgPressure.Text), cboFinalDischgPressureUOM2c.SelectedValue, intOldDischgPresType, DischgPressureType.Gauge, CDbl(txtAtmPressure2c.Text), cboAtmPressureUOM2c.SelectedValue), 2D)
            ' Runs before intOldDischgPresType is updated. This is harmless, because the stage 2
            ' handler it may trigger converts using its own intOldDischgPresType2.
            rdoDischgPressureAbsS2.Checked = rdoFinalDischgPressureAbs2c.Checked
            intOldDischgPresType = DischgPressureType.Gauge
            If clsSizing.DischgPresType = DischgPressureType.Absolute Then btnRecalc.Text = "*Recalc*"
            ' Unchecking the absolute radio in code does not check its partner, so gauge is set
            ' here.
            rdoDischgPressureGaugeS2.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Setting Text in code does not raise Validated, so the two paired handlers cannot call each
    ''' other in a loop.
    ''' </summary>
    Private Sub txtInletTemp2c_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInletTemp2c.Validated
        txtInletTempS1.Text = txtInletTemp2c.Text
        ' The saturation is recomputed because it depends on the inlet temperature just copied.
        UpdatePctSaturation2c()
    End Sub

    Private Sub txtInletTempS1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInletTempS1.Validated
        txtInletTemp2c.Text = txtInletTempS1.Text
        UpdatePctSaturation2c()
    End Sub

    ''' <summary>
    ''' Turning drive-through on ties the two stages to one shared speed range and one speed.
    ''' Turning it off gives each stage its own model's range back.
    ''' </summary>
    Private Sub rdoDriveThru2c_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDriveThru2c.CheckedChanged

        If rdoDriveThru2c.Checked Then
            grpDriveThruStage.Visible = True
            rdoDriveThruStage22c.Checked = True
            rdoDriveThruStage12c.Checked = False
            rdoDirectDriveS1.Checked = True
            ' Called directly, because assigning False to a radio that is already unchecked raises
            ' no CheckedChanged event.
            rdoDriveThruStage12c_CheckedChanged(Nothing, Nothing)
            If Not clsSizing.MultiStageDrive = MultiStageDrives.BothStages Then btnRecalc.Text = "*Recalc*"
            ' When the speeds differ, both are unlocked and stage 2 takes the stage 1 speed, so
            ' the two stages share one value.
            If Not (txtSpeedS1.Text = txtSpeedS2.Text) Then
                txtSpeedS1.BackColor = Color.White
                txtSpeedS1.ForeColor = Color.Black
                clsSizing.SpeedLocked = False
                txtSpeedS2.BackColor = Color.White
                txtSpeedS2.ForeColor = Color.Black
                clsSizing2.SpeedLocked = False
                txtSpeedS2.Text = txtSpeedS1.Text
            End If

            ' The shared range is the overlap of both models: the larger minimum and the smaller
            ' maximum. For example, 1000–3600 and 1200–3000 give 1200–3000 for both track bars.
            If clsModels.Minspd > clsModel2.Minspd Then
                tbarSpeedS1.Minimum = clsModels.Minspd
                tbarSpeedS2.Minimum = clsModels.Minspd
            Else
                tbarSpeedS1.Minimum = clsModel2.Minspd
                tbarSpeedS2.Minimum = clsModel2.Minspd
            End If
            If clsModels.Maxspd < clsModel2.Maxspd Then
                tbarSpeedS1.Maximum = clsModels.Maxspd
                tbarSpeedS2.Maximum = clsModels.Maxspd
            Else
                tbarSpeedS1.Maximum = clsModel2.Maxspd
                tbarSpeedS2.Maximum = clsModel2.Maxspd
            End If

            ' Clamps the stage 1 speed into the shared range before copying it to stage 2. With
            ' the range above, 3500 becomes 3000 and 900 becomes 1200.
            If CheckDecimal(txtSpeedS1.Text) < tbarSpeedS1.Minimum Then txtSpeedS1.Text = tbarSpeedS1.Minimum
            If CheckDecimal(txtSpeedS1.Text) > tbarSpeedS1.Maximum Then txtSpeedS1.Text = tbarSpeedS1.Maximum
            txtSpeedS2.Text = txtSpeedS1.Text
        Else
            grpDriveThruStage.Visible = False
            grpStage1DriveType.Enabled = True
            grpStage2DriveType.Enabled = True
            ' Flags a recalculation only when clsSizing still records the drive as covering both
            ' stages.
            If clsSizing.MultiStageDrive = MultiStageDrives.BothStages Then btnRecalc.Text = "*Recalc*"
            tbarSpeedS1.Minimum = clsModels.Minspd
            tbarSpeedS1.Maximum = clsModels.Maxspd
            tbarSpeedS2.Minimum = clsModel2.Minspd
            tbarSpeedS2.Maximum = clsModel2.Maxspd
        End If

        ' Curve printing is available only in drive-through mode.
        btnPrintCurve.Enabled = rdoDriveThru2c.Checked
    End Sub

    Private Sub txtInletPressure2c_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInletPressure2c.Validated
        txtInletPressureS1.Text = txtInletPressure2c.Text
        UpdatePctSaturation2c()
    End Sub

    Private Sub txtInletPressureS1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInletPressureS1.Validated
        txtInletPressure2c.Text = txtInletPressureS1.Text
        UpdatePctSaturation2c()
    End Sub

    ''' <summary>
    ''' The pressure text is copied as-is, with no type or unit conversion and no saturation update.
    ''' </summary>
    Private Sub txtFinalDischgPressure_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFinalDischgPressure.Validated
        txtDischgPressureS2.Text = txtFinalDischgPressure.Text
    End Sub

    Private Sub txtDischgPressureS2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDischgPressureS2.Validated
        txtFinalDischgPressure.Text = txtDischgPressureS2.Text
    End Sub

    ''' <summary>
    ''' Applies the unit set chosen in cboUom2c to every summary-panel unit combo. The previous
    ''' units are left in the intOld fields for the handlers called at the end.
    ''' </summary>
    Private Sub Convert2CUnits()

        intOldInletTempUOM = cboInletTempUOM2c.SelectedValue         '1
        intOldICTempUOM = cboICDischgTempUOM2c.SelectedValue      '1
        intOldElevationUOM = cboElevationUOM2c.SelectedValue       '2
        intOldAtmPresUOM = cboAtmPressureUOM2c.SelectedValue       '3
        intOldInletPresUOM = cboInletPressureUOM2c.SelectedValue
        intOldICPressUOM = cboICPressureDropUOM2c.SelectedValue
        intOldVolumeUOM = cboVolumeUOM2c.SelectedValue        '4
        intOldCoolingWaterTempUOM = cboCoolingWaterTempUOM2c.SelectedValue    '5
        intOldCoolingWaterTempOutUOM = cboCoolingWaterTempOutUOM2c.SelectedValue                    '5
        intOldDischgPresUOM = cboFinalDischgPressureUOM2c.SelectedValue            '6
        ' This is the same field that ConvertS1Units writes, so whichever routine runs last
        ' determines its value.
        intOldActVolumeUOM1 = cboFirstStageInletVolumeUOM2c.SelectedValue            '7
        clsUOMs.Retrieve(cboUom2c.SelectedValue)
        ' String.IndexOf is case-sensitive here, so only a description containing "International"
        ' exactly clears rdoStandard.
        If clsUOMs.Description.IndexOf("International") = -1 Then
            rdoStandard.Checked = True
        Else
            rdoStandard.Checked = False
        End If

        ' The unit list is comma-separated integers, and CInt throws on any token that is not
        ' numeric. This routine reads index 7, so the list must have at least 8 entries. Going by
        ' the combos they fill, index 0 is temperature, 1 elevation, 2 pressure and 3 volume.
        Dim strArray() As Integer = Array.ConvertAll(clsUOMs.UOMs.Split(","), Function(s) CInt(s))

        cboInletTempUOM2c.SelectedValue = strArray(0)         '1
        cboICDischgTempUOM2c.SelectedValue = strArray(0)      '1
        cboElevationUOM2c.SelectedValue = strArray(1)          '2
        cboAtmPressureUOM2c.SelectedValue = strArray(2)         '3
        cboInletPressureUOM2c.SelectedValue = strArray(2)
        cboICPressureDropUOM2c.SelectedValue = strArray(2)
        cboVolumeUOM2c.SelectedValue = strArray(3)         '4
        cboCoolingWaterTempUOM2c.SelectedValue = strArray(0)    '5
        cboCoolingWaterTempOutUOM2c.SelectedValue = strArray(0)                    '5
        cboFinalDischgPressureUOM2c.SelectedValue = strArray(2)              '6
        cboFirstStageInletVolumeUOM2c.SelectedValue = strArray(3)
        ' The cooling media combo is set without saving its old value and without a handler call
        ' afterwards.
        cboCoolingMedia2c.SelectedValue = strArray(7)

        ' Setting SelectedValue in code does not raise SelectionChangeCommitted, which fires only
        ' for user selections, so each handler is invoked by hand.
        cboInletTempUOM2c_SelectionChangeCommitted(Nothing, Nothing)
        cboICDischgTempUOM2c_SelectionChangeCommitted(Nothing, Nothing)
        cboElevationUOM2c_SelectionChangeCommitted(Nothing, Nothing)
        cboAtmPressureUOM2c_SelectionChangeCommitted(Nothing, Nothing)
        cboInletPressureUOM2c_SelectionChangeCommitted(Nothing, Nothing)
        cboICPressureDropUOM2c_SelectionChangeCommitted(Nothing, Nothing)
        cboVolumeUOM2c_SelectionChangeCommitted(Nothing, Nothing)
        cboCoolingWaterTempUOM2c_SelectionChangeCommitted(Nothing, Nothing)
        cboFinalDischgPressureUOM2c_SelectionChangeCommitted(Nothing, Nothing)
        cboFirstStageInletVolumeUOM2c_SelectionChangeCommitted(Nothing, Nothing)
        cboCoolingWaterTempOutUOM2c_SelectionChangeCommitted(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Same pattern for the stage 1 panel. It reads indices 0, 2, 3, 4, 5 and 6, so the list needs
    ''' at least 7 entries.
    ''' </summary>
    Private Sub ConvertS1Units()
        intOldInletTempUOM1 = cboInletTempUOMS1.SelectedValue         '1
        intOldInletPresUOM1 = cboInletPressureUOMS1.SelectedValue
        intOldDischgPresUOM1 = cboDischgPressureUOMS1.SelectedValue
        intOldActVolumeUOM1 = cboActInletVolumeUOMS1.SelectedValue                                         '4
        intOldRequiredHPUOM1 = cboRequiredHPUOMS1.SelectedValue
        intOldDischargeTempUOM1 = cboDischgTempUOMS1.SelectedValue
        intOldJacketHeatUOM1 = cboJacketHeatUOMS1.SelectedValue


        intOldCoolingWaterFlowUOM1 = cboCoolingWaterFlowUOMS1.SelectedValue

        ' The unit set comes from cboUomS1, so the stage panels can use a different set than the
        ' summary panel.
        clsUOMs.Retrieve(cboUomS1.SelectedValue)

        If clsUOMs.Description.IndexOf("International") = -1 Then
            rdoStandard.Checked = True
        Else
            rdoStandard.Checked = False
        End If

        Dim strArray() As Integer = Array.ConvertAll(clsUOMs.UOMs.Split(","), Function(s) CInt(s))
        ' Inlet and discharge temperature both use index 0, and inlet and discharge pressure both
        ' use index 2.
        cboInletTempUOMS1.SelectedValue = strArray(0)         '1
        cboInletPressureUOMS1.SelectedValue = strArray(2)
        cboDischgPressureUOMS1.SelectedValue = strArray(2)
        cboActInletVolumeUOMS1.SelectedValue = strArray(3)                                           '4
        cboRequiredHPUOMS1.SelectedValue = strArray(4)
        cboDischgTempUOMS1.SelectedValue = strArray(0)
        cboJacketHeatUOMS1.SelectedValue = strArray(5)


        cboCoolingWaterFlowUOMS1.SelectedValue = strArray(6)


        ' Each handler runs after all the combos have been set, so every handler sees the new
        ' selections in place.
        cboInletTempUOMS1_SelectionChangeCommitted(Nothing, Nothing)
        cboInletPressureUOMS1_SelectionChangeCommitted(Nothing, Nothing)
        cboDischgPressureUOMS1_SelectionChangeCommitted(Nothing, Nothing)
        cboActInletVolumeUOMS1_SelectionChangeCommitted(Nothing, Nothing)
        cboRequiredHPUOMS1_SelectionChangeCommitted(Nothing, Nothing)
        cboDischgTempUOMS1_SelectionChangeCommitted(Nothing, Nothing)
        cboJacketHeatUOMS1_SelectionChangeCommitted(Nothing, Nothing)


        cboCoolingWaterFlowUOMS1_SelectionChangeCommitted(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Same pattern as ConvertS1Units, for stage 2, with its own intOld fields. This keeps
    ''' converting one stage from disturbing the other stage's saved units.
    ''' </summary>
    Private Sub ConvertS2Units()
        intOldInletTempUOM2 = cboInletTempUOMS2.SelectedValue         '1
        intOldInletPresUOM2 = cboInletPressureUOMS2.SelectedValue
        intOldDischgPresUOM2 = cboDischgPressureUOMS2.SelectedValue
        intOldActVolumeUOM2 = cboActInletVolumeUOMS2.SelectedValue                                         '4
        intOldRequiredHPUOM2 = cboRequiredHPUOMS2.SelectedValue
        intOldDischargeTempUOM2 = cboDischgTempUOMS2.SelectedValue
        intOldJacketHeatUOM2 = cboJacketHeatUOMS2.SelectedValue

        intOldCoolingWaterFlowUOM2 = cboCoolingWaterFlowUOMS2.SelectedValue

        ' rdoStandard is shared by all three routines, so the last unit set applied determines its
        ' state.
        clsUOMs.Retrieve(cboUomS2.SelectedValue)

        If clsUOMs.Description.IndexOf("International") = -1 Then
            rdoStandard.Checked = True
        Else
            rdoStandard.Checked = False
        End If

        Dim strArray() As Integer = Array.ConvertAll(clsUOMs.UOMs.Split(","), Function(s) CInt(s))

        cboInletTempUOMS2.SelectedValue = strArray(0)         '1
        cboInletPressureUOMS2.SelectedValue = strArray(2)
        cboDischgPressureUOMS2.SelectedValue = strArray(2)
        cboActInletVolumeUOMS2.SelectedValue = strArray(3)                                           '4
        cboRequiredHPUOMS2.SelectedValue = strArray(4)
        cboDischgTempUOMS2.SelectedValue = strArray(0)
        cboJacketHeatUOMS2.SelectedValue = strArray(5)

        cboCoolingWaterFlowUOMS2.SelectedValue = strArray(6)
        ' Handler calls follow the same order as for stage 1. Cooling water flow is handled last,
        ' after the jacket heat.
        cboInletTempUOMS2_SelectionChangeCommitted(Nothing, Nothing)
        cboInletPressureUOMS2_SelectionChangeCommitted(Nothing, Nothing)
        cboDischgPressureUOMS2_SelectionChangeCommitted(Nothing, Nothing)
        cboActInletVolumeUOMS2_SelectionChangeCommitted(Nothing, Nothing)
        cboRequiredHPUOMS2_SelectionChangeCommitted(Nothing, Nothing)
        cboDischgTempUOMS2_SelectionChangeCommitted(Nothing, Nothing)
        cboJacketHeatUOMS2_SelectionChangeCommitted(Nothing, Nothing)

        cboCoolingWaterFlowUOMS2_SelectionChangeCommitted(Nothing, Nothing)

    End Sub

#End Region

End Class
