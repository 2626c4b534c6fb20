' Handles the sizing form's Recalc button. It checks the inputs for the current stage mode, saves
' the sizing, and runs either the single-stage calculation or the two-stage selection through the
' shared SizingCalcs globals. It then reloads the form, the lube data and the warnings, and clears
' stored curves. The calls run in a fixed order for both modes: SaveSizing, then msGatherValues,
' then StandardUnits, then the calculation, then msScatterValues, then LoadForm.
' clsSizing.SizingID and clsSizing.Stage are read throughout to pick the record and which set of
' controls applies.
Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Binds the single warnings list to the warning rows stored for the current sizing ID, showing
    ''' each row's Warning column; btnRecalc_Click calls it at the end of every run that gets past
    ''' the unit check.
    ''' </summary>
    Private Sub LoadWarnings()
        lstWarnings.DisplayMember = "Warning"
        lstWarnings.DataSource = clsSizingWarnings.RetrieveDTSizingWarnings(clsSizing.SizingID)
        lstWarnings.Refresh()
    End Sub

    ''' <summary>
    ''' Same binding as LoadWarnings, but it fills the two stage lists from two separate sizing IDs,
    ''' one per stage.
    ''' </summary>
    Private Sub LoadWarnings2Stage(ByVal argStage1 As Integer, ByVal argStage2 As Integer)
        lstWarningsS1.DisplayMember = "Warning"
        lstWarningsS1.DataSource = clsSizingWarnings.RetrieveDTSizingWarnings(argStage1)
        lstWarningsS1.Refresh()

        lstWarningsS2.DisplayMember = "Warning"
        lstWarningsS2.DataSource = clsSizingWarnings.RetrieveDTSizingWarnings(argStage2)
        lstWarningsS2.Refresh()
    End Sub
    ''' <summary>
    ''' Each early Exit Sub below leaves the form, warnings and curves exactly as they were before
    ''' the click.
    ''' </summary>
    Private Sub btnRecalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecalc.Click
        ' Validates the control that last lost focus, so the values checked and saved below come
        ' from committed edits.
        Me.Validate()
        Dim iRetVal As Short = 0
        ' Remembered because LoadForm may change the visible tab; it is restored near the end.
        Dim iSelectedTab As Integer = Me.TabControl1.SelectedIndex

        ' VerifyInputs has already shown its own message when it returns False, so nothing is
        ' saved in that case.
        If Not VerifyInputs() Then Exit Sub

        ' The pressure ratio check applies only to single-stage sizing; a True result cancels the
        ' recalc.
        If clsSizing.Stage = 0 Then
            If CheckPressureRatio() Then
                Exit Sub
            End If
        End If

        ' Reset on every run, then set only when the stored hydrogen amount is strictly over 50:
        ' an amount of 60 sets it, while 50 leaves it False.
        SizingCalcs.gbolHydrogenWarning = False

        clsSizingGases.RetrieveSizingHydrogen(clsSizing.SizingID)
        If Not clsSizingGases.EOF Then
            If clsSizingGases.GasAmount > 50 Then
                SizingCalcs.gbolHydrogenWarning = True
            End If
        End If

        btnRecalc.Text = "Recalc"

        If clsSizing.Stage = 0 Then

            ' Saving comes before gathering because msGatherValues is given the sizing ID rather
            ' than reading the controls itself.
            SaveSizing()

            SizingCalcs.msGatherValues(0, clsSizing.SizingID, False)

            ' A positive result here ends the click before any calculation, scatter or reload
            ' takes place.
            If SizingCalcs.StandardUnits() > 0 Then
                Exit Sub
            End If
            iRetVal = SizingCalcs.CalculateSizing(0, 0, 0)

            ' A positive return from CalculateSizing skips the model checks; zero or a negative
            ' value runs them.
            If iRetVal > 0 Then
            Else
                clsModels.Retrieve(SizingCalcs.gsModel)
                ' Both pressures are compared as gauge values by subtracting atmospheric pressure,
                ' e.g. 164.7 - 14.7 = 150 against a model maximum of 140 shows the message, but
                ' processing still continues.
                If CDbl(SizingCalcs.gdblDischargePressure) - SizingCalcs.gdblAtmPressure > clsModels.MaxDischgPres Then
                    System.Windows.Forms.MessageBox.Show("Discharge pressure is greater than the allowable maximum of " & clsModels.MaxDischgPres & " PSIG.", "Sizing Failed", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End If
                ' Flow UOM value 1 needs no conversion; any other selection runs the actual volume
                ' through VolumeConvert with unit code 1 and the selected code, using the gas MW,
                ' inlet temperature and inlet pressure.
                If cboVolumeUOM.SelectedValue <> 1 Then
                    'try to convert back to SCFM
                    SizingCalcs.gdblActualVolume = Conversions.VolumeConvert(SizingCalcs.gdblActualVolume, 1, cboVolumeUOM.SelectedValue, SizingCalcs.gdblMW, SizingCalcs.gdblInletTemp, SizingCalcs.gdblInletPressure)
                End If
            End If

            ' Writes the calculated values back for the single-stage case, whatever
            ' CalculateSizing returned.
            SizingCalcs.msScatterValues(0)

            ' Re-read so LoadForm shows the values just scattered rather than the values cached in
            ' memory.
            clsSizing.Retrieve(clsSizing.SizingID)
            LoadForm()

        Else
            'it's 2 stages same calcs
            SaveSizing()
            ' The two-stage gather also carries the Size As Booster choice.
            SizingCalcs.msGatherValues(1, clsSizing.SizingID, Me.rdoSizeAsBooster.Checked)

            If SizingCalcs.StandardUnits() > 0 Then
                Exit Sub
            End If

            ' A nonzero result only triggers a generic message here; the scatter and reload still
            ' run, so the failure details appear in the warnings list.
            iRetVal = SizingCalcs.Select2Stage()

            If iRetVal <> 0 Then
                System.Windows.Forms.MessageBox.Show("Sizing unsuccessful, please check warnings.")
            End If

            SizingCalcs.msScatterValues(1)
            LoadForm()
        End If

        ' Lube data is filled only when the chosen calculation returned exactly 0.
        If iRetVal = 0 Then
            PopulateLube()
        End If

        ' Reloaded so that Multiplier reflects the record after the calculation and the lube step;
        ' a value of 0 sends the user to the Lube form.
        clsSizing.Retrieve(clsSizing.SizingID)

        If clsSizing.Multiplier = 0 Then
            System.Windows.Forms.MessageBox.Show("Unable to calculate Lube requirements, please go to Lube form to select.")
        End If

        ' Runs in both modes and always binds to the current SizingID.
        LoadWarnings()

        ' The charts are hidden and the flag is raised so that the curve tab does not display a
        ' curve from the previous inputs.
        iNeedsCurveCalc = True
        Me.chtFlow.Visible = False
        Me.chtPower.Visible = False
        ' Stored curve rows of both kinds, 0 and 1, are removed only after a successful
        ' calculation; a failed run keeps the old rows.
        If iRetVal = 0 Then
            clsSizingCurve.DeleteBySizing(clsSizing.SizingID, 0) 'delete whatever we are probably doing a recalc for flow
            clsSizingCurve.DeleteBySizing(clsSizing.SizingID, 1) 'delete whatever we are probably doing a recalc for flow
        End If
        Me.TabControl1.SelectTab(iSelectedTab) 'so we don't lose where we were..
        ' If the user was on the curve tab, the tab click handler is called directly with Nothing
        ' arguments so that the curve is rebuilt at once.
        If Me.TabControl1.SelectedTab.Name = "TabCurve" Then
            TabControl1_Click(Nothing, Nothing)  'calculate a curve first
        End If
    End Sub
    ''' <summary>
    ''' Collects every failed rule into one text and shows it once, so the user sees all problems
    ''' together; Stage 0 checks the single-stage controls and any other stage value checks the 2c
    ''' controls. Every entry after the first is prefixed with a line break, so the text starts with
    ''' a blank line when Specific Gravity passes.
    ''' </summary>
    Private Function VerifyInputs() As Boolean

        Dim sReq As String = ""

        If clsSizing.Stage = 0 Then
            ' OrElse ensures the numeric comparison of the text runs only when the box is not
            ' empty; a value of 0 counts as missing.
            If txtSpecificGravity.TextLength = 0 OrElse txtSpecificGravity.Text = 0 Then
                sReq = "Specific Gravity is required."
            End If
            If txtKValue.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "K Value is required."
            End If
            If txtInletTemp.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Inlet Temperature is required."
            End If
            If txtAtmPressure.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Atmospheric Pressure is required."
            End If
            If txtInletPressure.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Inlet Pressure is required."
            End If
            If txtDischgPressure.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Discharge Pressure is required."
            End If
            If txtVolume.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Flow is required."
            Else
                'verify volume is greater than zero
                If txtVolume.Text = 0 Then
                    sReq &= System.Environment.NewLine & "Flow must be greater than zero."
                End If
            End If
            ' A SelectedIndex of -1 means no item has been chosen in that unit box.
            If cboInletPressureUOM.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Inlet Pressure UOM required."
            End If
            If cboInletTempUOM.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Inlet Tempurature UOM required."
            End If
            If cboElevationUOM.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Elevation UOM required."
            End If
            If cboAtmPressureUOM.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Atmospheric Pressure UOM required."
            End If
            If cboDischgPressureUOM.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Discharge Pressure UOM required."
            End If
            If cboCoolingWaterTempInUOM.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Cooling Water Tempurature UOM required."
            End If
            If cboVolumeUOM.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Flow UOM required."
            End If
            ' Four drive details become required only when V-Belt drive is selected.
            If rdoDriveVBelt.Checked = True Then
                If txtSheaveDiameter.TextLength = 0 Then
                    sReq &= System.Environment.NewLine & "Sheave Diameter is required when V-Belt is selected."
                End If
                If cboDriveSide.SelectedIndex = -1 Then
                    sReq &= System.Environment.NewLine & "Drive Side is required when V-Belt is selected."
                End If
                If txtHubWidth.TextLength = 0 Then
                    sReq &= System.Environment.NewLine & "Hub Width is required when V-Belt is selected."
                End If
                If txtSheaveToEnd.TextLength = 0 Then
                    sReq &= System.Environment.NewLine & "Sheave to End Distance is required when V-Belt is selected."
                End If
            End If

            ' Both temperatures default to 0 and stay there when their box is empty or the checks
            ' are skipped, and the delta checks below then use that 0.
            Dim dblCoolingWaterTempIn As Decimal = 0
            Dim dblCoolingWaterTempOut As Decimal = 0
            If cboCoolingMedia.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Cooling Media selection is required."
                ' Without a cooling media the In temperature limit cannot be chosen, so all
                ' coolant temperature checks are skipped.
                GoTo SkipWCmpTemps
            End If
            If txtCoolingWaterTempIn.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Coolant In Temp is required."
            Else
                ' Unit value 1 is used as entered; any other unit is converted to unit 1, since
                ' the limits below are in °F.
                If cboCoolingWaterTempInUOM.SelectedValue = 1 Then
                    dblCoolingWaterTempIn = CDec(txtCoolingWaterTempIn.Text)
                Else
                    dblCoolingWaterTempIn = CDec(Conversions.TemperatureConvert(CDec(txtCoolingWaterTempIn.Text), cboCoolingWaterTempInUOM.SelectedValue, 1))
                End If
                ' Media value 1 requires more than 32°F, and every other media value uses the
                ' -40°F limit.
                If cboCoolingMedia.SelectedValue = 1 Then
                    If dblCoolingWaterTempIn <= 32 Then
                        sReq &= System.Environment.NewLine & "Coolant In Temp must be greater than 32°F."
                    End If
                Else       'otherwise we have Glycol
                    If dblCoolingWaterTempIn <= -40 Then
                        sReq &= System.Environment.NewLine & "Coolant In Temp must be greater than -40°F."
                    End If
                End If
            End If
            If txtCoolingWaterTempOut.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Coolant Out Temp is required."
            Else
                If cboCoolingWaterTempOutUOM.SelectedValue = 1 Then
                    dblCoolingWaterTempOut = CDec(txtCoolingWaterTempOut.Text)
                Else
                    dblCoolingWaterTempOut = CDec(Conversions.TemperatureConvert(CDec(txtCoolingWaterTempOut.Text), cboCoolingWaterTempOutUOM.SelectedValue, 1))
                End If
                ' Accepted Out temperatures run from 100 to 180°F, both ends included.
                If dblCoolingWaterTempOut < 100 Then
                    sReq &= System.Environment.NewLine & "Minimum Coolant Out Temp is 100°F."

                ElseIf dblCoolingWaterTempOut > 180 Then
                    sReq &= System.Environment.NewLine & "Maximum Coolant Out Temp is 180°F."
                End If
                ' The difference is rounded to whole degrees first: Out 150 and In 84.6 give 65.4,
                ' which rounds to 65 and passes, while In 84.4 gives 65.6, which rounds to 66 and
                ' fails. A blank In temperature leaves In at 0, so any Out temperature above 65
                ' also adds this message.
                If Conversions.RoundIt(dblCoolingWaterTempOut - dblCoolingWaterTempIn, 0) > 65 Then
                    sReq &= System.Environment.NewLine & "Coolant temperature difference exceeds maximum recommended delta T."
                End If
                ' An equal Out and In temperature also fails this check.
                If dblCoolingWaterTempOut <= dblCoolingWaterTempIn Then
                    sReq &= System.Environment.NewLine & "Coolant Out Temp must be greater than Collant In Temp."
                End If
            End If
SkipWCmpTemps:

        Else
            'these are all for the 2 stage screen
            If txtSpecificGravity2c.TextLength = 0 Then
                ' Unlike the single-stage check, Specific Gravity here is checked only for an
                ' empty box, not for a value of 0.
                sReq &= System.Environment.NewLine & "Specific Gravity is required."
            End If
            If txtKValue2c.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "K Value is required."
            End If
            If txtInletTemp2c.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Inlet Temperature is required."
            End If
            If txtAtmPressure2c.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Atmospheric Pressure is required."
            End If
            If txtInletPressure2c.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Inlet Pressure is required."
            End If
            If txtFinalDischgPressure.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Discharge Pressure is required."
            End If
            If txtVolume2c.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Flow is required."
            Else
                'verify volume is greater than zero
                If txtVolume2c.Text = 0 Then
                    sReq &= System.Environment.NewLine & "Flow must be greater than zero."
                End If
            End If
            ' The intercooler pressure and temperature, with their units, are required only in the
            ' two-stage branch.
            If txtICPressureDrop.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Intercooler Pressure is required for multi-stage applications"
            End If
            If txtICDischgTemp2c.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Intercooler Temperature is required for multi-stage applications"
            End If
            If cboInletPressureUOM2c.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Inlet Pressure UOM required."
            End If
            If cboInletTempUOM2c.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Inlet Tempurature UOM required."
            End If
            If cboElevationUOM2c.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Elevation UOM required."
            End If
            If cboAtmPressureUOM2c.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Atmospheric Pressure UOM required."
            End If
            If cboFinalDischgPressureUOM2c.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Discharge Pressure UOM required."
            End If
            If cboCoolingWaterTempUOM2c.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Cooling Water Tempurature UOM required."
            End If
            If cboVolumeUOM2c.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Flow UOM required."
            End If
            If cboICDischgTempUOM2c.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Intercooler Temperature needs a Unit Of Measure."
            End If
            If cboICPressureDropUOM2c.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Intercooler Pressure needs a Unit Of Measure."
            End If
            Dim dblCoolingWaterTempIn As Decimal = 0
            Dim dblCoolingWaterTempOut As Decimal = 0
            If cboCoolingMedia2c.SelectedIndex = -1 Then
                sReq &= System.Environment.NewLine & "Cooling Media selection is required."
                ' Skips only the In temperature range check; the missing-In check after the label
                ' still runs.
                GoTo SkipWCmpTemps2c
            End If
            If txtCoolingWaterTemp2c.TextLength = 0 Then
                ' An empty In temperature jumps past the conversion, and it is reported once by
                ' the check right after the label.
                GoTo SkipWCmpTemps2c
            End If
            ' Only media values 1 and 2 convert and check the In temperature; any other media
            ' value leaves In at 0 for the delta checks below.
            If cboCoolingMedia2c.SelectedValue = 1 Then
                If cboCoolingWaterTempUOM2c.SelectedValue = 1 Then
                    dblCoolingWaterTempIn = CDec(txtCoolingWaterTemp2c.Text)
                Else
                    dblCoolingWaterTempIn = CDec(Conversions.TemperatureConvert(CDec(txtCoolingWaterTemp2c.Text), cboCoolingWaterTempUOM2c.SelectedValue, 1))
                End If
                If dblCoolingWaterTempIn <= 32 Then
                    sReq &= System.Environment.NewLine & "Coolant In Temp must be greater than 32°F."
                End If
            ElseIf cboCoolingMedia2c.SelectedValue = 2 Then       'otherwise we have Glycol
                If cboCoolingWaterTempUOM2c.SelectedValue = 1 Then
                    dblCoolingWaterTempIn = CDec(txtCoolingWaterTemp2c.Text)
                Else
                    dblCoolingWaterTempIn = CDec(Conversions.TemperatureConvert(CDec(txtCoolingWaterTemp2c.Text), cboCoolingWaterTempUOM2c.SelectedValue, 1))
                End If
                If dblCoolingWaterTempIn <= -40 Then
                    sReq &= System.Environment.NewLine & "Coolant In Temp must be greater than -40°F."
                End If
            End If
SkipWCmpTemps2c:
            ' Placed after the label so that a blank In temperature is reported whether or not a
            ' cooling media was chosen.
            If txtCoolingWaterTemp2c.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Coolant In Temp is required."
            End If
            If txtCoolingWaterTempOut2c.TextLength = 0 Then
                sReq &= System.Environment.NewLine & "Coolant Out Temp is required."
            Else
                ' The Out temperature rules match the single-stage branch: a 100 to 180°F range, a
                ' rounded delta of at most 65, and Out above In.
                If cboCoolingWaterTempOutUOM2c.SelectedValue = 1 Then
                    dblCoolingWaterTempOut = CDec(txtCoolingWaterTempOut2c.Text)
                Else
                    dblCoolingWaterTempOut = CDec(Conversions.TemperatureConvert(CDec(txtCoolingWaterTempOut2c.Text), cboCoolingWaterTempOutUOM2c.SelectedValue, 1))
                End If
                If dblCoolingWaterTempOut < 100 Then
                    sReq &= System.Environment.NewLine & "Minimum Coolant Out Temp is 100°F."

                ElseIf dblCoolingWaterTempOut > 180 Then
                    sReq &= System.Environment.NewLine & "Maximum Coolant Out Temp is 180°F."
                End If
                If Conversions.RoundIt(dblCoolingWaterTempOut - dblCoolingWaterTempIn, 0) > 65 Then
                    sReq &= System.Environment.NewLine & "Coolant temperature difference exceeds maximum recommended delta T."
                End If
                If dblCoolingWaterTempOut <= dblCoolingWaterTempIn Then
                    sReq &= System.Environment.NewLine & "Coolant Out Temp must be greater than Collant In Temp."
                End If
            End If
        End If


        ' Any collected text blocks the recalc, and the caller exits without saving.
        If sReq.Length > 0 Then
            System.Windows.Forms.MessageBox.Show(sReq)
            Return False
        End If

        Return True
    End Function
End Class
