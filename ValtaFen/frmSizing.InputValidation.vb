' Event handlers for the sizing form that check typed inputs, keep linked gas-property boxes in
' step, and mark the results as stale. Most Validating handlers turn non-numeric text into 0
' without cancelling. They then compare the value with the matching property on clsSizing, or on
' clsSizing2 for stage-two fields, and set btnRecalc's caption to "*Recalc*" when the two differ.
' Molecular weight and specific gravity are derived from each other through the factor 28.96, and
' a blank k value is filled in from molecular weight. The menu and gas-analysis handlers save
' pending edits before opening dialogs keyed by SizingID, and they reload the form afterwards
' where needed.
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The combo's DarkGray background is the visible lock state. Locking is refused unless the
    ''' model combo is already DarkGray, but unlocking has no such check. PortAngleLocked mirrors
    ''' the state as 1 or 0.
    ''' </summary>
    Private Sub btnLockPortAngle2_Click(sender As Object, e As System.EventArgs) Handles btnLockPortAngle2.Click
        If cboPortAngleS2.BackColor <> Color.DarkGray Then
            If cboModelS2.BackColor <> Color.DarkGray Then
                MessageBox.Show("Model must be locked to lock Port Angle.")
                Exit Sub
            Else
                cboPortAngleS2.BackColor = Color.DarkGray
                cboPortAngleS2.ForeColor = Color.White
                clsSizing2.PortAngleLocked = 1
            End If
        Else
            cboPortAngleS2.BackColor = Color.White
            cboPortAngleS2.ForeColor = Color.Black
            clsSizing2.PortAngleLocked = 0
        End If
        ' Runs after both a lock and an unlock, but not when the model check refuses the lock.
        btnRecalc.Text = "*Recalc*"
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so the two branches swap which stage's
    ''' drive-type group can be edited. The stage that loses its group is forced to direct drive.
    ''' Recalc is flagged only when the new choice disagrees with whether clsSizing.DriveThruStage
    ''' is 1.
    ''' </summary>
    Private Sub rdoDriveThruStage12c_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoDriveThruStage12c.CheckedChanged
        If rdoDriveThruStage12c.Checked = True Then
            rdoDirectDriveS2.Checked = True
            grpStage2DriveType.Enabled = False
            grpStage1DriveType.Enabled = True
            If clsSizing.DriveThruStage <> 1 Then btnRecalc.Text = "*Recalc*"
        Else
            rdoDirectDriveS1.Checked = True
            grpStage2DriveType.Enabled = True
            grpStage1DriveType.Enabled = False
            If clsSizing.DriveThruStage = 1 Then btnRecalc.Text = "*Recalc*"
        End If
    End Sub

    Private Sub txtMW_Validated(sender As Object, e As System.EventArgs) Handles txtMW.Validated
        ' An empty box becomes 0, so the CDbl below does not fail on empty text.
        If txtMW.TextLength = 0 Then txtMW.Text = 0

        ' A zero molecular weight means "derive it from specific gravity". If gravity is also
        ' blank or "0", the sub exits before MolecularWeight is stored. For example, a gravity of
        ' 0.6 gives 0.6 * 28.96 = 17.376, which is then passed to RoundIt with 2.
        If CDbl(txtMW.Text) = 0 Then
            'Calculate MW
            If txtSpecificGravity.TextLength = 0 Or txtSpecificGravity.Text = "0" Then Exit Sub
            txtMW.Text = RoundIt(CDec(txtSpecificGravity.Text) * 28.96, 2)
        Else
            'Calculate Specific Gravity
            txtSpecificGravity.Text = RoundIt(CDec(txtMW.Text) / 28.96, 2)
            ' The k value is filled only when blank or "0", so a k the user typed is kept. It is
            ' computed as 2.1494 * 1.0018^MW * MW^-0.1946. For MW 28.96 that is 2.1494 * 1.0535 *
            ' 0.5194, about 1.176, before rounding to 3. The zero-MW branch above never fills k.
            If txtKValue.TextLength = 0 Or txtKValue.Text = "0" Then txtKValue.Text = RoundIt(2.1494 * 1.0018 ^ CDec(txtMW.Text) * CDec(txtMW.Text) ^ -0.1946, 3)
        End If
        ' MolecularWeight is stored without flagging a recalc, unlike the gravity handler below.
        clsSizing.MolecularWeight = txtMW.Text
    End Sub

    ''' <summary>
    ''' Mirrors txtMW_Validated with the roles swapped. Zero gravity is derived from MW, and a
    ''' nonzero gravity drives MW and possibly k.
    ''' </summary>
    Private Sub txtSpecificGravity_Validated(sender As Object, e As System.EventArgs) Handles txtSpecificGravity.Validated
        If txtSpecificGravity.TextLength = 0 Then txtSpecificGravity.Text = 0

        If CDbl(txtSpecificGravity.Text) = 0 Then
            ' When both boxes are zero there is nothing to derive from, so the sub exits before
            ' the recalc check and before SpecGravity is stored.
            If txtMW.TextLength = 0 Or txtMW.Text = "0" Then Exit Sub
            txtSpecificGravity.Text = RoundIt(CDec(txtMW.Text) / 28.96, 2)
        Else
            'Calculate MW
            txtMW.Text = RoundIt(CDec(txtSpecificGravity.Text) * 28.96, 2)
            If txtKValue.TextLength = 0 Or txtKValue.Text = "0" Then txtKValue.Text = RoundIt(2.1494 * 1.0018 ^ CDec(txtMW.Text) * CDec(txtMW.Text) ^ -0.1946, 3)
        End If
        ' The comparison has to come before the assignment on the next line, or the change would
        ' never be seen.
        If txtSpecificGravity.Text <> clsSizing.SpecGravity Then btnRecalc.Text = "*Recalc*"
        clsSizing.SpecGravity = txtSpecificGravity.Text
    End Sub

    ''' <summary>
    ''' Same derivation as txtMW_Validated for the 2c boxes. Nothing is written to clsSizing here.
    ''' </summary>
    Private Sub txtMW2c_Validated(sender As System.Object, e As System.EventArgs) Handles txtMW2c.Validated
        If txtMW2c.TextLength = 0 Then txtMW2c.Text = 0

        If CDbl(txtMW2c.Text) = 0 Then
            'Calculate MW
            If txtSpecificGravity2c.TextLength = 0 Or txtSpecificGravity2c.Text = "0" Then Exit Sub
            txtMW2c.Text = RoundIt(CDec(txtSpecificGravity2c.Text) * 28.96, 2)
        Else
            'Calculate Specific Gravity
            txtSpecificGravity2c.Text = RoundIt(CDec(txtMW2c.Text) / 28.96, 2)
            If txtKValue2c.TextLength = 0 Or txtKValue2c.Text = "0" Then txtKValue2c.Text = RoundIt(2.1494 * 1.0018 ^ CDec(txtMW2c.Text) * CDec(txtMW2c.Text) ^ -0.1946, 3)
        End If
    End Sub

    Private Sub txtSpecificGravity2c_Validated(sender As System.Object, e As System.EventArgs) Handles txtSpecificGravity2c.Validated
        If txtSpecificGravity2c.TextLength = 0 Then txtSpecificGravity2c.Text = 0

        ' This test compares the text with "0" rather than the numeric value. Input such as "0.0"
        ' therefore takes the else branch and sets MW to zero.
        If txtSpecificGravity2c.Text = "0" Then
            If txtMW2c.TextLength = 0 Or txtMW2c.Text = "0" Then Exit Sub
            txtSpecificGravity2c.Text = RoundIt(CDec(txtMW2c.Text) / 28.96, 2)
        Else
            'Calculate MW
            txtMW2c.Text = RoundIt(CDec(txtSpecificGravity2c.Text) * 28.96, 2)
            If txtKValue2c.TextLength = 0 Or txtKValue2c.Text = "0" Then txtKValue2c.Text = RoundIt(2.1494 * 1.0018 ^ CDec(txtMW2c.Text) * CDec(txtMW2c.Text) ^ -0.1946, 3)
        End If
        ' The 2c gravity box checks against and writes to the same clsSizing.SpecGravity as the
        ' single-stage box.
        If txtSpecificGravity2c.Text <> clsSizing.SpecGravity Then btnRecalc.Text = "*Recalc*"
        clsSizing.SpecGravity = txtSpecificGravity2c.Text
    End Sub

    Private Sub txtAtmPressure_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAtmPressure.KeyPress
        ' Enter refreshes the elevation right away, without the user having to leave the field.
        If e.KeyChar = ControlChars.Cr Then UpdateElevation()
    End Sub

    Private Sub txtAtmPressure_Validated(sender As Object, e As System.EventArgs) Handles txtAtmPressure.Validated
        ' Validating (below) has already replaced non-numeric text with 0 by the time these
        ' updates run.
        UpdateElevation()
        UpdatePctSaturation()
    End Sub

    Private Sub txtAtmPressure2c_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAtmPressure2c.KeyPress
        If e.KeyChar = ControlChars.Cr Then UpdateElevation2c()
    End Sub

    ''' <summary>
    ''' Unlike the single-stage handler, this one does not refresh saturation.
    ''' </summary>
    Private Sub txtAtmPressure2c_Validated(sender As System.Object, e As System.EventArgs) Handles txtAtmPressure2c.Validated
        UpdateElevation2c()
    End Sub

    ''' <summary>
    ''' Runs before Validated, and setting e.Cancel keeps focus in the box so Validated does not
    ''' run. Read-only boxes are skipped. Blank text becomes "0", which passes and means "derive
    ''' from MW" in Validated.
    ''' </summary>
    Private Sub txtSpecificGravity_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtSpecificGravity.Validating
        If txtSpecificGravity.ReadOnly = True Then Exit Sub
        If txtSpecificGravity.TextLength = 0 Then txtSpecificGravity.Text = "0"
        If Not IsNumeric(txtSpecificGravity.Text) Then
            MessageBox.Show("Specific Gravity must be numeric.")
            e.Cancel = True
            Exit Sub
        End If
        ' Only positive values are range-checked, inclusive at both ends: 0.069 and 5 pass, 0.068
        ' fails. Negative numbers are not tested here.
        If CDec(txtSpecificGravity.Text) > 0 Then
            If CDbl(txtSpecificGravity.Text) >= 0.069 And CDec(txtSpecificGravity.Text) <= 5 Then
            Else
                MessageBox.Show("Specific Gravity must be between .069 and 5.0")
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rules as txtSpecificGravity_Validating, applied to the 2c box.
    ''' </summary>
    Private Sub txtSpecificGravity2c_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtSpecificGravity2c.Validating
        If txtSpecificGravity2c.ReadOnly = True Then Exit Sub
        If txtSpecificGravity2c.TextLength = 0 Then txtSpecificGravity2c.Text = "0"
        If Not IsNumeric(txtSpecificGravity2c.Text) Then
            MessageBox.Show("Specific Gravity must be numeric.")
            e.Cancel = True
            Exit Sub
        End If
        If CDec(txtSpecificGravity2c.Text) > 0 Then
            If CDbl(txtSpecificGravity2c.Text) >= 0.069 And CDec(txtSpecificGravity2c.Text) <= 5 Then
            Else
                MessageBox.Show("Specific Gravity must be between .069 and 5.0")
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pattern shared by the Validating handlers that follow: bad text is silently replaced by 0
    ''' and never cancels. Recalc is flagged when the value differs from the stored property, but
    ''' the property itself is not updated here. txtDischgPressure and txtDischgPressureS1 both
    ''' compare against clsSizing.DischgPres.
    ''' </summary>
    Private Sub txtDischgPressure_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDischgPressure.Validating
        If Not IsNumeric(txtDischgPressure.Text) Then txtDischgPressure.Text = 0
        If CDbl(txtDischgPressure.Text) <> clsSizing.DischgPres Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtAtmPressure_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtAtmPressure.Validating
        If Not IsNumeric(txtAtmPressure.Text) Then txtAtmPressure.Text = 0
        If CDbl(txtAtmPressure.Text) <> clsSizing.AtmPres Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtAtmPressure2c_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtAtmPressure2c.Validating
        If Not IsNumeric(txtAtmPressure2c.Text) Then txtAtmPressure2c.Text = 0
        If CDbl(txtAtmPressure2c.Text) <> clsSizing.AtmPres Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtCoolingWaterTemp_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtCoolingWaterTempIn.Validating
        If Not IsNumeric(txtCoolingWaterTempIn.Text) Then txtCoolingWaterTempIn.Text = 0
        If CDbl(txtCoolingWaterTempIn.Text) <> clsSizing.CoolingWaterTemp Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtcoolingwatertempout_validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtCoolingWaterTempOut.Validating
        If Not IsNumeric(txtCoolingWaterTempOut.Text) Then txtCoolingWaterTempOut.Text = 0
        If CDbl(txtCoolingWaterTempOut.Text) <> clsSizing.CoolingWaterTempOut Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtCoolingWaterTemp2c_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtCoolingWaterTemp2c.Validating
        If Not IsNumeric(txtCoolingWaterTemp2c.Text) Then txtCoolingWaterTemp2c.Text = 0
        If CDbl(txtCoolingWaterTemp2c.Text) <> clsSizing.CoolingWaterTemp Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtDischgPressureS1_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtDischgPressureS1.Validating
        If Not IsNumeric(txtDischgPressureS1.Text) Then txtDischgPressureS1.Text = 0
        If CDbl(txtDischgPressureS1.Text) <> clsSizing.DischgPres Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtDischgPressureS2_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtDischgPressureS2.Validating
        If Not IsNumeric(txtDischgPressureS2.Text) Then txtDischgPressureS2.Text = 0
        ' Stage-two fields compare against clsSizing2. Both this box and txtFinalDischgPressure
        ' use clsSizing2.DischgPres.
        If CDbl(txtDischgPressureS2.Text) <> clsSizing2.DischgPres Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtFinalDischgPressure_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtFinalDischgPressure.Validating
        If Not IsNumeric(txtFinalDischgPressure.Text) Then txtFinalDischgPressure.Text = 0
        If CDbl(txtFinalDischgPressure.Text) <> clsSizing2.DischgPres Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtICDischgTemp2c_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtICDischgTemp2c.Validating
        If Not IsNumeric(txtICDischgTemp2c.Text) Then txtICDischgTemp2c.Text = 0
        If CDbl(txtICDischgTemp2c.Text) <> clsSizing.IntercoolerDischargeTemp Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtICPressureDrop_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtICPressureDrop.Validating
        If Not IsNumeric(txtICPressureDrop.Text) Then txtICPressureDrop.Text = 0
        ' The pressure-drop box is compared with the IntercoolerDischargePress property.
        If CDbl(txtICPressureDrop.Text) <> clsSizing.IntercoolerDischargePress Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtInletPressure_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtInletPressure.Validating
        If Not IsNumeric(txtInletPressure.Text) Then txtInletPressure.Text = 0
        If CDbl(txtInletPressure.Text) <> clsSizing.InletPres Then btnRecalc.Text = "*Recalc*"
        ' Saturation is refreshed on every validation of this box, whether or not the value
        ' changed.
        UpdatePctSaturation()
    End Sub

    Private Sub txtInletPressure2c_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtInletPressure2c.Validating
        If Not IsNumeric(txtInletPressure2c.Text) Then txtInletPressure2c.Text = 0
        If CDbl(txtInletPressure2c.Text) <> clsSizing.InletPres Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtInletPressureS1_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtInletPressureS1.Validating
        If Not IsNumeric(txtInletPressureS1.Text) Then txtInletPressureS1.Text = 0
        If CDbl(txtInletPressureS1.Text) <> clsSizing.InletPres Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtInletPressureS2_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtInletPressureS2.Validating
        If Not IsNumeric(txtInletPressureS2.Text) Then txtInletPressureS2.Text = 0
        If CDbl(txtInletPressureS2.Text) <> clsSizing2.InletPres Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtInletTemp_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtInletTemp.Validating
        If Not IsNumeric(txtInletTemp.Text) Then txtInletTemp.Text = 0
        ' Here, saturation is refreshed only when the temperature actually differs from the stored
        ' one.
        If CDbl(txtInletTemp.Text) <> clsSizing.InletTemp Then
            btnRecalc.Text = "*Recalc*"
            UpdatePctSaturation()
        End If
    End Sub

    Private Sub txtInletTemp2c_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtInletTemp2c.Validating
        If Not IsNumeric(txtInletTemp2c.Text) Then txtInletTemp2c.Text = 0
        If CDbl(txtInletTemp2c.Text) <> clsSizing.InletTemp Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtInletTempS1_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtInletTempS1.Validating
        If Not IsNumeric(txtInletTempS1.Text) Then txtInletTempS1.Text = 0
        If CDbl(txtInletTempS1.Text) <> clsSizing.InletTemp Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtInletTempS2_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtInletTempS2.Validating
        If Not IsNumeric(txtInletTempS2.Text) Then txtInletTempS2.Text = 0
        If CDbl(txtInletTempS2.Text) <> clsSizing2.InletTemp Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub cboUOM_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboUOM.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only for a user's choice, not for code setting
        ' SelectedIndex. The -1 guard skips conversion when nothing is selected.
        If cboUOM.SelectedIndex > -1 Then ConvertUnits()
    End Sub

    Private Sub cboUom2c_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboUom2c.SelectionChangeCommitted
        If cboUom2c.SelectedIndex > -1 Then Convert2CUnits()
    End Sub

    Private Sub cboUomS1_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboUomS1.SelectionChangeCommitted
        If cboUomS1.SelectedIndex > -1 Then ConvertS1Units()
    End Sub

    Private Sub cboUomS2_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboUomS2.SelectionChangeCommitted
        If cboUomS2.SelectedIndex > -1 Then ConvertS2Units()
    End Sub

    Private Sub txtSpeedS1_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtSpeedS1.GotFocus
        ' The trackbar is moved to the typed speed only when that speed is within its range;
        ' otherwise it keeps its old position. CInt raises an exception if the text is not
        ' numeric.
        If CInt(txtSpeedS1.Text) >= tbarSpeedS1.Minimum And CInt(txtSpeedS1.Text) <= tbarSpeedS1.Maximum Then tbarSpeedS1.Value = CInt(txtSpeedS1.Text)
        tbarSpeedS1.Visible = True
    End Sub

    Private Sub txtSpeedS1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSpeedS1.KeyDown
        ' Any key press hides the trackbar, so typing and sliding don't compete while the box has
        ' focus.
        tbarSpeedS1.Visible = False
    End Sub

    Private Sub txtSpeedS1_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtSpeedS1.LostFocus
        ' The trackbar stays visible if focus moved onto it, so the user can drag it after leaving
        ' the text box.
        If Not tbarSpeedS1.Focused Then tbarSpeedS1.Visible = False
    End Sub

    Private Sub txtSpeedS1_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSpeedS1.TextChanged
        ' With drive-through selected, both stages share one speed, so each speed box copies its
        ' text into the other.
        If rdoDriveThru2c.Checked Then txtSpeedS2.Text = txtSpeedS1.Text
    End Sub

    Private Sub txtSpeedS2_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtSpeedS2.GotFocus
        If CInt(txtSpeedS2.Text) >= tbarSpeedS2.Minimum And CInt(txtSpeedS2.Text) <= tbarSpeedS2.Maximum Then tbarSpeedS2.Value = CInt(txtSpeedS2.Text)
        tbarSpeedS2.Visible = True
    End Sub

    Private Sub txtSpeedS2_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSpeedS2.KeyDown
        tbarSpeedS2.Visible = False
    End Sub

    Private Sub txtSpeedS2_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtSpeedS2.LostFocus
        If Not tbarSpeedS2.Focused Then tbarSpeedS2.Visible = False
    End Sub

    Private Sub txtSpeedS2_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSpeedS2.TextChanged
        If rdoDriveThru2c.Checked Then txtSpeedS1.Text = txtSpeedS2.Text
    End Sub

    Private Sub DetailsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DetailsToolStripMenuItem.Click
        ' An empty Model is treated as "not yet calculated".
        If clsSizing.Model = "" Then
            MessageBox.Show("Please calculate the sizing before going to Details.")
            Exit Sub
        End If
        ' An enabled recalc button is taken to mean there are unsaved edits. Saving first lets the
        ' details dialog, which is given only SizingID, see the current values.
        If btnRecalc.Enabled = True Then SaveSizing()
        Dim frmDetail As New frmDetail
        frmDetail.SizingID = clsSizing.SizingID
        frmDetail.ShowDialog()
        ' The dialog is modal, so it is disposed as soon as ShowDialog returns.
        frmDetail.Dispose()
    End Sub

    Private Sub ExportToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportToolStripMenuItem.Click
        If clsSizing.Model = "" Then
            MessageBox.Show("Please calculate the sizing before Exporting.")
            Exit Sub
        End If
        ' The suggested name joins proposal year, sales office, proposal ID and alternate number
        ' with dots. For example, alternate 2 ends in ".2.xml".
        SaveFileDialog1.FileName = "Sizing." & clsProposal.Year & "." & clsProposal.SalesOffice & "." & clsProposal.ID & "." & clsSizing.Alternate & ".xml"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Success is reported only when Export returns True; a False result shows nothing.
            If clsSizing.Export(SaveFileDialog1.FileName) = True Then
                MessageBox.Show("Export Complete!")
            End If
        End If

    End Sub

    Private Sub ImportToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportToolStripMenuItem.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        ' Import adds the file's sizing as this alternate number, which is then shown.
        Dim iAlternate As Integer = clsSizing.RetrieveNewAlternate(clsSizing.ProposalID)
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The current sizing is saved before Import runs on clsSizing.
            SaveSizing()
            If clsSizing.Import(OpenFileDialog1.FileName) = True Then
                ' The imported record is loaded through the alternate number taken before the
                ' import.
                clsSizing.RetrieveByAlternate(clsSizing.ProposalID, iAlternate)
                mTotalAlternates = clsSizing.RetrieveAlternateCount(clsProposal.ProposalID)
                ' The alternate count is recounted after the import, and the last alternate
                ' becomes current.
                mCurrentAlternate = mTotalAlternates
                LoadForm()
                MessageBox.Show("Import Complete!")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by both gas-analysis buttons. Pending edits are saved so the dialog works from the
    ''' stored record. Afterwards clsSizing is re-read by SizingID and the form reloaded, so the
    ''' screen shows whatever the record holds after the dialog closes.
    ''' </summary>
    Private Sub ShowGasAnalysis()
        If btnRecalc.Enabled = True Then SaveSizing()
        Dim GasDetail As New frmGasAnalysis
        GasDetail.SizingID = clsSizing.SizingID
        GasDetail.ShowDialog()
        GasDetail.Dispose()
        clsSizing.Retrieve(clsSizing.SizingID)
        LoadForm()
    End Sub

    Private Sub btnGasAnalysis2_Click(sender As System.Object, e As System.EventArgs) Handles btnGasAnalysis2.Click
        ' Both buttons call the same routine, so the single-stage and two-stage layouts behave
        ' identically.
        ShowGasAnalysis()
    End Sub

    Private Sub btnGasAnalysisSingle_Click(sender As System.Object, e As System.EventArgs) Handles btnGasAnalysisSingle.Click
        ShowGasAnalysis()
    End Sub


End Class
