' Fills the two-stage sizing screen from stored records, with one record for the first stage and
' one for the second, both looked up through the first stage's sizing ID. Values shared by the
' whole system (gas, site and cooling conditions) come from the first-stage record. The per-stage
' panels come from each stage's own record. Combined results are built by converting stage 2
' figures into stage 1's units and adding them. Some change handlers are called by hand after
' values are set, so their dependent displays are refreshed before warnings and curve state are
' loaded.
Imports SelbeBex.DBBytes
Imports SelbeBex.GardeLia

Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads clsSizing and clsSizing2 and copies their values into the 2c (combined) controls, the
    ''' S1/S2 stage controls and the combined result labels, in that order. Later steps read values
    ''' that earlier steps placed in the combos.
    ''' </summary>
    Private Sub Load2Stage()
        ' Any exception not caught by an inner Try ends the load at that point. Controls after the
        ' failing line keep whatever they showed before.
        Try

            'load two stage main screen
            clsSizing.Retrieve(clsSizing.SizingID)
            ' The second-stage record is fetched by the first stage's ID. Its own SizingID is used
            ' later when loading warnings.
            clsSizing2.Retrieve2ndStage(clsSizing.SizingID)
            '**** second group *****
            txtGasDescription2c.Text = clsSizing.GasDescription

            ' Specific gravity and molecular weight are shown unrounded. The K value is rounded to
            ' 3 places.
            txtSpecificGravity2c.Text = CStr(clsSizing.SpecGravity)
            txtMW2c.Text = CStr(clsSizing.MolecularWeight)
            txtKValue2c.Text = CStr(RoundIt(clsSizing.KValue, 3))

            ' Whether gas analysis rows exist for this sizing decides if the three gas properties
            ' above can be typed in by hand.
            clsSizingGases.RetrieveGasBySizing(clsSizing.SizingID)
            ' With no analysis rows, the button is disabled and the gas properties stay editable.
            ' With rows present, the properties are locked read-only and the button is enabled.
            If clsSizingGases.EOF = True Then
                btnGasAnalysis2.Enabled = False
                chkGasesEntered2c.Checked = False

                txtSpecificGravity2c.ReadOnly = False
                txtMW2c.ReadOnly = False
                txtKValue2c.ReadOnly = False
            Else
                btnGasAnalysis2.Enabled = True
                chkGasesEntered2c.Checked = True

                txtSpecificGravity2c.ReadOnly = True
                txtMW2c.ReadOnly = True
                txtKValue2c.ReadOnly = True
            End If

            '*** third group ****
            txtInletTemp2c.Text = CStr(RoundIt(clsSizing.InletTemp, 2))
            ' Each combo's SelectedValue is set from the stored unit code, so the matching value
            ' in the combo list must exist for the unit to show.
            cboInletTempUOM2c.SelectedValue = CInt(clsSizing.InletTempUOM)
            txtICDischgTemp2c.Text = CStr(RoundIt(clsSizing.IntercoolerDischargeTemp, 2))
            cboICDischgTempUOM2c.SelectedValue = CInt(clsSizing.ICDischargeTempUOM)

            '*** fourth group ****
            txtElevation2c.Text = CStr(clsSizing.Elevation)
            cboElevationUOM2c.SelectedValue = CInt(clsSizing.ElevationUOM)
            txtAtmPressure2c.Text = CStr(clsSizing.AtmPres)
            cboAtmPressureUOM2c.SelectedValue = CInt(clsSizing.AtmPresUOM)


            '*** 5th group ****
            txtInletPressure2c.Text = CStr(RoundIt(clsSizing.InletPres, 2))
            cboInletPressureUOM2c.SelectedValue = CInt(clsSizing.InletPresUOM)

            ' The old-type field is cleared to 0 while the radio button is set and only afterwards
            ' gets the stored type. Anything that reads it during the check change therefore sees
            ' 0 rather than a stale value. Any stored type other than 1 selects gauge.
            intOldInletPresType = 0
            If clsSizing.InletPresType = 1 Then
                rdoInletPressureAbs2c.Checked = True
            Else
                rdoInletPressureGauge2c.Checked = True
            End If
            intOldInletPresType = clsSizing.InletPresType

            txtICPressureDrop.Text = CStr(clsSizing.IntercoolerDischargePress)
            cboICPressureDropUOM2c.SelectedValue = CInt(clsSizing.ICDischargePressureUOM)

            '*** 6th group ****
            txtFinalDischgPressure.Text = CStr(RoundIt(clsSizing2.DischgPres, 2))
            cboFinalDischgPressureUOM2c.SelectedValue = CInt(clsSizing2.DischgPresUOM)
            ' Same pattern as the inlet type: the field is cleared, the radio is set from the
            ' second-stage record, then the stored type is recorded.
            intOldDischgPresType = 0
            If clsSizing2.DischgPresType = 1 Then
                rdoFinalDischgPressureAbs2c.Checked = True
            Else
                rdoFinalDischgPressureGauge2c.Checked = True
            End If
            intOldDischgPresType = clsSizing2.DischgPresType

            txtVolume2c.Text = CStr(RoundIt(clsSizing.Volume, 2))
            cboVolumeUOM2c.SelectedValue = CInt(clsSizing.VolumeUOM)

            ' GetFlowDetail reads the combo's current SelectedValue, so it must run after the
            ' volume unit has been assigned on the line above.
            lblVolumeUOM2cDetail.Text = GetFlowDetail(CInt(cboVolumeUOM2c.SelectedValue))

            txtCoolingWaterTemp2c.Text = CStr(clsSizing.CoolingWaterTemp)
            cboCoolingWaterTempUOM2c.SelectedValue = CInt(clsSizing.CoolingWaterTempUOM)
            txtCoolingWaterTempOut2c.Text = CStr(clsSizing.CoolingWaterTempOut)
            cboCoolingWaterTempOutUOM2c.SelectedValue = CInt(clsSizing.CoolingWaterTempOutUOM)
            cboCoolingMedia2c.SelectedValue = CInt(clsSizing.CoolingMediaUOM)

            '*** 7th group ****
            If clsSizing.MultiStageDrive = 1 Then
                rdoDriveThru2c.Checked = True
                grpDriveThruStage.Visible = True
            Else
                rdoIndividualDrivers2c.Checked = True
                grpDriveThruStage.Visible = False
            End If

            ' Only values 1 and 2 set a radio button. Any other value leaves both drive-through
            ' stage buttons as they were.
            If clsSizing.DriveThruStage = 1 Then
                rdoDriveThruStage12c.Checked = True
            ElseIf clsSizing.DriveThruStage = 2 Then
                rdoDriveThruStage22c.Checked = True
            End If

            ' Drive settings are loaded separately for each stage. Type 1 is direct drive and any
            ' other value is V-belt.
            If clsSizing.DriveType = 1 Then
                rdoDirectDriveS1.Checked = True
            Else
                rdoVBeltDriveS1.Checked = True
            End If
            txtSheaveDiameterS1.Text = CStr(clsSizing.SheaveDiameter)
            txtHubWidthS1.Text = CStr(clsSizing.HubWidth)
            cboDriveSideS1.SelectedValue = CInt(clsSizing.BeltDriveSide)
            txtSheaveToEndS1.Text = CStr(clsSizing.SheaveToEndDistance)

            If clsSizing2.DriveType = 1 Then
                rdoDirectDriveS2.Checked = True
            Else
                rdoVBeltDriveS2.Checked = True
            End If
            txtSheaveDiameterS2.Text = CStr(clsSizing2.SheaveDiameter)
            txtHubWidthS2.Text = CStr(clsSizing2.HubWidth)
            cboDriveSideS2.SelectedValue = CInt(clsSizing2.BeltDriveSide)
            txtSheaveToEndS2.Text = CStr(clsSizing2.SheaveToEndDistance)

            ' The stage panels repeat the inlet temperature unrounded, while the combined field
            ' above shows it rounded to 2 places.
            txtInletTempS1.Text = CStr(clsSizing.InletTemp)
            cboInletTempUOMS1.SelectedValue = CInt(clsSizing.InletTempUOM)
            txtInletTempS2.Text = CStr(clsSizing2.InletTemp)
            cboInletTempUOMS2.SelectedValue = CInt(clsSizing2.InletTempUOM)

            txtInletPressureS1.Text = CStr(RoundIt(clsSizing.InletPres, 2))
            cboInletPressureUOMS1.SelectedValue = CInt(clsSizing.InletPresUOM)
            intOldInletPresType1 = 0
            If clsSizing.InletPresType = 1 Then
                rdoInletPressureAbsS1.Checked = True
            Else
                rdoInletPressureGaugeS1.Checked = True
            End If
            intOldInletPresType1 = clsSizing.InletPresType

            txtInletPressureS2.Text = CStr(RoundIt(clsSizing2.InletPres, 2))
            cboInletPressureUOMS2.SelectedValue = CInt(clsSizing2.InletPresUOM)
            ' Unlike the other pressure types, stage 2's inlet type is recorded before the radio
            ' is set, not cleared to 0 first. In the gauge branch it is then forced to 2 whatever
            ' the stored value was.
            intOldInletPresType2 = clsSizing2.InletPresType
            If clsSizing2.InletPresType = 1 Then
                rdoInletPressureAbsS2.Checked = True
            Else
                rdoInletPressureGaugeS2.Checked = True
                intOldInletPresType2 = 2
            End If

            txtDischgPressureS1.Text = CStr(RoundIt(clsSizing.DischgPres, 2))
            cboDischgPressureUOMS1.SelectedValue = CInt(clsSizing.DischgPresUOM)
            ' Stage 1 discharge and stage 2 discharge each follow the clear, set radio, then
            ' record pattern used for the inlet pressures.
            intOldDischgPresType1 = 0
            If clsSizing.DischgPresType = 1 Then
                rdoDischgPressureAbsS1.Checked = True
            Else
                rdoDischgPressureGaugeS1.Checked = True
            End If
            intOldDischgPresType1 = clsSizing.DischgPresType

            txtDischgPressureS2.Text = CStr(RoundIt(clsSizing2.DischgPres, 2))
            cboDischgPressureUOMS2.SelectedValue = CInt(clsSizing2.DischgPresUOM)
            intOldDischgPresType2 = 0
            If clsSizing2.DischgPresType = 1 Then
                rdoDischgPressureAbsS2.Checked = True
            Else
                rdoDischgPressureGaugeS2.Checked = True
            End If
            intOldDischgPresType2 = clsSizing2.DischgPresType

            txtPctSaturation2c.Text = CStr(clsSizing.PctSaturation)
            ' A saturation above 100 is highlighted yellow. Anything else gets the normal light
            ' gray.
            If txtPctSaturation2c.Text > 100 Then
                txtPctSaturation2c.BackColor = Color.Yellow
            Else
                txtPctSaturation2c.BackColor = Color.LightGray
            End If

            ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so the
            ' handler is called directly when a model is stored. A failure here only shows a
            ' message and loading continues.
            Try
                cboModelS1.SelectedValue = clsSizing.Model
                If clsSizing.Model.Length > 0 Then
                    cboModelS1_SelectionChangeCommitted(Nothing, Nothing)
                End If
            Catch ex As Exception
                MessageBox.Show("Model not available in current mode.")
            End Try
            ' If the stage 1 model is not found in the models table, both stage links are hidden.
            ' Otherwise the whole link text points to a product page chosen by whether the model
            ' type is Booster.
            clsModels.Retrieve(clsSizing.Model)
            If clsModels.EOF = False Then
                lnkStage1.Links.Clear()
                lnkStage1.Text = "Click here to see information about model " & clsSizing.Model
                'may eventually want to get these links from the db
                If clsModels.ModelType = "Booster" Then
                    lnkStage1.Links.Add(0, lnkStage1.Text.Length, "http://www.compressor-vendor.example/products/high-pressure-models/high-pressure-compressor-model-" & clsSizing.Model.ToLower & "/")
                Else
                    lnkStage1.Links.Add(0, lnkStage1.Text.Length, "http://www.compressor-vendor.example/products/low-pressure-models/low-pressure-compressor-model-" & clsSizing.Model.ToLower & "/")
                End If
            Else
                lnkStage1.Visible = False
                lnkStage2.Visible = False
            End If

            ' The stage 2 model is looked up even when stage 1's was not found. A missing stage 2
            ' model hides both links, including one just set up for stage 1.
            clsModel2.Retrieve(clsSizing2.Model)
            If clsModel2.EOF = False Then
                lnkStage2.Links.Clear()
                lnkStage2.Text = "Click here to see information about model " & clsSizing2.Model
                lnkStage2.Visible = True

                'may eventually want to get these links from the db
                If clsModel2.ModelType = "Booster" Then
                    lnkStage2.Links.Add(0, lnkStage2.Text.Length, "http://www.compressor-vendor.example/products/high-pressure-models/high-pressure-compressor-model-" & clsSizing2.Model.ToLower & "/")
                Else
                    lnkStage2.Links.Add(0, lnkStage2.Text.Length, "http://www.compressor-vendor.example/products/low-pressure-models/low-pressure-compressor-model-" & clsSizing2.Model.ToLower & "/")
                End If

                'adjust the speed ranges - or restrict the speeds that can be selected?
                If clsSizing2.MultiStageDrive = 1 Then
                    If (clsModels.Minspd > clsModel2.Minspd) Then
                        tbarSpeedS1.Minimum = clsModels.Minspd
                        tbarSpeedS2.Minimum = clsModels.Minspd
                    Else
                        tbarSpeedS1.Minimum = clsModel2.Minspd
                        tbarSpeedS2.Minimum = clsModel2.Minspd
                    End If

                    If (clsModels.Maxspd < clsModel2.Maxspd) Then
                        tbarSpeedS1.Maximum = clsModels.Maxspd
                        tbarSpeedS2.Maximum = clsModels.Maxspd
                    Else
                        tbarSpeedS1.Maximum = clsModel2.Maxspd
                        tbarSpeedS2.Maximum = clsModel2.Maxspd
                    End If
                End If

            Else
                lnkStage1.Visible = False
                lnkStage2.Visible = False
            End If

            ' The two-stage link is always shown. It spans its whole text and gets a fixed target.
            lnk2Stage.Visible = True
            lnk2Stage.Links.Clear()
            'may eventually want to get these links from the db
            lnk2Stage.Links.Add(0, lnk2Stage.Text.Length, "http://www.compressor-vendor.example/products/two-stage-systems/")

            'lock any fields if selected
            If clsSizing.ModelLocked Then
                cboModelS1.BackColor = Color.DarkGray
                cboModelS1.ForeColor = Color.White
            Else
                cboModelS1.BackColor = Color.White
                cboModelS1.ForeColor = Color.Black
            End If

            ' Same as stage 1: the handler is called by hand when a model is stored, and a failure
            ' only shows a message.
            Try
                cboModelS2.SelectedValue = clsSizing2.Model
                If clsSizing2.Model.Length > 0 Then
                    cboModelS2_SelectionChangeCommitted(Nothing, Nothing)
                End If
            Catch ex As Exception
                MessageBox.Show("Model not available in current mode.")
            End Try

            If clsSizing2.ModelLocked Then
                cboModelS2.BackColor = Color.DarkGray
                cboModelS2.ForeColor = Color.White
            Else
                cboModelS2.BackColor = Color.White
                cboModelS2.ForeColor = Color.Black
            End If

            ' Speed values are shown unrounded, with the same lock colouring as the models.
            txtSpeedS1.Text = CStr(clsSizing.Speed)
            If clsSizing.SpeedLocked Then
                txtSpeedS1.BackColor = Color.DarkGray
                txtSpeedS1.ForeColor = Color.White
            Else
                txtSpeedS1.BackColor = Color.White
                txtSpeedS1.ForeColor = Color.Black
            End If
            txtSpeedS2.Text = CStr(clsSizing2.Speed)
            If clsSizing2.SpeedLocked Then
                txtSpeedS2.BackColor = Color.DarkGray
                txtSpeedS2.ForeColor = Color.White
            Else
                txtSpeedS2.BackColor = Color.White
                txtSpeedS2.ForeColor = Color.Black
            End If

            ' The Tag holds the model the port angle list was filled for. When it differs from the
            ' selected model, the list is emptied and the Tag cleared, so angles for another model
            ' are not offered. The stored angle is still written to the text.
            If cboPortAngleS1.Tag <> cboModelS1.SelectedValue Then
                cboPortAngleS1.Items.Clear()
                cboPortAngleS1.Tag = ""
            End If
            cboPortAngleS1.Text = CStr(clsSizing.PortAngle)

            If clsSizing.PortAngleLocked Then
                cboPortAngleS1.BackColor = Color.DarkGray
                cboPortAngleS1.ForeColor = Color.White
            Else
                cboPortAngleS1.BackColor = Color.White
                cboPortAngleS1.ForeColor = Color.Black
            End If

            ' Same check for stage 2, against stage 2's selected model.
            If cboPortAngleS2.Tag <> cboModelS2.SelectedValue Then
                cboPortAngleS2.Items.Clear()
                cboPortAngleS2.Tag = ""
            End If
            cboPortAngleS2.Text = CStr(clsSizing2.PortAngle)

            If clsSizing2.PortAngleLocked Then
                cboPortAngleS2.BackColor = Color.DarkGray
                cboPortAngleS2.ForeColor = Color.White
            Else
                cboPortAngleS2.BackColor = Color.White
                cboPortAngleS2.ForeColor = Color.Black
            End If

            ' The detail label is filled after the unit combo is set, because GetFlowDetail reads
            ' that combo's SelectedValue.
            lblActInletVolumeS1.Text = CStr(RoundIt(clsSizing.ActInletVolume, 2))
            cboActInletVolumeUOMS1.SelectedValue = CInt(clsSizing.ActInletVolumeUOM)
            lblActInletVolumeUOMS1Detail.Text = GetFlowDetail(CInt(cboActInletVolumeUOMS1.SelectedValue))

            lblPressureRatioS1.Text = CStr(RoundIt(clsSizing.PresRatio, 2))
            lblRequiredHPS1.Text = CStr(clsSizing.RequiredHP)
            cboRequiredHPUOMS1.SelectedValue = CInt(clsSizing.RequiredHPUOM)
            lblDischgTempS1.Text = CStr(clsSizing.DischargeTemp)
            cboDischgTempUOMS1.SelectedValue = CInt(clsSizing.DischargeTempUOM)
            ' Both handlers are invoked directly. Setting SelectedValue in code raises no
            ' SelectionChangeCommitted, and setting Text raises TextChanged only when the text
            ' actually changes, so calling them here makes their updates run for every load.
            cboDischgTempUOMS1_SelectionChangeCommitted(Nothing, Nothing)
            lblDischgTempS1_TextChanged(Nothing, Nothing)

            lblJacketHeatS1.Text = CStr(clsSizing.JacketHeat)
            cboJacketHeatUOMS1.SelectedValue = CInt(clsSizing.JacketHeatUOM)
            lblCoolingWaterFlowS1.Text = CStr(clsSizing.CoolingWater)
            cboCoolingWaterFlowUOMS1.SelectedValue = CInt(clsSizing.CoolingWaterUOM)

            lblActInletVolumeS2.Text = CStr(RoundIt(clsSizing2.ActInletVolume, 2))
            cboActInletVolumeUOMS2.SelectedValue = CInt(clsSizing2.ActInletVolumeUOM)
            lblActInletVolumeUOMS2Detail.Text = GetFlowDetail(CInt(cboActInletVolumeUOMS2.SelectedValue))

            lblPressureRatioS2.Text = CStr(RoundIt(clsSizing2.PresRatio, 2))
            lblRequiredHPS2.Text = CStr(clsSizing2.RequiredHP)
            cboRequiredHPUOMS2.SelectedValue = CInt(clsSizing2.RequiredHPUOM)
            lblDischgTempS2.Text = CStr(clsSizing2.DischargeTemp)
            cboDischgTempUOMS2.SelectedValue = CInt(clsSizing2.DischargeTempUOM)
            ' Stage 2's discharge temperature handlers are forced to run for the same reason as
            ' stage 1's.
            cboDischgTempUOMS2_SelectionChangeCommitted(Nothing, Nothing)
            lblDischgTempS2_TextChanged(Nothing, Nothing)
            lblJacketHeatS2.Text = CStr(clsSizing2.JacketHeat)
            cboJacketHeatUOMS2.SelectedValue = CInt(clsSizing2.JacketHeatUOM)
            lblCoolingWaterFlowS2.Text = CStr(clsSizing2.CoolingWater)
            cboCoolingWaterFlowUOMS2.SelectedValue = CInt(clsSizing2.CoolingWaterUOM)

            ' The combined first-stage inlet volume repeats stage 1's actual inlet volume and
            ' unit.
            lblFirstStageInletVolume2c.Text = CStr(RoundIt(clsSizing.ActInletVolume, 2))
            cboFirstStageInletVolumeUOM2c.SelectedValue = CInt(clsSizing.ActInletVolumeUOM)
            lblFirstStageInletVolumeDetail.Text = GetFlowDetail(CInt(cboFirstStageInletVolumeUOM2c.SelectedValue))

            ' The larger stage ratio is shown. On a tie, stage 2's value is used, which is the
            ' same number.
            If clsSizing.PresRatio > clsSizing2.PresRatio Then
                lblGreatestPressureRatio2c.Text = CStr(RoundIt(clsSizing.PresRatio, 2))
            Else
                lblGreatestPressureRatio2c.Text = CStr(RoundIt(clsSizing2.PresRatio, 2))
            End If
            ' Stage 2 power is converted into stage 1's unit before adding, and the total is shown
            ' in stage 1's unit. For example, 50 and 30 in the same unit show 80. Unlike the
            ' torque total, this sum is not rounded.
            lblTotalHPRequired2c.Text = CStr(clsSizing.RequiredHP + PowerConvert(clsSizing2.RequiredHP, clsSizing2.RequiredHPUOM, clsSizing.RequiredHPUOM))
            cboTotalHPRequiredUOM2c.SelectedValue = CInt(clsSizing.RequiredHPUOM)
            ' Stage 2 torque is converted into stage 1's unit before adding; each stage label
            ' takes its own stage's unit.
            lblTotalOpTorque2c.Text = CStr(RoundIt(clsSizing.OperatingTorque + TorqueConvert(clsSizing2.OperatingTorque, clsSizing2.OperatingTorqueUOM, clsSizing.OperatingTorqueUOM), 1))
            lblTotalOpTorqueUOM2c.Text = GetTorqueUOM(clsSizing.OperatingTorqueUOM)
            lblOpTorqueS1.Text = CStr(RoundIt(clsSizing.OperatingTorque, 1))
            lblOpTorqueUOMS1.Text = GetTorqueUOM(clsSizing.OperatingTorqueUOM)
            lblOpTorqueS2.Text = CStr(RoundIt(clsSizing2.OperatingTorque, 1))
            lblOpTorqueUOMS2.Text = GetTorqueUOM(clsSizing2.OperatingTorqueUOM)

            lblSecondStageDischgTemp.Text = CStr(clsSizing2.DischargeTemp)
            cboSecondStageDischgTempUOM2c.SelectedValue = CInt(clsSizing2.DischargeTempUOM)
            cboSecondStageDischgTempUOM2c_SelectionChangeCommitted(Nothing, Nothing)
            lblSecondStageDischgTemp_TextChanged(Nothing, Nothing)
            ' This label receives the sum of both stages' jacket heat in stage 1's unit, not the
            ' larger of the two. Cooling water flow is totalled the same way, and neither sum is
            ' rounded.
            lblHighestJacketHeat2c.Text = CStr(clsSizing.JacketHeat + EnergyConvert(clsSizing2.JacketHeat, clsSizing2.JacketHeatUOM, clsSizing.JacketHeatUOM))
            cboHighestJacketHeatUOM2c.SelectedValue = CInt(clsSizing.JacketHeatUOM)
            lblTotalCoolingWaterFlow2c.Text = CStr(clsSizing.CoolingWater + FlowConvert(clsSizing2.CoolingWater, clsSizing2.CoolingWaterUOM, clsSizing.CoolingWaterUOM))
            cboTotalCoolingWaterFlowUOM2c.SelectedValue = CInt(clsSizing.CoolingWaterUOM)

            ' Warnings need both records' own IDs, so they load only after both stages have been
            ' retrieved.
            LoadWarnings2Stage(clsSizing.SizingID, clsSizing2.SizingID)

            'curves
            clsSizingCurve.RetrieveBySizing(clsSizing.SizingID, False)
            ' The flag becomes True when no curve rows exist for the first-stage sizing. A saved
            ' curve clears it.
            iNeedsCurveCalc = clsSizingCurve.EOF

        Catch ex As Exception
            ' Any uncaught error is reported with its message. The load is not retried.
            MessageBox.Show("error in form load-" & ex.Message)
        End Try
    End Sub
End Class
