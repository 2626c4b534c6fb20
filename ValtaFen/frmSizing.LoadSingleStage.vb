' Fills the sizing form from the proposal and sizing records already held in clsProposal and
' clsSizing. LoadForm builds the window title and marks it read-only when btnRecalc is disabled.
' It rearranges the tab pages for a single-stage or two-stage layout and then hands the field
' loading to LoadSingleStage or Load2Stage. LoadSingleStage copies each stored value into its
' control and queries the gas, model and curve records by sizing ID. It also calls several event
' handlers directly so that dependent controls update as though the user had made the selection,
' and it writes the sizing ID and the old pressure types into shared SizingCalcs fields for later
' calculations.
Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

    Private Sub LoadForm()
        Me.Text = "Performance " & CStr(Me.clsProposal.Year) & " " & Me.clsProposal.SalesOffice & " " & CStr(CInt(Me.clsProposal.ID)) & "-" & _
                Me.clsProposal.CustomerName & " " & Me.clsProposal.Appl

        ' Read-only mode is taken from whether btnRecalc is disabled, so that button's enabled
        ' state must be settled before this method runs.
        If Not Me.btnRecalc.Enabled Then
            Me.Text = Me.Text & " - Read Only"
        End If

        Me.txtAlternate.Text = CStr(CInt(clsSizing.Alternate))

        Me.txtAlternateDescription.Text = clsSizing.AlternateDescription


        ' Shows the position among the alternates, for example "2 of 3".
        Me.lblTotalAlternates.Text = CStr(Me.mCurrentAlternate) & " of " & CStr(Me.mTotalAlternates)

        Dim newtab As TabPage
        ' Stored in the shared SizingCalcs field so that later calculations work on this sizing
        ' record.
        SizingCalcs.giSizingID = clsSizing.SizingID
        ' Stage 0 selects the single-stage layout, and any other value selects the two-stage
        ' layout.
        If clsSizing.Stage = 0 Then
            ' The loop runs over a ToArray snapshot so that removing pages does not disturb the
            ' enumeration.
            If Me.TabControl1.TabPages.Count > 5 Then
                'remove the combined/stage1/stage2 tabs
                For Each newtab In Me.TabControl1.TabPages.Cast(Of TabPage).ToArray
                    If newtab.Name = "tab2StageCombined" Then
                        Me.TabControl1.TabPages.Remove(newtab)
                    End If
                    If newtab.Name = "tab2StagePerStage" Then
                        Me.TabControl1.TabPages.Remove(newtab)
                    End If
                Next
                ' The single-stage page is added back at the front only when exactly four pages
                ' remain after the removals.
                If Me.TabControl1.TabPages.Count = 4 Then
                    Me.TabControl1.TabPages.Insert(0, tabSingle1)
                End If
            End If

            ' Curve printing is available in single-stage mode only when the form is editable.
            If Me.btnRecalc.Enabled Then
                btnPrintCurve.Enabled = True
            Else
                btnPrintCurve.Enabled = False
            End If

            Me.CToolStripMenuItem.Text = "Cvt to Multi"

            LoadSingleStage()
            LoadWarnings()
        Else
            'remove the single stage tab
            For Each newtab In Me.TabControl1.TabPages
                ' Pages are matched by Name, so renaming a tab page in the designer would stop it
                ' being removed.
                If newtab.Name = "tabSingle" Then
                    Me.TabControl1.TabPages.Remove(newtab)
                End If
            Next
            ' The two-stage pages are inserted at positions 0 and 1 only when exactly four pages
            ' remain.
            If Me.TabControl1.TabPages.Count = 4 Then
                Me.TabControl1.TabPages.Insert(0, tabDouble1)
                Me.TabControl1.TabPages.Insert(1, tabDouble2)
            End If
            ' In two-stage mode, curve printing follows the rdoDriveThru2c choice rather than
            ' read-only mode.
            btnPrintCurve.Enabled = Me.rdoDriveThru2c.Checked

            Me.CToolStripMenuItem.Text = "Cvt to Single"

            Load2Stage()

        End If


        ' Index 0 is the stage-specific page placed at the front above.
        Me.TabControl1.SelectTab(0)
        Me.txtNotes.Text = Me.clsSizing.Notes

    End Sub

    Private Sub LoadSingleStage()

        ' Any exception shows a message and skips every field after the point of failure.
        Try
            Dim bHaveGasComposition As Boolean

            Me.txtGasDescription.Text = clsSizing.GasDescription
            Me.txtSpecificGravity.Text = CStr(clsSizing.SpecGravity)
            Me.txtMW.Text = CStr(clsSizing.MolecularWeight)
            Me.txtKValue.Text = CStr(RoundIt(clsSizing.KValue, 3))
            ' Check to see if we have a gas analysis
            clsSizingGases.RetrieveGasBySizing(clsSizing.SizingID)
            ' A gas analysis exists when the retrieval returned at least one row, meaning EOF is
            ' false. Specific gravity, MW and K then become read-only because they come from that
            ' analysis.
            bHaveGasComposition = Not clsSizingGases.EOF
            chkGasesEntered.Checked = bHaveGasComposition
            btnGasAnalysisSingle.Enabled = bHaveGasComposition
            txtSpecificGravity.ReadOnly = bHaveGasComposition
            txtMW.ReadOnly = bHaveGasComposition
            txtKValue.ReadOnly = bHaveGasComposition

            Me.txtInletTemp.Text = CStr(RoundIt(clsSizing.InletTemp, 2))
            Me.cboInletTempUOM.SelectedValue = CInt(clsSizing.InletTempUOM)
            Me.txtElevation.Text = CStr(clsSizing.Elevation)
            Me.cboElevationUOM.SelectedValue = CInt(clsSizing.ElevationUOM)
            Me.txtAtmPressure.Text = CStr(clsSizing.AtmPres)
            Me.cboAtmPressureUOM.SelectedValue = CInt(clsSizing.AtmPresUOM)

            Me.txtInletPressure.Text = CStr(RoundIt(clsSizing.InletPres, 2))
            Me.cboInletPressureUOM.SelectedValue = CInt(clsSizing.InletPresUOM)
            ' The old inlet pressure type is held at 0 while the radio button is set and takes the
            ' type the button shows only afterward. Keep this order so that type is recorded after
            ' the button already shows it.
            SizingCalcs.intOldInletPresType = 0
            If clsSizing.InletPresType = 1 Then
                Me.rdoInletPressureAbs.Checked = True
            Else
                Me.rdoInletPressureGauge.Checked = True
            End If
            ' Any type other than 1 is recorded as 2, so a stored 0 is treated as gauge, matching
            ' the radio button chosen above.
            SizingCalcs.intOldInletPresType = If(clsSizing.InletPresType = 1, 1, 2)
            Me.txtDischgPressure.Text = CStr(RoundIt(clsSizing.DischgPres, 2))
            Me.cboDischgPressureUOM.SelectedValue = CInt(clsSizing.DischgPresUOM)
            ' The discharge pressure type follows the same order as the inlet type: clear it, set
            ' the radio button, then record it.
            SizingCalcs.intOldDischgPresType = 0
            If clsSizing.DischgPresType = 1 Then
                Me.rdoDischgPressureAbs.Checked = True
            Else
                Me.rdoDischgPressureGauge.Checked = True
            End If
            SizingCalcs.intOldDischgPresType = If(clsSizing.DischgPresType = 1, 1, 2)
            Me.txtVolume.Text = CStr(RoundIt(clsSizing.Volume, 2))
            Me.cboVolumeUOM.SelectedValue = CInt(clsSizing.VolumeUOM)
            ' The detail label reads the combo's SelectedValue after it has been assigned, so it
            ' reflects the value the combo actually accepted.
            Me.lblVolumeDetail.Text = GetFlowDetail(CInt(cboVolumeUOM.SelectedValue))
            Me.txtCoolingWaterTempIn.Text = CStr(clsSizing.CoolingWaterTemp)
            Me.txtCoolingWaterTempOut.Text = CStr(clsSizing.CoolingWaterTempOut)
            Me.cboCoolingWaterTempInUOM.SelectedValue = CInt(clsSizing.CoolingWaterTempUOM)
            Me.cboCoolingWaterTempOutUOM.SelectedValue = CInt(clsSizing.CoolingWaterTempOutUOM)
            Me.cboCoolingMedia.SelectedValue = CInt(clsSizing.CoolingMediaUOM)
            ' The handler is called directly with Nothing arguments, after SelectedValue is set,
            ' to apply the cooling-media-dependent control state.
            Me.cboCoolingMedia_SelectionChangeCommitted(Nothing, Nothing)
            Me.txtPctSaturation.Text = CStr(clsSizing.PctSaturation)
            ' The text written just above is parsed back, so 105 turns the box yellow while 100
            ' leaves it light gray.
            If CDbl(txtPctSaturation.Text) > 100.0 Then
                txtPctSaturation.BackColor = Color.Yellow
            Else
                txtPctSaturation.BackColor = Color.LightGray
            End If

            ' A DriveType of 1 means direct drive, and every other value selects V-belt.
            If clsSizing.DriveType = 1 Then
                Me.rdoDriveDirect.Checked = True
            Else
                Me.rdoDriveVBelt.Checked = True
            End If
            Me.txtSheaveDiameter.Text = CStr(clsSizing.SheaveDiameter)
            Me.txtHubWidth.Text = CStr(clsSizing.HubWidth)
            Me.cboDriveSide.SelectedValue = CInt(clsSizing.BeltDriveSide)
            Me.txtSheaveToEnd.Text = CStr(clsSizing.SheaveToEndDistance)
            ' This inner Try lets a failed model selection show a message and still continue
            ' loading the remaining fields.
            Try
                Me.cboModel.SelectedValue = clsSizing.Model
                ' The model handler runs only when a model name is stored.
                If clsSizing.Model.Length > 0 Then
                    Me.cboModel_SelectionChangeCommitted(Nothing, Nothing)
                End If
            Catch ex As Exception
                MessageBox.Show("Model not available under current mode.")
            End Try


            clsModels.Retrieve(clsSizing.Model)
            ' When the model is found, the link points to its own page and the speed trackbar
            ' takes the model's minimum and maximum speeds. Otherwise the link points to the
            ' general products page and the trackbar range is left unchanged.
            If Not clsModels.EOF Then
                Me.lnkStage1.Links.Clear()
                Me.lnkStage1.Text = "Click here to see information about model " & clsSizing.Model
                Me.lnkStage1.Visible = True
                ' A "Booster" model type selects the high-pressure page path, and any other type
                ' selects the low-pressure path.
                If clsModels.ModelType = "Booster" Then
                    Me.lnkStage1.Links.Add(0, lnkStage1.Text.Length, "http://www.vendor.example/products/high-pressure-models/high-pressure-compressor-model-" & clsSizing.Model.ToLower & "/")
                Else
                    Me.lnkStage1.Links.Add(0, lnkStage1.Text.Length, "http://www.vendor.example/products/low-pressure-models/low-pressure-compressor-model-" & clsSizing.Model.ToLower & "/")
                End If

                Me.lnkStage2.Visible = False
                Me.lnk2Stage.Visible = False

                tbarSpeed.Minimum = CInt(clsModels.Minspd)
                tbarSpeed.Maximum = CInt(clsModels.Maxspd)
            Else
                Me.lnkStage1.Links.Clear()
                Me.lnkStage1.Text = "Click here to see information about available models"
                Me.lnkStage1.Visible = True
                Me.lnkStage1.Links.Add(0, lnkStage1.Text.Length, "http://www.vendor.example/products/")
                Me.lnkStage2.Visible = False
                Me.lnk2Stage.Visible = False
            End If

            ' Locked values are shown dark gray with white text to set them apart from editable
            ' ones.
            If clsSizing.ModelLocked Then
                Me.cboModel.BackColor = Color.DarkGray
                Me.cboModel.ForeColor = Color.White
            Else
                Me.cboModel.BackColor = Color.White
                Me.cboModel.ForeColor = Color.Black
            End If
            Me.txtSpeed.Text = CStr(clsSizing.Speed)
            If clsSizing.SpeedLocked Then
                Me.txtSpeed.BackColor = Color.DarkGray
                Me.txtSpeed.ForeColor = Color.White
            Else
                Me.txtSpeed.BackColor = Color.White
                Me.txtSpeed.ForeColor = Color.Black
            End If

            ' Tag records the model the port angle list was filled for. When the selected model
            ' differs, the list is cleared and Tag is reset so that angles from another model are
            ' not offered.
            If Me.cboPortAngle.Tag <> Me.cboModel.SelectedValue Then
                'clear our the list of port angles
                Me.cboPortAngle.Items.Clear()
                Me.cboPortAngle.Tag = ""
            End If

            ' The text is set directly, so the stored angle shows even when the item list is
            ' empty.
            Me.cboPortAngle.Text = CStr(clsSizing.PortAngle)
            If clsSizing.PortAngleLocked Then
                Me.cboPortAngle.BackColor = Color.DarkGray
                Me.cboPortAngle.ForeColor = Color.White
            Else
                Me.cboPortAngle.BackColor = Color.White
                Me.cboPortAngle.ForeColor = Color.Black
            End If
            Me.lblActInletVolume.Text = CStr(clsSizing.ActInletVolume)
            Me.cboActInletVolumeUOM.SelectedValue = CInt(clsSizing.ActInletVolumeUOM)
            Me.lblActInletVolumeDetail.Text = GetFlowDetail(CInt(cboActInletVolumeUOM.SelectedValue))
            Me.lblPressureRatio.Text = CStr(clsSizing.PresRatio)
            Me.lblRequiredHP.Text = CStr(clsSizing.RequiredHP)
            Me.cboRequiredHPUOM.SelectedValue = CInt(clsSizing.RequiredHPUOM)


            ' Torque is rounded to one place, and its unit label comes from GetTorqueUOM rather
            ' than from a combo.
            Me.lblOperatingTorque.Text = CStr(RoundIt(clsSizing.OperatingTorque, 1))
            Me.lblOpTorqueUOM.Text = GetTorqueUOM(clsSizing.OperatingTorqueUOM)
            Me.lblDischargeTemp.Text = CStr(clsSizing.DischargeTemp)
            Me.cboDischargeTempUOM.SelectedValue = CInt(clsSizing.DischargeTempUOM)
            ' Both handlers are invoked directly so that the discharge-temperature display is
            ' refreshed after the stored value and unit are set.
            Me.cboDischargeTempUOM_SelectionChangeCommitted(Nothing, Nothing)
            Me.lblDischargeTemp_TextChanged(Nothing, Nothing)

            Me.lblJacketHeat.Text = CStr(clsSizing.JacketHeat)
            Me.cboJacketHeatUOM.SelectedValue = CInt(clsSizing.JacketHeatUOM)
            Me.lblCoolingWaterFlow.Text = CStr(clsSizing.CoolingWater)
            Me.cboCoolingWaterFlowUOM.SelectedValue = CInt(clsSizing.CoolingWaterUOM)

            Me.clsSizingCurve.RetrieveBySizing(Me.clsSizing.SizingID, False)
            ' With no stored curve rows, iNeedsCurveCalc becomes True, which marks the curve as
            ' still needing calculation.
            Me.iNeedsCurveCalc = clsSizingCurve.EOF

        Catch ex As Exception
            MessageBox.Show("error loading form-" & ex.Message)
        End Try
    End Sub

End Class
