' Prints the power-curve report for the current sizing and handles edits and lock buttons on the
' sizing form. PrintCurveReport reads the curve rows and adds unit-label columns resolved from
' lookup tables. It moves alternate points into warning columns and passes the table to the
' Crystal report for the checked language menu item. Validating and CheckedChanged handlers check
' entries, and set btnRecalc's caption to "*Recalc*" when a value differs from what clsSizing or
' clsSizing2 holds. The lock buttons use a control's DarkGray back colour as the lock state and
' mirror it into the ModelLocked, SpeedLocked and PortAngleLocked flags, so the colour and the
' flag must be changed together.
Option Explicit On
Option Strict Off

Imports SelbeBex.GardeLia.TelvirexDataCache
Imports SelbeBex.GardeLia
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math

Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception from reading, labelling or reporting ends up in the Catch, which only shows
    ''' its message, so a failure leaves no report and the user sees just that text.
    ''' </summary>
    Private Sub PrintCurveReport()

        Try

            Dim tblPowerCurve As DataTable

            ' Stage 0 reads the single-stage curve rows; any other Stage value reads the two-stage
            ' set. Both calls pass 0 as the second argument.
            If clsSizing.Stage = 0 Then
                tblPowerCurve = clsSizingCurve.RetrieveDTBySizing(clsSizing.SizingID, 0)
            Else
                tblPowerCurve = clsSizingCurve.RetrieveDTBySizing2Stage(clsSizing.SizingID, 0)
            End If

            ' this change is for TelviRex
            tblPowerCurve.Columns.Add("P1UOM")
            ' These label columns are not in the retrieved table; they are added empty and filled
            ' per row in the loop below, so a row with no matching lookup ID keeps DBNull in that
            ' label.
            tblPowerCurve.Columns.Add("P2UOM")
            tblPowerCurve.Columns.Add("T1UOM")
            tblPowerCurve.Columns.Add("ElevUOM")
            tblPowerCurve.Columns.Add("APUOM")
            tblPowerCurve.Columns.Add("CWUOM")
            tblPowerCurve.Columns.Add("FlowUOM")
            tblPowerCurve.Columns.Add("PowerUOM")

            ' Typed as Decimal so they can take the Power and Volume values moved out of alternate
            ' rows further down.
            tblPowerCurve.Columns.Add("WarningPower", GetType(Decimal))
            tblPowerCurve.Columns.Add("WarningVolume", GetType(Decimal))

            ' Each lookup table is fetched once, and then scanned in full for every curve row, so
            ' the work grows as curve rows times lookup rows.
            Dim dtPUOM As DataTable = GetPressureUOMDT()
            Dim dtTempUOM As DataTable = GetTempuratureUOMDT()
            Dim dtVolUOM As DataTable = GetVolumeUOMDT()
            Dim dtHPUOM As DataTable = GetHPUOMDT()

            For Each drP As DataRow In tblPowerCurve.Rows

                ' One pass over the pressure units fills three labels, inlet, discharge and
                ' atmospheric, by matching each unit ID column against the lookup ID.
                For Each drPUOM As DataRow In dtPUOM.Rows

                    If drP("InletpresUOM") = drPUOM("ID") Then
                        drP("P1UOM") = drPUOM("UOM")
                        ' A pressure type of 1 appends "A" to the unit text; any other value
                        ' appends "G". A unit text of PSI with type 1 becomes PSIA, and with type
                        ' 2 it becomes PSIG.
                        If drP("InletPresType") = 1 Then
                            drP("P1UOM") &= "A"
                        Else
                            drP("P1UOM") &= "G"
                        End If
                    End If

                    If drP("DischgpresUOM") = drPUOM("ID") Then
                        drP("P2UOM") = drPUOM("UOM")
                        If drP("DischgPresType") = 1 Then
                            drP("P2UOM") &= "A"
                        Else
                            drP("P2UOM") &= "G"
                        End If
                    End If

                    ' The atmospheric label takes the unit text alone, with no A or G suffix.
                    If drP("AtmPresUOM") = drPUOM("ID") Then
                        drP("APUOM") = drPUOM("UOM")
                    End If
                Next

                ' Inlet and cooling-water temperatures share the same temperature lookup and are
                ' matched in the same loop.
                For Each drT As DataRow In dtTempUOM.Rows

                    If drT("ID") = drP("InletTempUOM") Then
                        drP("T1UOM") = drT("UOM")
                    End If

                    If drT("ID") = drP("CoolingWaterTempUOM") Then
                        drP("CWUOM") = drT("UOM")
                    End If

                Next

                ' Elevation units are not looked up. A value of 1 gives Feet and every other value
                ' gives Meters.
                If drP("ElevationUOM") = 1 Then
                    drP("ElevUOM") = "Feet"
                Else
                    drP("ElevUOM") = "Meters"
                End If

                For Each drHP As DataRow In dtHPUOM.Rows

                    If drHP("ID") = drP("RequiredHPUOM") Then
                        drP("PowerUOM") = drHP("UOM")
                    End If

                Next

                For Each drV As DataRow In dtVolUOM.Rows
                    If drV("ID") = drP("ActInletVolumeUOM") Then
                        drP("FlowUOM") = drV("UOM")
                    End If
                Next

                ' For alternate rows, Power and Volume are copied into the warning columns and
                ' then set to DBNull. The report therefore gets these points only through
                ' WarningPower and WarningVolume.
                If drP("Alternate") = 1 Then
                    drP("WarningPower") = drP("Power")
                    drP("Power") = DBNull.Value
                    drP("WarningVolume") = drP("Volume")
                    drP("Volume") = DBNull.Value
                End If

            Next

            tblPowerCurve.AcceptChanges()        'To make sure the modification done to the datatable is declared as the "original status"

            Dim crReport As CrystalDecisions.CrystalReports.Engine.ReportClass
            ' The menu items are tested in the order English, Spanish, Russian, Chinese, and the
            ' first checked one picks the report class.
            If Me.EnglishToolStripMenuItem.Checked Then
                crReport = New FlowCurve
            ElseIf Me.SpanishToolStripMenuItem.Checked Then
                crReport = New FlowCurveSpanish
            ElseIf Me.RussianToolStripMenuItem.Checked Then
                crReport = New FlowCurveRussian
            ElseIf Me.ChineseToolStripMenuItem.Checked Then
                crReport = New FlowCurveChinese
            End If

            ' The labelled table is handed over under the name "PowerCurve". The other name/table
            ' pairs are empty strings and Nothing, and the last argument is "Preview".
            GenerateCrystalReports(crReport, "PowerCurve", tblPowerCurve, "", Nothing, "", Nothing, "", Nothing, "Preview")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only after it has saved the sizing and called CToolStripMenuItem_Click to
    ''' change configuration. It returns False when the ratio is within the limit or the user
    ''' declines.
    ''' </summary>
    Private Function CheckPressureRatio() As Boolean
        Dim inPres As Double
        Dim outPres As Double

        ' Both pressures are converted to unit 1 so the ratio is unit-free. CDbl throws on
        ' non-numeric text, and no handler here catches it, so the caller gets the exception.
        inPres = PressureConvert(CDbl(txtInletPressure.Text), Me.cboInletPressureUOM.SelectedValue, 1)
        outPres = PressureConvert(CDbl(txtDischgPressure.Text), Me.cboDischgPressureUOM.SelectedValue, 1)

        ' Only entries marked as gauge are passed through PresTypeConvert with the atmospheric
        ' pressure and its unit. This brings them onto the same basis as curAtmPsia before the
        ' comparisons.
        If Me.rdoInletPressureGauge.Checked Then
            inPres = PresTypeConvert(inPres, 1, 2, 1, Me.txtAtmPressure.Text, Me.cboAtmPressureUOM.SelectedValue)
        End If

        If Me.rdoDischgPressureGauge.Checked Then
            outPres = PresTypeConvert(outPres, 1, 2, 1, Me.txtAtmPressure.Text, Me.cboAtmPressureUOM.SelectedValue)
        End If

        Dim curAtmPsia As Double = PressureConvert(txtAtmPressure.Text, Me.cboAtmPressureUOM.SelectedValue, 1)
        Dim confirmResult As Boolean
        ' Vacuum case: inlet more than 5 below atmospheric and discharge less than 5 above it.
        ' With an atmosphere of 14.7, inlet 1.5 and discharge 17 qualify, and 17 / 1.5 is about
        ' 11.33, which exceeds 11.1. An inlet of 0 with a positive discharge gives an infinite
        ' ratio, which also exceeds the limit.
        If inPres < curAtmPsia - 5 And outPres < curAtmPsia + 5 Then
            If outPres / inPres > 11.1 Then
                ' The message appears unless the drive is already drive-thru with stage 1 as the
                ' drive-thru stage. In every case where the ratio is exceeded, the conversion
                ' below still runs without asking.
                If Not (clsSizing.MultiStageDrive = 1) Then
                    MessageBox.Show("Under these vacuum conditions, Multi-Stage Drive must be set to drive-thru and Stage 1 must be the drive-thru stage.")
                ElseIf clsSizing.MultiStageDrive = 1 And Not (clsSizing.DriveThruStage = 1) Then
                    MessageBox.Show("Under these vacuum conditions, Multi-Stage Drive must be set to drive-thru and Stage 1 must be the drive-thru stage.")
                End If
                ' The sizing is saved before the menu handler is called directly with Nothing
                ' arguments. The drive-thru radios are set afterwards, so the new configuration
                ' ends up drive-thru with stage 1 driving.
                SaveSizing()
                CToolStripMenuItem_Click(Nothing, Nothing)
                rdoDriveThru2c.Checked = True
                rdoDriveThruStage12c.Checked = True
                Return True
            End If
        Else
            ' Outside vacuum conditions the limit is 7.1. For example, inlet 15 and discharge 110
            ' gives about 7.33, so the user is asked.
            If outPres / inPres > 7.1 Then
                ' Answering No returns False with nothing saved or changed.
                confirmResult = MessageBox.Show("The entered operating conditions exceed the limits of a single stage TelviRex compressor, do you want to convert to a 2 stage configuration?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
                If confirmResult Then
                    SaveSizing()
                    CToolStripMenuItem_Click(Nothing, Nothing)
                    Return True
                Else
                    Return False
                End If
            End If
        End If

        ' Reached when the ratio is within the limit for its branch, including the vacuum branch
        ' at or below 11.1.
        Return False
    End Function

    ''' <summary>
    ''' This handler and the next keep the two temperature boxes equal whichever one is edited.
    ''' Setting Text does not raise Validated, so the pair does not loop.
    ''' </summary>
    Private Sub txtICDischgTemp2c_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtICDischgTemp2c.Validated
        txtInletTempS2.Text = txtICDischgTemp2c.Text
    End Sub

    Private Sub txtInletTempS2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInletTempS2.Validated
        txtICDischgTemp2c.Text = txtInletTempS2.Text
    End Sub

    ''' <summary>
    ''' Hides the sheave, hub and drive-side fields when direct drive is chosen and shows them
    ''' otherwise. Recalc is flagged when the choice differs from the stored DriveType: it is
    ''' flagged when direct drive is checked and DriveType is not 1, or when it is unchecked and
    ''' DriveType is 1, so a DriveType of 1 matches the direct-drive choice.
    ''' </summary>
    Private Sub rdoDirectDriveS1_CheckedChanged(sender As Object, e As EventArgs) Handles rdoDirectDriveS1.CheckedChanged
        If rdoDirectDriveS1.Checked Then
            txtSheaveDiameterS1.Visible = False
            lblSheaveDiameterUOMS1.Visible = False
            txtHubWidthS1.Visible = False
            lblHubWidthUOMS1.Visible = False
            cboDriveSideS1.Visible = False
            txtSheaveToEndS1.Visible = False
            lblSheaveToEndUOMS1.Visible = False
            If clsSizing.DriveType <> 1 Then btnRecalc.Text = "*Recalc*"
        Else
            txtSheaveDiameterS1.Visible = True
            lblSheaveDiameterUOMS1.Visible = True
            txtHubWidthS1.Visible = True
            lblHubWidthUOMS1.Visible = True
            cboDriveSideS1.Visible = True
            lblSheaveToEnd2Stage.Visible = True
            txtSheaveToEndS1.Visible = True
            lblSheaveToEndUOMS1.Visible = True
            If clsSizing.DriveType = 1 Then btnRecalc.Text = "*Recalc*"
        End If
    End Sub

    ''' <summary>
    ''' Stage 2 counterpart of the handler above; it compares against clsSizing2.DriveType.
    ''' </summary>
    Private Sub rdoDirectDriveS2_CheckedChanged(sender As Object, e As EventArgs) Handles rdoDirectDriveS2.CheckedChanged
        If rdoDirectDriveS2.Checked Then
            txtSheaveDiameterS2.Visible = False
            lblSheaveDiameterUOMS2.Visible = False
            txtHubWidthS2.Visible = False
            lblHubWidthUOMS2.Visible = False
            cboDriveSideS2.Visible = False
            txtSheaveToEndS2.Visible = False
            lblSheaveToEndUOMS2.Visible = False
            If clsSizing2.DriveType <> 1 Then btnRecalc.Text = "*Recalc*"
        Else
            txtSheaveDiameterS2.Visible = True
            lblSheaveDiameterUOMS2.Visible = True
            txtHubWidthS2.Visible = True
            lblHubWidthUOMS2.Visible = True
            cboDriveSideS2.Visible = True
            txtSheaveToEndS2.Visible = True
            lblSheaveToEndUOMS2.Visible = True
            If clsSizing2.DriveType = 1 Then btnRecalc.Text = "*Recalc*"
        End If
    End Sub

    ''' <summary>
    ''' Non-numeric text, including an empty box, is replaced with 0 rather than rejected. A
    ''' negative number cancels validation, which keeps focus in the box.
    ''' </summary>
    Private Sub txtPctSaturation_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtPctSaturation.Validating
        If IsNumeric(txtPctSaturation.Text) Then
            If CDbl(txtPctSaturation.Text) < 0.0 Then
                MessageBox.Show("Pct Saturation cannot be less than zero.")
                e.Cancel = True
            End If
        Else
            txtPctSaturation.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' An empty or non-numeric entry becomes 0. The comparison with clsSizing.Volume still runs
    ''' after a negative entry, so Recalc can be flagged even when validation is cancelled.
    ''' </summary>
    Private Sub txtVolume_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtVolume.Validating
        If IsNumeric(txtVolume.Text) Then
            If CDbl(txtVolume.Text) < 0.0 Then
                MessageBox.Show("Required flow rate cannot be less than zero.")
                e.Cancel = True
            End If
        Else
            txtVolume.Text = 0
        End If
        If CDbl(txtVolume.Text) <> clsSizing.Volume Then
            btnRecalc.Text = "*Recalc*"
        End If
    End Sub

    ''' <summary>
    ''' Same checks for the two-stage volume box, also compared against clsSizing.Volume.
    ''' </summary>
    Private Sub txtVolume2c_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtVolume2c.Validating
        If IsNumeric(txtVolume2c.Text) Then
            If CDbl(txtVolume2c.Text) < 0.0 Then
                MessageBox.Show("Required flow rate cannot be less than zero.")
                e.Cancel = True
            End If
        Else
            txtVolume2c.Text = 0
        End If
        If CDbl(txtVolume2c.Text) <> clsSizing.Volume Then
            btnRecalc.Text = "*Recalc*"
        End If
    End Sub

    ''' <summary>
    ''' An empty box passes without checks and without flagging Recalc. A unit value of 1 or less
    ''' uses the foot limit of -500; any larger value uses the metre limit of -152. For example,
    ''' -600 in feet or -200 in metres cancels.
    ''' </summary>
    Private Sub txtElevation_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtElevation.Validating
        If txtElevation.Text = "" Then Exit Sub
        If IsNumeric(txtElevation.Text) Then
            If cboElevationUOM.SelectedValue <= 1 Then
                If CDec(txtElevation.Text) < -500D Then
                    MessageBox.Show("Elevation cannot be below -500 ft.")
                    e.Cancel = True
                End If
            Else
                If CDec(txtElevation.Text) < -152D Then
                    MessageBox.Show("Elevation cannot be below -152 meters.")
                    e.Cancel = True
                End If
            End If
        Else
            MessageBox.Show("Elevation must be numeric.")
            e.Cancel = True
        End If
        ' Recalc is considered only once the entry has passed, so the CDbl below never sees
        ' non-numeric text.
        If Not e.Cancel Then
            If CDbl(txtElevation.Text) <> clsSizing.Elevation Then
                btnRecalc.Text = "*Recalc*"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Two-stage copy of the elevation check using Double limits; it still compares against
    ''' clsSizing.Elevation.
    ''' </summary>
    Private Sub txtElevation2c_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtElevation2c.Validating
        If txtElevation2c.Text = "" Then Exit Sub
        If IsNumeric(txtElevation2c.Text) Then
            If cboElevationUOM2c.SelectedValue <= 1 Then
                If CDbl(txtElevation2c.Text) < -500.0 Then
                    MessageBox.Show("Elevation cannot be below -500 ft.")
                    e.Cancel = True
                End If
            Else
                If CDbl(txtElevation2c.Text) < -152.0 Then
                    MessageBox.Show("Elevation cannot be below -152 meters.")
                    e.Cancel = True
                End If
            End If
        Else
            MessageBox.Show("Elevation must be numeric.")
            e.Cancel = True
        End If
        If Not e.Cancel Then
            If CDbl(txtElevation2c.Text) <> clsSizing.Elevation Then
                btnRecalc.Text = "*Recalc*"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Locking the model sets only the model flag. Unlocking it also clears the speed and
    ''' port-angle locks and colours, so neither stays locked without the model, which
    ''' btnSpeed_Click and btnPortAngle_Click require.
    ''' </summary>
    Private Sub btnModel_Click(sender As Object, e As EventArgs) Handles btnModel.Click
        If cboModel.BackColor <> Color.DarkGray Then
            cboModel.BackColor = Color.DarkGray
            cboModel.ForeColor = Color.White
            clsSizing.ModelLocked = 1
        Else
            cboModel.BackColor = Color.White
            cboModel.ForeColor = Color.Black
            clsSizing.ModelLocked = 0
            txtSpeed.BackColor = Color.White
            txtSpeed.ForeColor = Color.Black
            clsSizing.SpeedLocked = 0
            cboPortAngle.BackColor = Color.White
            cboPortAngle.ForeColor = Color.Black
            clsSizing.PortAngleLocked = 0
        End If
    End Sub

    ''' <summary>
    ''' Speed can be locked only while cboModel shows the DarkGray lock colour. Unlocking speed has
    ''' no such check.
    ''' </summary>
    Private Sub btnSpeed_Click(sender As Object, e As EventArgs) Handles btnSpeed.Click
        If txtSpeed.BackColor <> Color.DarkGray Then
            If cboModel.BackColor <> Color.DarkGray Then
                MessageBox.Show("Cannot lock speed without Model being locked.")
                Exit Sub
            End If
            txtSpeed.BackColor = Color.DarkGray
            txtSpeed.ForeColor = Color.White
            clsSizing.SpeedLocked = 1
        Else
            txtSpeed.BackColor = Color.White
            txtSpeed.ForeColor = Color.Black
            clsSizing.SpeedLocked = 0
        End If
    End Sub

    ''' <summary>
    ''' Same rule as speed: port angle locks only while the model is locked.
    ''' </summary>
    Private Sub btnPortAngle_Click(sender As Object, e As EventArgs) Handles btnPortAngle.Click
        If cboPortAngle.BackColor <> Color.DarkGray Then
            If cboModel.BackColor <> Color.DarkGray Then
                MessageBox.Show("Cannot lock port angle without Model being locked.")
                Exit Sub
            End If
            cboPortAngle.BackColor = Color.DarkGray
            cboPortAngle.ForeColor = Color.White
            clsSizing.PortAngleLocked = 1
        Else
            cboPortAngle.BackColor = Color.White
            cboPortAngle.ForeColor = Color.Black
            clsSizing.PortAngleLocked = 0
        End If
    End Sub

    ''' <summary>
    ''' These LostFocus handlers exist only to call ComboTextSelect on their combo box. Both
    ''' outcomes of the If end the handler, so only the call's own effect matters.
    ''' </summary>
    Private Sub cboDriveSide_LostFocus(sender As Object, e As System.EventArgs) Handles cboDriveSide.LostFocus
        If ComboTextSelect(cboDriveSide) Then Exit Sub
    End Sub

    Private Sub cboDriveSideS1_LostFocus(sender As Object, e As System.EventArgs) Handles cboDriveSideS1.LostFocus
        If ComboTextSelect(cboDriveSideS1) Then Exit Sub
    End Sub

    Private Sub cboDriveSideS2_LostFocus(sender As Object, e As System.EventArgs) Handles cboDriveSideS2.LostFocus
        If ComboTextSelect(cboDriveSideS2) Then Exit Sub
    End Sub

    Private Sub cboModel_LostFocus(sender As Object, e As System.EventArgs) Handles cboModel.LostFocus
        If ComboTextSelect(cboModel) Then Exit Sub
    End Sub

    Private Sub cboModelS1_LostFocus(sender As Object, e As System.EventArgs) Handles cboModelS1.LostFocus
        If ComboTextSelect(cboModelS1) Then Exit Sub
    End Sub

    Private Sub cboModelS2_LostFocus(sender As Object, e As System.EventArgs) Handles cboModelS2.LostFocus
        If ComboTextSelect(cboModelS2) Then Exit Sub
    End Sub

    ''' <summary>
    ''' Stage 1 model lock writes to clsSizing and mirrors the single-stage rule of clearing speed
    ''' and port angle on unlock. Any toggle, lock or unlock, flags Recalc.
    ''' </summary>
    Private Sub btnLockModel1_Click(sender As Object, e As EventArgs) Handles btnLockModel1.Click
        If cboModelS1.BackColor <> Color.DarkGray Then
            cboModelS1.BackColor = Color.DarkGray
            cboModelS1.ForeColor = Color.White
            clsSizing.ModelLocked = 1
        Else
            cboModelS1.BackColor = Color.White
            cboModelS1.ForeColor = Color.Black
            clsSizing.ModelLocked = 0
            txtSpeedS1.BackColor = Color.White
            txtSpeedS1.ForeColor = Color.Black
            clsSizing.SpeedLocked = 0
            cboPortAngleS1.BackColor = Color.White
            cboPortAngleS1.ForeColor = Color.Black
            clsSizing.PortAngleLocked = 0
        End If
        btnRecalc.Text = "*Recalc*"
    End Sub

    ''' <summary>
    ''' Stage 2 model lock, writing its flags to clsSizing2 instead.
    ''' </summary>
    Private Sub btnLockModel2_Click(sender As Object, e As EventArgs) Handles btnLockModel2.Click
        If cboModelS2.BackColor <> Color.DarkGray Then
            cboModelS2.BackColor = Color.DarkGray
            cboModelS2.ForeColor = Color.White
            clsSizing2.ModelLocked = 1
        Else
            cboModelS2.BackColor = Color.White
            cboModelS2.ForeColor = Color.Black
            clsSizing2.ModelLocked = 0
            txtSpeedS2.BackColor = Color.White
            txtSpeedS2.ForeColor = Color.Black
            clsSizing2.SpeedLocked = 0
            cboPortAngleS2.BackColor = Color.White
            cboPortAngleS2.ForeColor = Color.Black
            clsSizing2.PortAngleLocked = 0
        End If
        btnRecalc.Text = "*Recalc*"
    End Sub

    ''' <summary>
    ''' With drive-thru selected, locking or unlocking stage 1 speed applies the same state to stage
    ''' 2's box and to clsSizing2. btnLockSpeed2_Click mirrors this, so both stages keep one
    ''' speed-lock state.
    ''' </summary>
    Private Sub btnLockSpeed1_Click(sender As Object, e As EventArgs) Handles btnLockSpeed1.Click
        If txtSpeedS1.BackColor <> Color.DarkGray Then
            If cboModelS1.BackColor <> Color.DarkGray Then
                MessageBox.Show("Model must be locked to lock Speed.")
                Exit Sub
            End If
            txtSpeedS1.BackColor = Color.DarkGray
            txtSpeedS1.ForeColor = Color.White
            clsSizing.SpeedLocked = 1
            If rdoDriveThru2c.Checked Then
                txtSpeedS2.BackColor = Color.DarkGray
                txtSpeedS2.ForeColor = Color.White
                clsSizing2.SpeedLocked = 1
            End If
        Else
            txtSpeedS1.BackColor = Color.White
            txtSpeedS1.ForeColor = Color.Black
            clsSizing.SpeedLocked = 0
            If rdoDriveThru2c.Checked Then
                txtSpeedS2.BackColor = Color.White
                txtSpeedS2.ForeColor = Color.Black
                clsSizing2.SpeedLocked = 0
            End If
        End If
        btnRecalc.Text = "*Recalc*"
    End Sub

    ''' <summary>
    ''' Locking still requires stage 2's own model to be locked. The mirrored stage 1 speed lock is
    ''' set even if stage 1's model is unlocked.
    ''' </summary>
    Private Sub btnLockSpeed2_Click(sender As Object, e As EventArgs) Handles btnLockSpeed2.Click
        If txtSpeedS2.BackColor <> Color.DarkGray Then
            If cboModelS2.BackColor <> Color.DarkGray Then
                MessageBox.Show("Model must be locked to lock Speed.")
                Exit Sub
            End If
            txtSpeedS2.BackColor = Color.DarkGray
            txtSpeedS2.ForeColor = Color.White
            clsSizing2.SpeedLocked = 1
            If rdoDriveThru2c.Checked Then
                txtSpeedS1.BackColor = Color.DarkGray
                txtSpeedS1.ForeColor = Color.White
                clsSizing.SpeedLocked = 1
            End If
        Else
            txtSpeedS2.BackColor = Color.White
            txtSpeedS2.ForeColor = Color.Black
            clsSizing2.SpeedLocked = 0
            If rdoDriveThru2c.Checked Then
                txtSpeedS1.BackColor = Color.White
                txtSpeedS1.ForeColor = Color.Black
                clsSizing.SpeedLocked = 0
            End If
        End If
        btnRecalc.Text = "*Recalc*"
    End Sub


    ''' <summary>
    ''' Port angle for stage 1 has no drive-thru mirroring. Only cboPortAngleS1 and clsSizing
    ''' change, and Recalc is flagged on either toggle.
    ''' </summary>
    Private Sub btnLockPortAngle1_Click(sender As Object, e As EventArgs) Handles btnLockPortAngle1.Click
        If cboPortAngleS1.BackColor <> Color.DarkGray Then
            If cboModelS1.BackColor <> Color.DarkGray Then
                MessageBox.Show("Model must be locked to lock Port Angle.")
                Exit Sub
            End If
            cboPortAngleS1.BackColor = Color.DarkGray
            cboPortAngleS1.ForeColor = Color.White
            clsSizing.PortAngleLocked = 1
        Else
            cboPortAngleS1.BackColor = Color.White
            cboPortAngleS1.ForeColor = Color.Black
            clsSizing.PortAngleLocked = 0
        End If
        btnRecalc.Text = "*Recalc*"
    End Sub

End Class
