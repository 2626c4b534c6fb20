' Copies the values on the sizing form into one or two sizing objects and saves them, for either a
' single-stage or a two-stage layout. The Stage value on clsSizing picks which set of controls is
' read: stage 0 reads the single-stage controls into clsSizing only. Any other stage fills
' clsSizing from the first-stage and shared controls and saves it, then loads clsSizing2 by that
' record's SizingID, fills it from the second-stage and shared controls, and saves it. Any
' exception on the way is caught and shown in a message box.
Imports System.Data.SqlClient
Imports SelbeBex.GardeLia
Imports System.Drawing.Printing

Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

#Region "Sub Routines"



    ''' <summary>
    ''' Moves the form's current values into the sizing objects and saves them; it has no return
    ''' value and reports failures itself instead of throwing to the caller.
    ''' </summary>
    Private Sub SaveSizing()
        Try
            ' Only a Stage of exactly 0 takes the single-stage path; every other value, negative
            ' ones included, takes the two-stage path below.
            If clsSizing.Stage = 0 Then

                ' Typed inputs go through CheckDecimal, while the computed results further down
                ' are read from labels.
                clsSizing.GasDescription = txtGasDescription.Text
                clsSizing.SpecGravity = CheckDecimal(txtSpecificGravity.Text)
                clsSizing.AlternateDescription = txtAlternateDescription.Text
                clsSizing.MolecularWeight = CheckDecimal(txtMW.Text)
                clsSizing.KValue = CheckDecimal(txtKValue.Text)
                clsSizing.InletTemp = CheckDecimal(txtInletTemp.Text)
                ' Each unit-of-measure combo's SelectedValue is cast to Short; in VB a Nothing
                ' SelectedValue converts to 0, so a combo with no selection stores unit 0.
                clsSizing.InletTempUOM = CType(cboInletTempUOM.SelectedValue, Short)
                clsSizing.Elevation = CheckDecimal(txtElevation.Text)
                clsSizing.ElevationUOM = CType(cboElevationUOM.SelectedValue, Short)
                clsSizing.AtmPres = CheckDecimal(txtAtmPressure.Text)
                clsSizing.AtmPresUOM = CType(cboAtmPressureUOM.SelectedValue, Short)
                clsSizing.InletPres = CheckDecimal(txtInletPressure.Text)
                clsSizing.InletPresUOM = CType(cboInletPressureUOM.SelectedValue, Short)
                ' Absolute is stored as 1 and gauge as 2; if neither button is checked,
                ' InletPresType keeps whatever value the object already held.
                If rdoInletPressureAbs.Checked Then
                    clsSizing.InletPresType = 1
                ElseIf rdoInletPressureGauge.Checked Then
                    clsSizing.InletPresType = 2
                End If
                clsSizing.DischgPres = CheckDecimal(txtDischgPressure.Text)
                clsSizing.DischgPresUOM = CType(cboDischgPressureUOM.SelectedValue, Short)
                If rdoDischgPressureAbs.Checked Then
                    clsSizing.DischgPresType = 1
                ElseIf rdoDischgPressureGauge.Checked Then
                    clsSizing.DischgPresType = 2
                End If
                clsSizing.Volume = CheckDecimal(txtVolume.Text)
                clsSizing.VolumeUOM = CType(cboVolumeUOM.SelectedValue, Short)
                clsSizing.CoolingWaterTemp = CheckDecimal(txtCoolingWaterTempIn.Text)
                clsSizing.CoolingWaterTempUOM = CType(cboCoolingWaterTempInUOM.SelectedValue, Short)
                clsSizing.CoolingWaterTempOut = CheckDecimal(txtCoolingWaterTempOut.Text)
                clsSizing.CoolingWaterTempOutUOM = CType(cboCoolingWaterTempOutUOM.SelectedValue, Short)
                clsSizing.CoolingMediaUOM = CType(cboCoolingMedia.SelectedValue, Short)
                clsSizing.PctSaturation = CheckDecimal(txtPctSaturation.Text)

                ' Anything other than direct drive is stored as 2, so a direct drive gives 1 and
                ' every other choice gives 2.
                If rdoDriveDirect.Checked = True Then
                    clsSizing.DriveType = 1
                Else
                    clsSizing.DriveType = 2
                End If
                clsSizing.SheaveDiameter = CheckDecimal(txtSheaveDiameter.Text)
                clsSizing.HubWidth = CheckDecimal(txtHubWidth.Text)
                clsSizing.BeltDriveSide = CType(cboDriveSide.SelectedValue, Short)
                clsSizing.SheaveToEndDistance = CheckDecimal(txtSheaveToEnd.Text)

                ' The model is written only when a row is selected; with SelectedIndex -1 the
                ' object keeps its previous model.
                If cboModel.SelectedIndex > -1 Then clsSizing.Model = CStr(cboModel.SelectedValue)
                ' The locked state is read from the control's background colour: DarkGray saves 1
                ' and any other colour saves 0. Speed and port angle below use the same rule, so
                ' code that changes these colours also changes what is saved.
                If cboModel.BackColor = Color.DarkGray Then
                    clsSizing.ModelLocked = 1
                Else
                    clsSizing.ModelLocked = 0
                End If
                clsSizing.Speed = CheckDecimal(txtSpeed.Text)
                If txtSpeed.BackColor = Color.DarkGray Then
                    clsSizing.SpeedLocked = 1
                Else
                    clsSizing.SpeedLocked = 0
                End If
                ' The port angle is taken from the combo's Text rather than its SelectedValue, so
                ' a typed value is saved as well as a picked one.
                clsSizing.PortAngle = CheckDecimal(cboPortAngle.Text)
                If cboPortAngle.BackColor = Color.DarkGray Then
                    clsSizing.PortAngleLocked = 1
                Else
                    clsSizing.PortAngleLocked = 0
                End If
                ' The computed results are converted from label text with CDbl. Empty or
                ' non-numeric label text makes CDbl throw, the Catch reports it, and Save below is
                ' not reached.
                clsSizing.ActInletVolume = CDbl(lblActInletVolume.Text)
                clsSizing.ActInletVolumeUOM = CType(cboActInletVolumeUOM.SelectedValue, Short)
                clsSizing.PresRatio = CDbl(lblPressureRatio.Text)
                clsSizing.RequiredHP = CDbl(lblRequiredHP.Text)
                clsSizing.RequiredHPUOM = CType(cboRequiredHPUOM.SelectedValue, Short)
                clsSizing.OperatingTorque = CDbl(lblOperatingTorque.Text)
                ' The torque unit comes from a label rather than a combo, so its text is turned
                ' into an ID by GetTorqueUOMID and then narrowed to Short.
                clsSizing.OperatingTorqueUOM = CShort(GetTorqueUOMID(lblOpTorqueUOM.Text))
                clsSizing.DischargeTemp = CDbl(lblDischargeTemp.Text)
                clsSizing.DischargeTempUOM = CType(cboDischargeTempUOM.SelectedValue, Short)
                clsSizing.JacketHeat = CDbl(lblJacketHeat.Text)
                clsSizing.JacketHeatUOM = CType(cboJacketHeatUOM.SelectedValue, Short)
                clsSizing.CoolingWater = CDbl(lblCoolingWaterFlow.Text)
                clsSizing.CoolingWaterUOM = CType(cboCoolingWaterFlowUOM.SelectedValue, Short)

                ' The notes box is shared by both layouts; the two-stage path reads the same
                ' control.
                clsSizing.Notes = txtNotes.Text

                ' In single-stage mode this is the only save; clsSizing2 is not touched.
                clsSizing.Save()

            Else
                ' In two-stage mode the first record takes its gas and ambient values from the
                ' shared 2c controls, which clsSizing2 also reads below, so both records get the
                ' same gas description, gravity, weight, K value, elevation and atmospheric
                ' pressure.
                clsSizing.GasDescription = txtGasDescription2c.Text
                clsSizing.SpecGravity = CheckDecimal(txtSpecificGravity2c.Text)
                ' The alternate description uses the same text box as the single-stage path; there
                ' is no 2c copy of it.
                clsSizing.AlternateDescription = txtAlternateDescription.Text
                clsSizing.MolecularWeight = CheckDecimal(txtMW2c.Text)
                clsSizing.KValue = CheckDecimal(txtKValue2c.Text)
                clsSizing.InletTemp = CheckDecimal(txtInletTemp2c.Text)
                clsSizing.InletTempUOM = CType(cboInletTempUOM2c.SelectedValue, Short)
                clsSizing.Elevation = CheckDecimal(txtElevation2c.Text)
                clsSizing.ElevationUOM = CType(cboElevationUOM2c.SelectedValue, Short)
                clsSizing.AtmPres = CheckDecimal(txtAtmPressure2c.Text)
                clsSizing.AtmPresUOM = CType(cboAtmPressureUOM2c.SelectedValue, Short)
                clsSizing.InletPres = CheckDecimal(txtInletPressure2c.Text)
                clsSizing.InletPresUOM = CType(cboInletPressureUOM2c.SelectedValue, Short)
                If rdoInletPressureAbs2c.Checked Then
                    clsSizing.InletPresType = 1
                ElseIf rdoInletPressureGauge2c.Checked Then
                    clsSizing.InletPresType = 2
                End If
                ' The intercooler fields are set only in this path. The pressure field is filled
                ' from the pressure-drop box, with its own unit combo.
                clsSizing.IntercoolerDischargeTemp = CheckDecimal(txtICDischgTemp2c.Text)
                clsSizing.ICDischargeTempUOM = CType(cboICDischgTempUOM2c.SelectedValue, Short)
                clsSizing.IntercoolerDischargePress = CheckDecimal(txtICPressureDrop.Text)
                clsSizing.ICDischargePressureUOM = CType(cboICPressureDropUOM2c.SelectedValue, Short)
                ' The first record's discharge pressure comes from the stage-one controls,
                ' separate from the stage-two discharge set on clsSizing2 later.
                clsSizing.DischgPres = CheckDecimal(txtDischgPressureS1.Text)
                clsSizing.DischgPresUOM = CType(cboDischgPressureUOMS1.SelectedValue, Short)
                If rdoDischgPressureAbsS1.Checked = True Then
                    clsSizing.DischgPresType = 1 'Abs
                ElseIf rdoDischgPressureGaugeS1.Checked = True Then
                    clsSizing.DischgPresType = 2 'Gauge
                End If
                clsSizing.Volume = CheckDecimal(txtVolume2c.Text)
                clsSizing.VolumeUOM = CType(cboVolumeUOM2c.SelectedValue, Short)
                clsSizing.CoolingWaterTemp = CheckDecimal(txtCoolingWaterTemp2c.Text)
                clsSizing.CoolingWaterTempUOM = CType(cboCoolingWaterTempUOM2c.SelectedValue, Short)
                clsSizing.CoolingWaterTempOut = CheckDecimal(txtCoolingWaterTempOut2c.Text)
                clsSizing.CoolingWaterTempOutUOM = CType(cboCoolingWaterTempOutUOM2c.SelectedValue, Short)
                clsSizing.CoolingMediaUOM = CType(cboCoolingMedia2c.SelectedValue, Short)
                ' The drive-through choice is stored as a 1 or 0 flag, and the same button sets
                ' the flag on clsSizing2 below.
                If rdoDriveThru2c.Checked = True Then
                    clsSizing.MultiStageDrive = 1
                Else
                    clsSizing.MultiStageDrive = 0
                End If
                ' If neither stage button is checked, DriveThruStage on the first record keeps its
                ' earlier value.
                If rdoDriveThruStage12c.Checked Then
                    clsSizing.DriveThruStage = 1
                ElseIf rdoDriveThruStage22c.Checked Then
                    clsSizing.DriveThruStage = 2
                End If

                clsSizing.PctSaturation = CheckDecimal(txtPctSaturation2c.Text)

                If rdoDirectDriveS1.Checked = True Then
                    clsSizing.DriveType = 1
                Else
                    clsSizing.DriveType = 2
                End If
                clsSizing.SheaveDiameter = CheckDecimal(txtSheaveDiameterS1.Text)
                clsSizing.HubWidth = CheckDecimal(txtHubWidthS1.Text)
                clsSizing.BeltDriveSide = CType(cboDriveSideS1.SelectedValue, Short)
                clsSizing.SheaveToEndDistance = CheckDecimal(txtSheaveToEndS1.Text)

                If cboModelS1.SelectedIndex > -1 Then clsSizing.Model = CStr(cboModelS1.SelectedValue)
                If cboModelS1.BackColor = Color.DarkGray Then
                    clsSizing.ModelLocked = 1
                Else
                    clsSizing.ModelLocked = 0
                End If

                clsSizing.Speed = CheckDecimal(txtSpeedS1.Text)
                If txtSpeedS1.BackColor = Color.DarkGray Then
                    clsSizing.SpeedLocked = 1
                Else
                    clsSizing.SpeedLocked = 0
                End If
                clsSizing.PortAngle = CheckDecimal(cboPortAngleS1.Text)
                If cboPortAngleS1.BackColor = Color.DarkGray Then
                    clsSizing.PortAngleLocked = 1
                Else
                    clsSizing.PortAngleLocked = 0
                End If
                ' Unlike the single-stage path, these stage-one results go through CheckDecimal
                ' instead of CDbl.
                clsSizing.ActInletVolume = CheckDecimal(lblActInletVolumeS1.Text)
                clsSizing.ActInletVolumeUOM = CType(cboActInletVolumeUOMS1.SelectedValue, Short)
                clsSizing.PresRatio = CheckDecimal(lblPressureRatioS1.Text)
                clsSizing.RequiredHP = CheckDecimal(lblRequiredHPS1.Text)
                clsSizing.RequiredHPUOM = CType(cboRequiredHPUOMS1.SelectedValue, Short)
                clsSizing.DischargeTemp = CheckDecimal(lblDischgTempS1.Text)
                clsSizing.DischargeTempUOM = CType(cboDischgTempUOMS1.SelectedValue, Short)
                clsSizing.JacketHeat = CheckDecimal(lblJacketHeatS1.Text)
                clsSizing.JacketHeatUOM = CType(cboJacketHeatUOMS1.SelectedValue, Short)
                clsSizing.CoolingWater = CheckDecimal(lblCoolingWaterFlowS1.Text)
                clsSizing.CoolingWaterUOM = CType(cboCoolingWaterFlowUOMS1.SelectedValue, Short)

                clsSizing.Notes = txtNotes.Text

                ' The first record is saved before the second stage is loaded, so a later failure
                ' still leaves this save done.
                clsSizing.Save()

                ' Loads the second-stage record keyed by the first record's SizingID. It must run
                ' before the assignments below, or the loaded values would replace them.
                clsSizing2.Retrieve2ndStage(clsSizing.SizingID)

                ' The gas properties are copied from the same 2c controls used for the first
                ' record, so both stages always agree on them.
                clsSizing2.GasDescription = txtGasDescription2c.Text
                clsSizing2.SpecGravity = CheckDecimal(txtSpecificGravity2c.Text)
                clsSizing2.MolecularWeight = CheckDecimal(txtMW2c.Text)
                clsSizing2.KValue = CheckDecimal(txtKValue2c.Text)

                clsSizing2.Elevation = CheckDecimal(txtElevation2c.Text)
                clsSizing2.ElevationUOM = CType(cboElevationUOM2c.SelectedValue, Short)
                clsSizing2.AtmPres = CheckDecimal(txtAtmPressure2c.Text)
                clsSizing2.AtmPresUOM = CType(cboAtmPressureUOM2c.SelectedValue, Short)

                ' Inlet temperature and pressure come from the S2 controls, which hold the
                ' conditions entering the second stage.
                clsSizing2.InletTemp = CheckDecimal(txtInletTempS2.Text)
                clsSizing2.InletTempUOM = CType(cboInletTempUOMS2.SelectedValue, Short)
                clsSizing2.InletPres = CheckDecimal(txtInletPressureS2.Text)
                clsSizing2.InletPresUOM = CType(cboInletPressureUOMS2.SelectedValue, Short)
                ' Here any state other than absolute, including no button checked, is saved as
                ' gauge (2).
                If rdoInletPressureAbsS2.Checked Then
                    clsSizing2.InletPresType = 1
                Else
                    clsSizing2.InletPresType = 2
                End If


                If rdoDirectDriveS2.Checked = True Then
                    clsSizing2.DriveType = 1
                Else
                    clsSizing2.DriveType = 2
                End If
                ' This uses the same button as the first record, so MultiStageDrive is equal on
                ' both records.
                If rdoDriveThru2c.Checked = True Then
                    clsSizing2.MultiStageDrive = 1
                Else
                    clsSizing2.MultiStageDrive = 0
                End If
                ' Unlike the first record, the Else sets stage 2 whenever the stage-one button is
                ' not checked, so this value is always 1 or 2.
                If rdoDriveThruStage12c.Checked Then
                    clsSizing2.DriveThruStage = 1
                Else
                    clsSizing2.DriveThruStage = 2
                End If
                clsSizing2.CoolingWaterTemp = CheckDecimal(txtCoolingWaterTemp2c.Text)
                clsSizing2.CoolingWaterTempUOM = CType(cboCoolingWaterTempUOM2c.SelectedValue, Short)
                clsSizing2.CoolingWaterTempOut = CheckDecimal(txtCoolingWaterTempOut2c.Text)
                clsSizing2.CoolingWaterTempOutUOM = CType(cboCoolingWaterTempOutUOM2c.SelectedValue, Short)
                clsSizing2.CoolingMediaUOM = CType(cboCoolingMedia2c.SelectedValue, Short)
                clsSizing2.SheaveDiameter = CheckDecimal(txtSheaveDiameterS2.Text)
                clsSizing2.HubWidth = CheckDecimal(txtHubWidthS2.Text)
                clsSizing2.BeltDriveSide = CType(cboDriveSideS2.SelectedValue, Short)
                clsSizing2.SheaveToEndDistance = CheckDecimal(txtSheaveToEndS2.Text)
                ' Percent saturation is copied from the first record's property, which was just
                ' read from txtPctSaturation2c, rather than from a second-stage control.
                clsSizing2.PctSaturation = clsSizing.PctSaturation

                If cboModelS2.SelectedIndex > -1 Then clsSizing2.Model = CStr(cboModelS2.SelectedValue)
                If cboModelS2.BackColor = Color.DarkGray Then
                    clsSizing2.ModelLocked = 1
                Else
                    clsSizing2.ModelLocked = 0
                End If
                clsSizing2.Speed = CheckDecimal(txtSpeedS2.Text)
                If txtSpeedS2.BackColor = Color.DarkGray Then
                    clsSizing2.SpeedLocked = 1
                Else
                    clsSizing2.SpeedLocked = 0
                End If
                ' The port angle text goes through CheckDecimal, the same as the first stage.
                clsSizing2.PortAngle = CheckDecimal(cboPortAngleS2.Text)
                If cboPortAngleS2.BackColor = Color.DarkGray Then
                    clsSizing2.PortAngleLocked = 1
                Else
                    clsSizing2.PortAngleLocked = 0
                End If

                ' The second stage's discharge pressure is read from the S2 controls; abs is 1 and
                ' gauge is 2, and with neither checked the loaded value stays.
                clsSizing2.DischgPres = CheckDecimal(txtDischgPressureS2.Text)
                clsSizing2.DischgPresUOM = CType(cboDischgPressureUOMS2.SelectedValue, Short)
                If rdoDischgPressureAbsS2.Checked = True Then
                    clsSizing2.DischgPresType = 1 'Abs
                ElseIf rdoDischgPressureGaugeS2.Checked = True Then
                    clsSizing2.DischgPresType = 2 'Gauge
                End If

                ' The second-stage results are read from the S2 labels through CheckDecimal, the
                ' same as the stage-one results.
                clsSizing2.ActInletVolume = CheckDecimal(lblActInletVolumeS2.Text)
                clsSizing2.ActInletVolumeUOM = CType(cboActInletVolumeUOMS2.SelectedValue, Short)
                clsSizing2.PresRatio = CheckDecimal(lblPressureRatioS2.Text)
                clsSizing2.RequiredHP = CheckDecimal(lblRequiredHPS2.Text)
                clsSizing2.RequiredHPUOM = CType(cboRequiredHPUOMS2.SelectedValue, Short)
                clsSizing2.DischargeTemp = CheckDecimal(lblDischgTempS2.Text)
                clsSizing2.DischargeTempUOM = CType(cboDischgTempUOMS2.SelectedValue, Short)
                clsSizing2.JacketHeat = CheckDecimal(lblJacketHeatS2.Text)
                clsSizing2.JacketHeatUOM = CType(cboJacketHeatUOMS2.SelectedValue, Short)
                clsSizing2.CoolingWater = CheckDecimal(lblCoolingWaterFlowS2.Text)
                clsSizing2.CoolingWaterUOM = CType(cboCoolingWaterFlowUOMS2.SelectedValue, Short)

                ' Saves the second-stage record; it runs only if every step above succeeded.
                clsSizing2.Save()

            End If


        Catch ex As Exception
            ' The exception is only shown, prefixed with a fixed label, and not rethrown, so the
            ' caller cannot tell whether either save ran.
            MessageBox.Show("error in save sizing-" & ex.Message)
        End Try

    End Sub


#End Region


End Class
