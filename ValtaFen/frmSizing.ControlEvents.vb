' Event handlers for the sizing form: they keep entry controls in step with the values held on
' clsSizing and clsSizing2, and they flag btnRecalc with "*Recalc*" when an entry no longer
' matches. Validating handlers turn non-numeric text into 0 and compare it with the stored value.
' Controls ending in S2 compare with clsSizing2, and all others compare with clsSizing. Speed
' trackbars pop up beside their text boxes and write back into them. The gas checkboxes lock or
' unlock the gas property fields, and can delete stored gases. The cooling-water temperature unit
' combo relies on its Enter handler recording the old unit before a committed change converts the
' value.
Option Explicit On

Imports System
Imports System.Math
Imports SelbeBex.GardeLia.clsGlobalDataAccessProperties
Imports SelbeBex.GardeLia
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

#Region "Controls Events and Procedures"

    ''' <summary>
    ''' CheckedChanged also fires when the button is unchecked, so moving to any other option sets
    ''' unit 2. Both sizing objects get the same unit so they stay consistent. The oil data is
    ''' recalculated before it is saved and before the labels are refreshed.
    ''' </summary>
    Private Sub rdoStandard_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoStandard.CheckedChanged
        If rdoStandard.Checked = True Then
            clsSizing.OilConsumptionUOM = 1
            clsSizing2.OilConsumptionUOM = 1
        Else
            clsSizing.OilConsumptionUOM = 2
            clsSizing2.OilConsumptionUOM = 2
        End If
        Calc_Oil_Data()
        SaveLube()
        Set_Oil_Labels()
    End Sub
    
#Region "Validating"

    ''' <summary>
    ''' Replacing bad text with 0 lets the CDbl below run without a conversion error. e.Cancel is
    ''' never set, so focus always moves on. Only the button caption changes, and clsSizing is not
    ''' written. For example, "abc" becomes 0, and if HubWidth is 2.5 the button reads "*Recalc*".
    ''' Nothing here clears the flag, so retyping the stored value leaves it set.
    ''' </summary>
    Private Sub txtHubWidth_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtHubWidth.Validating
        If Not IsNumeric(txtHubWidth.Text) Then txtHubWidth.Text = 0

        If CDbl(txtHubWidth.Text) <> clsSizing.HubWidth Then btnRecalc.Text = "*Recalc*"
    End Sub

    ''' <summary>
    ''' The S1 field compares with clsSizing, the same object as the main field, while the S2 field
    ''' below uses clsSizing2.
    ''' </summary>
    Private Sub txtHubWidthS1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtHubWidthS1.Validating
        If Not IsNumeric(txtHubWidthS1.Text) Then txtHubWidthS1.Text = 0

        If CDbl(txtHubWidthS1.Text) <> clsSizing.HubWidth Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtHubWidthS2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtHubWidthS2.Validating
        If Not IsNumeric(txtHubWidthS2.Text) Then txtHubWidthS2.Text = 0

        If CDbl(txtHubWidthS2.Text) <> clsSizing2.HubWidth Then btnRecalc.Text = "*Recalc*"
    End Sub

    ''' <summary>
    ''' Same pattern as the hub width fields: non-numeric text becomes 0, then the value is compared
    ''' with the stored sheave diameter.
    ''' </summary>
    Private Sub txtSheaveDiameter_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSheaveDiameter.Validating
        If Not IsNumeric(txtSheaveDiameter.Text) Then txtSheaveDiameter.Text = 0

        If CDbl(txtSheaveDiameter.Text) <> clsSizing.SheaveDiameter Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtSheaveDiameterS1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSheaveDiameterS1.Validating
        If Not IsNumeric(txtSheaveDiameterS1.Text) Then txtSheaveDiameterS1.Text = 0

        If CDbl(txtSheaveDiameterS1.Text) <> clsSizing.SheaveDiameter Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtSheaveDiameterS2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSheaveDiameterS2.Validating
        If Not IsNumeric(txtSheaveDiameterS2.Text) Then txtSheaveDiameterS2.Text = 0

        If CDbl(txtSheaveDiameterS2.Text) <> clsSizing2.SheaveDiameter Then btnRecalc.Text = "*Recalc*"
    End Sub

    ''' <summary>
    ''' Same coercion and comparison, here against the stored sheave-to-end distance.
    ''' </summary>
    Private Sub txtSheaveToEnd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSheaveToEnd.Validating
        If Not IsNumeric(txtSheaveToEnd.Text) Then txtSheaveToEnd.Text = 0

        If CDbl(txtSheaveToEnd.Text) <> clsSizing.SheaveToEndDistance Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtSheaveToEndS1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSheaveToEndS1.Validating
        If Not IsNumeric(txtSheaveToEndS1.Text) Then txtSheaveToEndS1.Text = 0

        If CDbl(txtSheaveToEndS1.Text) <> clsSizing.SheaveToEndDistance Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtSheaveToEndS2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSheaveToEndS2.Validating
        If Not IsNumeric(txtSheaveToEndS2.Text) Then txtSheaveToEndS2.Text = 0

        If CDbl(txtSheaveToEndS2.Text) <> clsSizing2.SheaveToEndDistance Then btnRecalc.Text = "*Recalc*"
    End Sub

    ''' <summary>
    ''' CInt rounds the text, so "12.6" gives 13. Out-of-range values leave the trackbar where it
    ''' was. Setting Value can raise tbarSpeed_ValueChanged, which writes the rounded integer back
    ''' into txtSpeed and may flag a recalc.
    ''' </summary>
    Private Sub txtSpeed_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpeed.GotFocus
        If CInt(txtSpeed.Text) >= tbarSpeed.Minimum And CInt(txtSpeed.Text) <= tbarSpeed.Maximum Then
            tbarSpeed.Value = CInt(txtSpeed.Text)
        End If
        tbarSpeed.Visible = True
    End Sub

    ''' <summary>
    ''' Any key hides the trackbar, so typing takes over from dragging.
    ''' </summary>
    Private Sub txtSpeed_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSpeed.KeyDown
        tbarSpeed.Visible = False
    End Sub

    ''' <summary>
    ''' The trackbar stays visible when focus has moved onto it, so the user can still drag it after
    ''' leaving the text box.
    ''' </summary>
    Private Sub txtSpeed_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpeed.LostFocus
        If tbarSpeed.Focused = False Then
            tbarSpeed.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same coercion and comparison as the other fields, against clsSizing.Speed.
    ''' </summary>
    Private Sub txtSpeed_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSpeed.Validating
        If Not IsNumeric(txtSpeed.Text) Then txtSpeed.Text = 0

        If CDbl(txtSpeed.Text) <> clsSizing.Speed Then btnRecalc.Text = "*Recalc*"
    End Sub

#End Region

    ''' <summary>
    ''' Only a committed user selection raises this event, so setting the combo from code does not
    ''' flag a recalc here.
    ''' </summary>
    Private Sub cboPortAngle_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPortAngle.SelectionChangeCommitted
        If cboPortAngle.SelectedValue <> clsSizing.PortAngle Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub cboPortAngleS1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPortAngleS1.SelectionChangeCommitted
        If cboPortAngleS1.SelectedValue <> clsSizing.PortAngle Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub cboPortAngleS2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPortAngleS2.SelectionChangeCommitted
        If cboPortAngleS2.SelectedValue <> clsSizing2.PortAngle Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub cboDriveSide_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDriveSide.SelectionChangeCommitted
        If cboDriveSide.SelectedValue <> clsSizing.BeltDriveSide Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub cboDriveSideS1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDriveSideS1.SelectionChangeCommitted
        If cboDriveSideS1.SelectedValue <> clsSizing.BeltDriveSide Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub cboDriveSideS2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDriveSideS2.SelectionChangeCommitted
        If cboDriveSideS2.SelectedValue <> clsSizing2.BeltDriveSide Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtAlternateDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlternateDescription.TextChanged

    End Sub

    Private Sub txtAlternateDescription_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAlternateDescription.Validating

    End Sub

    ''' <summary>
    ''' Checking the box enables gas analysis and makes specific gravity, MW and K read-only.
    ''' Unchecking looks up gases for the current SizingID through the shared clsSizingGases. If
    ''' none exist, the fields are simply unlocked. If some exist, the user must confirm. Yes
    ''' deletes them, unlocks the fields, and zeroes saturation and WetGas. No puts the box back to
    ''' checked.
    ''' </summary>
    Private Sub chkGasesEntered_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGasesEntered.CheckedChanged
        If chkGasesEntered.Checked Then
            btnGasAnalysisSingle.Enabled = True
            txtSpecificGravity.ReadOnly = True
            txtMW.ReadOnly = True
            txtKValue.ReadOnly = True
        Else
            ' The record set is reloaded on every uncheck, so EOF reflects the gases stored for
            ' this SizingID at that moment.
            clsSizingGases.RetrieveAllGasBySizingSequence(clsSizing.SizingID)
            If Not clsSizingGases.EOF Then
                If MessageBox.Show("This will delete any gases you have entered, are you sure?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    Dim clsA As New clstblSizingGases
                    clsA.DeleteGasesBySizing(clsSizing.SizingID)
                    btnGasAnalysisSingle.Enabled = False
                    txtSpecificGravity.ReadOnly = False
                    txtMW.ReadOnly = False
                    txtKValue.ReadOnly = False
                    txtPctSaturation.Text = "0"
                    clsSizing.WetGas = 0
                Else
                    ' Setting Checked re-enters this handler through its checked branch, which
                    ' re-enables btnGasAnalysisSingle. The ReadOnly lines that follow repeat what
                    ' that branch already set.
                    chkGasesEntered.Checked = True
                    txtSpecificGravity.ReadOnly = True
                    txtMW.ReadOnly = True
                    txtKValue.ReadOnly = True
                End If
            Else
                btnGasAnalysisSingle.Enabled = False
                txtSpecificGravity.ReadOnly = False
                txtMW.ReadOnly = False
                txtKValue.ReadOnly = False
            End If
        End If
    End Sub

#Region "Sizing Page"

#Region "Validating"

    ''' <summary>
    ''' Same coercion and comparison as txtSpeed, against clsSizing.Speed.
    ''' </summary>
    Private Sub txtSpeedS1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSpeedS1.Validating
        If Not IsNumeric(txtSpeedS1.Text) Then txtSpeedS1.Text = 0

        If CDbl(txtSpeedS1.Text) <> clsSizing.Speed Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub txtSpeedS2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSpeedS2.Validating
        If Not IsNumeric(txtSpeedS2.Text) Then txtSpeedS2.Text = 0

        If CDbl(txtSpeedS2.Text) <> clsSizing2.Speed Then btnRecalc.Text = "*Recalc*"
    End Sub

#End Region

    ''' <summary>
    ''' This is the 2c copy of the handler above, with its own button and fields. It still looks up
    ''' and deletes gases by clsSizing.SizingID and clears clsSizing.WetGas, the same ones the
    ''' single-stage checkbox uses.
    ''' </summary>
    Private Sub chkGasesEntered2c_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGasesEntered2c.CheckedChanged
        If chkGasesEntered2c.Checked Then
            btnGasAnalysis2.Enabled = True
            txtSpecificGravity2c.ReadOnly = True
            txtMW2c.ReadOnly = True
            txtKValue2c.ReadOnly = True
        Else
            clsSizingGases.RetrieveAllGasBySizingSequence(clsSizing.SizingID)
            If Not clsSizingGases.EOF Then
                If MessageBox.Show("This will delete any gases you have entered, are you sure?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    Dim clsA As New clstblSizingGases
                    clsA.DeleteGasesBySizing(clsSizing.SizingID)
                    btnGasAnalysis2.Enabled = False
                    txtSpecificGravity2c.ReadOnly = False
                    txtMW2c.ReadOnly = False
                    txtKValue2c.ReadOnly = False
                    txtPctSaturation2c.Text = "0"
                    clsSizing.WetGas = 0
                Else
                    ' Re-checking runs this handler again through its checked branch, which
                    ' re-enables btnGasAnalysis2.
                    chkGasesEntered2c.Checked = True
                    txtSpecificGravity2c.ReadOnly = True
                    txtMW2c.ReadOnly = True
                    txtKValue2c.ReadOnly = True
                End If
            Else
                btnGasAnalysis2.Enabled = False
                txtSpecificGravity2c.ReadOnly = False
                txtMW2c.ReadOnly = False
                txtKValue2c.ReadOnly = False
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The trackbar stays up while the text box has focus and is hidden once both the mouse and the
    ''' focus are elsewhere.
    ''' </summary>
    Private Sub tbarSpeed_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbarSpeed.MouseLeave
        If txtSpeed.Focused = False Then tbarSpeed.Visible = False
    End Sub

    ''' <summary>
    ''' This also runs when txtSpeed_GotFocus sets Value. The integer is written into the text, then
    ''' compared with the stored speed.
    ''' </summary>
    Private Sub tbarSpeed_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbarSpeed.ValueChanged
        txtSpeed.Text = tbarSpeed.Value
        If CDbl(txtSpeed.Text) <> clsSizing.Speed Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub tbarSpeedS1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbarSpeedS1.MouseLeave
        If txtSpeedS1.Focused = False Then tbarSpeedS1.Visible = False
    End Sub

    Private Sub tbarSpeedS2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbarSpeedS2.MouseLeave
        If txtSpeedS2.Focused = False Then tbarSpeedS2.Visible = False
    End Sub

    ''' <summary>
    ''' The S1 and S2 trackbars feed their own text boxes, and S2 compares with clsSizing2.
    ''' </summary>
    Private Sub tbarSpeedS1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbarSpeedS1.ValueChanged
        txtSpeedS1.Text = tbarSpeedS1.Value
        If CDbl(txtSpeedS1.Text) <> clsSizing.Speed Then btnRecalc.Text = "*Recalc*"
    End Sub

    Private Sub tbarSpeedS2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbarSpeedS2.ValueChanged
        txtSpeedS2.Text = tbarSpeedS2.Value
        If CDbl(txtSpeedS2.Text) <> clsSizing2.Speed Then btnRecalc.Text = "*Recalc*"
    End Sub

    ''' <summary>
    ''' This reads the item's Checked state as it stands when Click runs and stores it in the global
    ''' gAdminH2Warning as the string "On" or "Off".
    ''' </summary>
    Private Sub H2WarningToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles H2WarningToolStripMenuItem.Click
        If H2WarningToolStripMenuItem.Checked Then gAdminH2Warning = "On" Else gAdminH2Warning = "Off"
    End Sub

    ''' <summary>
    ''' The four language items act as a radio group: each click checks its own item and clears the
    ''' other three. These handlers do nothing beyond that.
    ''' </summary>
    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        EnglishToolStripMenuItem.Checked = True
        SpanishToolStripMenuItem.Checked = False
        RussianToolStripMenuItem.Checked = False
        ChineseToolStripMenuItem.Checked = False
    End Sub

    Private Sub RussianToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RussianToolStripMenuItem.Click
        EnglishToolStripMenuItem.Checked = False
        SpanishToolStripMenuItem.Checked = False
        RussianToolStripMenuItem.Checked = True
        ChineseToolStripMenuItem.Checked = False
    End Sub

    Private Sub SpanishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpanishToolStripMenuItem.Click
        EnglishToolStripMenuItem.Checked = False
        SpanishToolStripMenuItem.Checked = True
        RussianToolStripMenuItem.Checked = False
        ChineseToolStripMenuItem.Checked = False
    End Sub

    Private Sub ChineseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChineseToolStripMenuItem.Click
        ChineseToolStripMenuItem.Checked = True
        SpanishToolStripMenuItem.Checked = False
        RussianToolStripMenuItem.Checked = False
        EnglishToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' Both picture buttons open a new frmViewPics modally. ShowDialog blocks until it closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPic.Click
        Dim frmA As New frmViewPics
        frmA.ShowDialog()
    End Sub

    Private Sub btnPic2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPic2.Click
        Dim frmA As New frmViewPics
        frmA.ShowDialog()
    End Sub

    ''' <summary>
    ''' The threshold depends on the unit combo: 350 for value 1 and 176.6 for value 2. The test is
    ''' strictly greater, so exactly 350 stays black. With unit 2, "180" turns red, while with unit
    ''' 1 the same text stays black. Any other unit value leaves the colour unchanged. The label
    ''' text must convert with CDec.
    ''' </summary>
    Private Sub lblDischargeTemp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDischargeTemp.TextChanged
        Select Case cboDischargeTempUOM.SelectedValue
            Case 1
                If CDec(lblDischargeTemp.Text) > 350 Then
                    lblDischargeTemp.ForeColor = Color.Red
                Else
                    lblDischargeTemp.ForeColor = Color.Black
                End If
            Case 2
                If CDec(lblDischargeTemp.Text) > 176.6 Then
                    lblDischargeTemp.ForeColor = Color.Red
                Else
                    lblDischargeTemp.ForeColor = Color.Black
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Same rule as the discharge temperature label, keyed on the second-stage unit combo.
    ''' </summary>
    Private Sub lblSecondStageDischgTemp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSecondStageDischgTemp.TextChanged
        Select Case cboSecondStageDischgTempUOM2c.SelectedValue
            Case 1
                If CDec(lblSecondStageDischgTemp.Text) > 350 Then
                    lblSecondStageDischgTemp.ForeColor = Color.Red
                Else
                    lblSecondStageDischgTemp.ForeColor = Color.Black
                End If
            Case 2
                If CDec(lblSecondStageDischgTemp.Text) > 176.6 Then
                    lblSecondStageDischgTemp.ForeColor = Color.Red
                Else
                    lblSecondStageDischgTemp.ForeColor = Color.Black
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Same rule, keyed on the S1 unit combo.
    ''' </summary>
    Private Sub lblDischgTempS1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDischgTempS1.TextChanged
        Select Case cboDischgTempUOMS1.SelectedValue
            Case 1
                If CDec(lblDischgTempS1.Text) > 350 Then
                    lblDischgTempS1.ForeColor = Color.Red
                Else
                    lblDischgTempS1.ForeColor = Color.Black
                End If
            Case 2
                If CDec(lblDischgTempS1.Text) > 176.6 Then
                    lblDischgTempS1.ForeColor = Color.Red
                Else
                    lblDischgTempS1.ForeColor = Color.Black
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Same rule, keyed on the S2 unit combo.
    ''' </summary>
    Private Sub lblDischgTempS2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDischgTempS2.TextChanged
        Select Case cboDischgTempUOMS2.SelectedValue
            Case 1
                If CDec(lblDischgTempS2.Text) > 350 Then
                    lblDischgTempS2.ForeColor = Color.Red
                Else
                    lblDischgTempS2.ForeColor = Color.Black
                End If
            Case 2
                If CDec(lblDischgTempS2.Text) > 176.6 Then
                    lblDischgTempS2.ForeColor = Color.Red
                Else
                    lblDischgTempS2.ForeColor = Color.Black
                End If
        End Select
    End Sub

    Private Sub GroupBox8_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox8.Enter

    End Sub

    ''' <summary>
    ''' Compares the committed selection with clsSizing.CoolingMediaUOM and only flags the recalc
    ''' button.
    ''' </summary>
    Private Sub cboCoolingMedia_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingMedia.SelectionChangeCommitted
        If cboCoolingMedia.SelectedValue <> clsSizing.CoolingMediaUOM Then btnRecalc.Text = "*Recalc*"

    End Sub

    ''' <summary>
    ''' Compares the raw number with clsSizing.CoolingWaterTemp and ignores which unit the combo
    ''' currently shows.
    ''' </summary>
    Private Sub txtCoolingWaterTempOut2c_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCoolingWaterTempOut2c.Validating
        If Not IsNumeric(txtCoolingWaterTempOut2c.Text) Then txtCoolingWaterTempOut2c.Text = 0

        If CDbl(txtCoolingWaterTempOut2c.Text) <> clsSizing.CoolingWaterTemp Then btnRecalc.Text = "*Recalc*"
    End Sub

    ''' <summary>
    ''' Recording the unit here tells the commit handler which unit the text is currently in, so it
    ''' can convert from it.
    ''' </summary>
    Private Sub cboCoolingWaterTempOutUOM2c_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterTempOutUOM2c.Enter
        intOldCoolingWaterTempOutUOM = cboCoolingWaterTempOutUOM2c.SelectedValue
    End Sub

    ''' <summary>
    ''' When ComboTextSelect returns True, the commit handler runs directly. It passes Nothing for
    ''' sender and e, which that handler never reads.
    ''' </summary>
    Private Sub cboCoolingWaterTempOutUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterTempOutUOM2c.LostFocus
        If ComboTextSelect(cboCoolingWaterTempOutUOM2c) Then cboCoolingWaterTempOutUOM2c_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' With no selection the temperature is reset to 0. Otherwise the text is converted from the
    ''' recorded unit to the newly selected one and rounded to one decimal. If the recorded unit is
    ''' 0 or less, for example when no unit was recorded on Enter, the text is left unchanged and
    ''' the recorded unit is not updated.
    ''' </summary>
    Private Sub cboCoolingWaterTempOutUOM2c_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCoolingWaterTempOutUOM2c.SelectionChangeCommitted
        If cboCoolingWaterTempOutUOM2c.SelectedIndex = -1 Then
            txtCoolingWaterTempOut2c.Text = 0
        Else
            If intOldCoolingWaterTempOutUOM > 0 Then
                'convert to new uom
                txtCoolingWaterTempOut2c.Text = RoundIt(TemperatureConvert(txtCoolingWaterTempOut2c.Text, intOldCoolingWaterTempOutUOM, cboCoolingWaterTempOutUOM2c.SelectedValue), 1)
                ' Enter fires only when focus arrives, so the unit is updated here. Otherwise a
                ' second change made without leaving the combo, such as 1 to 2 and then 2 to 1,
                ' would convert from unit 1 both times.
                intOldCoolingWaterTempOutUOM = cboCoolingWaterTempOutUOM2c.SelectedValue
            End If
        End If
    End Sub

#End Region

End Class
