' Prepares the sizing form for one proposal. LoadCombos first binds every model and
' unit-of-measure combo box to its lookup table and leaves each with no selection. The load
' handler then retrieves the proposal by mintProposalID and closes the form if it is not found.
' When the proposal has no sizing yet, a first alternate is created with fixed defaults plus unit
' codes read from the DefaultUOMs parameter, and saved. The handler then counts alternates,
' captures three tab pages, calls LoadForm and UpdateAtmPres, and sets the admin menus, tooltips
' and language checks, with bisLoading True throughout.
#Region " Imports "

Imports System.IO
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports SelbeBex.GardeLia

#End Region


Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

#Region " Events "

    ''' <summary>
    ''' Handles the form's Load event. The order matters: combos are bound before any record is
    ''' read, a sizing is created when none is found before the alternate count is taken, and the
    ''' tab page fields are set before LoadForm is called.
    ''' </summary>
    Private Sub frmSizing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Holds the DefaultUOMs value split on commas; it is filled only when a new sizing is
        ' created.
        Dim aNum() As String

        ' Set for the whole load and reset only on the last line of this handler, so the early
        ' exit for a proposal that is not found below leaves it True.
        Me.bisLoading = True
        ' Places the form 2 pixels below the top of its screen area.
        Me.Top = 2
        ' Binding runs before the proposal is read, so the combo lists already exist when LoadForm
        ' runs; each combo starts with no selection.
        Call LoadCombos()

        'populate controls
        Call clsProposal.Retrieve(mintProposalID)
        ' EOF after Retrieve is treated as the proposal not being found, as the message below
        ' says.
        If clsProposal.EOF Then
            MessageBox.Show("Proposal not found, closing...")
            ' The message box is shown before Close, so the user sees why the form goes away.
            ' With Recalc disabled, closing does not save the sizing that was never loaded.
            btnRecalc.Enabled = False
            ' Close is called from inside Load, and Exit Sub then skips the rest of the setup, so
            ' none of the code below runs without a proposal.
            Me.Close()
            Exit Sub
        End If

        ' Sizings are looked up by the ProposalID read back from the retrieved proposal. EOF here
        ' is the no-sizing case, which creates alternate 1.
        Call clsSizing.RetrieveSizingsByProposal(clsProposal.ProposalID)
        If clsSizing.EOF Then
            ' Builds the first alternate with fixed values: Alternate 1, DriveType 1, cooling
            ' water 85 in and 105 out with unit code 1 for both, and WetGas and PctSaturation 0.
            Call clsSizing.Create()
            clsSizing.ProposalID = Me.mintProposalID
            clsSizing.Alternate = 1
            clsSizing.DriveType = 1
            clsSizing.CoolingWaterTemp = 85.0
            clsSizing.CoolingWaterTempUOM = 1
            clsSizing.CoolingWaterTempOut = 105.0
            clsSizing.CoolingWaterTempOutUOM = 1
            ' This CoolingMediaUOM value is overwritten further down with aNum(7), so the saved
            ' code comes from DefaultUOMs.
            clsSizing.CoolingMediaUOM = 2
            clsSizing.WetGas = 0
            clsSizing.PctSaturation = 0
            'instantiate with defaults
            Call clsParameter.RetrieveByName("DefaultUOMs")
            ' When the DefaultUOMs parameter is absent, it is created and saved with eleven
            ' entries of 1, so later loads find it and the split below has indexes 0 to 10.
            If clsParameter.EOF Then
                Call clsParameter.Create()
                clsParameter.Name = "DefaultUOMs"
                clsParameter.Value = "1,1,1,1,1,1,1,1,1,1,1"
                Call clsParameter.Save()
            End If
            ' An existing parameter must hold at least nine comma-separated whole numbers in Short
            ' range. Fewer entries raise IndexOutOfRangeException at aNum(8), and a non-numeric
            ' entry makes CShort throw InvalidCastException. Entries 9 and 10 are not read here.
            aNum = clsParameter.Value.Split(","c)

            ' Positions map to unit kinds: 0 temperature (inlet and discharge), 1 elevation, 2
            ' pressure (inlet, atmospheric, discharge), 3 VolumeUOM and ActInletVolumeUOM, 4 HP, 5
            ' jacket heat, 6 cooling water, 7 cooling media, 8 oil consumption. For example,
            ' "2,1,3,1,1,1,1,1,1,1,1" gives InletTempUOM and DischargeTempUOM 2, ElevationUOM 1,
            ' and InletPresUOM, AtmPresUOM and DischgPresUOM 3.
            clsSizing.InletTempUOM = CShort(aNum(0))
            clsSizing.InletPresUOM = CShort(aNum(2))
            clsSizing.ElevationUOM = CShort(aNum(1))
            clsSizing.AtmPresUOM = CShort(aNum(2))
            clsSizing.DischargeTempUOM = CShort(aNum(0))
            clsSizing.DischgPresUOM = CShort(aNum(2))
            clsSizing.VolumeUOM = CShort(aNum(3))
            clsSizing.ActInletVolumeUOM = CShort(aNum(3))
            clsSizing.RequiredHPUOM = CShort(aNum(4))
            clsSizing.CoolingWaterUOM = CShort(aNum(6))
            clsSizing.CoolingMediaUOM = CShort(aNum(7))
            clsSizing.JacketHeatUOM = CShort(aNum(5))
            clsSizing.OilConsumptionUOM = CShort(aNum(8))

            ' Saved only on the create path; an existing sizing is not written here.
            Call clsSizing.Save()
        End If
        ' Counted after the possible save, across the whole proposal. mCurrentAlternate starts at
        ' 1, the same Alternate number a new sizing is given above.
        mTotalAlternates = clsSizing.RetrieveAlternateCount(clsProposal.ProposalID)
        mCurrentAlternate = 1

        ' The pages are looked up by name and kept in fields before LoadForm runs. TabPages with a
        ' string key returns Nothing when no page has that name, so renaming a page in the
        ' designer would leave its field Nothing.
        Me.tabSingle1 = Me.TabControl1.TabPages("tabSingle")
        Me.tabDouble1 = Me.TabControl1.TabPages("tab2StageCombined")
        Me.tabDouble2 = Me.TabControl1.TabPages("tab2stagePerStage")
        ' Called after the tab fields are set and while bisLoading is still True.
        Call LoadForm()

        'set atm pres in readonly
        Me.UpdateAtmPres()

        ' A case-sensitive match on "Yes" under the default binary comparison. Any other value,
        ' including Nothing, hides the admin, details, import and export menu items. LoadCombos
        ' uses the same test to choose the model list.
        If gAdminMode = "Yes" Then
            Me.AdminToolStripMenuItem.Visible = True
            Me.DetailsToolStripMenuItem.Visible = True
            Me.ImportToolStripMenuItem.Visible = True
            Me.ExportToolStripMenuItem.Visible = True
        Else
            Me.AdminToolStripMenuItem.Visible = False
            Me.DetailsToolStripMenuItem.Visible = False
            Me.ImportToolStripMenuItem.Visible = False
            Me.ExportToolStripMenuItem.Visible = False
        End If

        ' Three tooltip sets cover the model, speed and port angle controls: the ones without a
        ' suffix, those with S1 and those with S2. Each tooltip names the lock button for its
        ' cell.
        ToolTip1.SetToolTip(Me.cboModel, "Lock or unlock this cell by clicking the Model lock button.")
        ToolTip1.SetToolTip(Me.txtSpeed, "Lock or unlock this cell by clicking the Speed lock button.")
        ToolTip1.SetToolTip(Me.cboPortAngle, "Lock or unlock this cell by clicking the Port Angle lock button.")

        ToolTip1.SetToolTip(Me.cboModelS1, "Lock or unlock this cell by clicking the Model lock button.")
        ToolTip1.SetToolTip(Me.txtSpeedS1, "Lock or unlock this cell by clicking the Speed lock button.")
        ToolTip1.SetToolTip(Me.cboPortAngleS1, "Lock or unlock this cell by clicking the Port Angle lock button.")

        ToolTip1.SetToolTip(Me.cboModelS2, "Lock or unlock this cell by clicking the Model lock button.")
        ToolTip1.SetToolTip(Me.txtSpeedS2, "Lock or unlock this cell by clicking the Speed lock button.")
        ToolTip1.SetToolTip(Me.cboPortAngleS2, "Lock or unlock this cell by clicking the Port Angle lock button.")

        ' The tooltip describes an asterisk on the Recalc button; adding or removing that asterisk
        ' does not happen in this handler.
        ToolTip1.SetToolTip(Me.btnRecalc, "* indicates Input data has changed. Recalculation is required.")

        ' English is checked and the other two languages unchecked on every load, whatever was
        ' chosen before.
        Me.EnglishToolStripMenuItem.Checked = True
        Me.SpanishToolStripMenuItem.Checked = False
        Me.RussianToolStripMenuItem.Checked = False

        ' Cleared last, after every control has been filled, so the whole load runs with the flag
        ' set.
        Me.bisLoading = False
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Binds each combo box to a lookup table. DisplayMember and ValueMember are set before
    ''' DataSource so the first binding already uses the right columns. SelectedIndex is then set to
    ''' -1, because binding a non-empty list selects its first row. The unit lists come from
    ''' Conversions, except the last four, which come from clsUOMs.
    ''' </summary>
    Private Sub LoadCombos()

        'models
        If gAdminMode = "Yes" Then
            Me.cboModel.DisplayMember = "Model"
            Me.cboModel.ValueMember = "Model"
            ' Each combo makes its own call instead of sharing one result. Combos bound to the
            ' same list object in one BindingContext share a position and would change selection
            ' together.
            Me.cboModel.DataSource = clsModels.RetreiveDTBySequenceAdmin()
            ' Refresh only repaints the control; it does not reload the data.
            Me.cboModel.Refresh()
            Me.cboModel.SelectedIndex = -1

            Me.cboModelS1.DisplayMember = "Model"
            Me.cboModelS1.ValueMember = "Model"
            Me.cboModelS1.DataSource = clsModels.RetreiveDTBySequenceAdmin()
            Me.cboModelS1.Refresh()
            Me.cboModelS1.SelectedIndex = -1

            Me.cboModelS2.DisplayMember = "Model"
            Me.cboModelS2.ValueMember = "Model"
            Me.cboModelS2.DataSource = clsModels.RetreiveDTBySequenceAdmin()
            Me.cboModelS2.Refresh()
            Me.cboModelS2.SelectedIndex = -1
        Else
            Me.cboModel.DisplayMember = "Model"
            Me.cboModel.ValueMember = "Model"
            Me.cboModel.DataSource = clsModels.RetreiveDTBySequence()
            Me.cboModel.Refresh()
            Me.cboModel.SelectedIndex = -1

            Me.cboModelS1.DisplayMember = "Model"
            Me.cboModelS1.ValueMember = "Model"
            Me.cboModelS1.DataSource = clsModels.RetreiveDTBySequence()
            Me.cboModelS1.Refresh()
            Me.cboModelS1.SelectedIndex = -1

            Me.cboModelS2.DisplayMember = "Model"
            Me.cboModelS2.ValueMember = "Model"
            Me.cboModelS2.DataSource = clsModels.RetreiveDTBySequence()
            Me.cboModelS2.Refresh()
            Me.cboModelS2.SelectedIndex = -1
        End If

        'inlet temp
        Me.cboInletTempUOM.DisplayMember = "UOM"
        ' Temperature unit combos show the UOM column and return the ID column as SelectedValue.
        Me.cboInletTempUOM.ValueMember = "ID"
        ' GetTempuratureUOMDT is the source for every temperature combo, including the cooling
        ' water in and out combos further down.
        Me.cboInletTempUOM.DataSource = Conversions.GetTempuratureUOMDT
        Me.cboInletTempUOM.Refresh()
        Me.cboInletTempUOM.SelectedIndex = -1

        Me.cboInletTempUOM2c.DisplayMember = "UOM"
        Me.cboInletTempUOM2c.ValueMember = "ID"
        Me.cboInletTempUOM2c.DataSource = Conversions.GetTempuratureUOMDT
        Me.cboInletTempUOM2c.Refresh()
        Me.cboInletTempUOM2c.SelectedIndex = -1

        Me.cboInletTempUOMS1.DisplayMember = "UOM"
        Me.cboInletTempUOMS1.ValueMember = "ID"
        Me.cboInletTempUOMS1.DataSource = Conversions.GetTempuratureUOMDT
        Me.cboInletTempUOMS1.Refresh()
        Me.cboInletTempUOMS1.SelectedIndex = -1

        Me.cboInletTempUOMS2.DisplayMember = "UOM"
        Me.cboInletTempUOMS2.ValueMember = "ID"
        Me.cboInletTempUOMS2.DataSource = Conversions.GetTempuratureUOMDT
        Me.cboInletTempUOMS2.Refresh()
        Me.cboInletTempUOMS2.SelectedIndex = -1

        'dishcarge
        Me.cboDischargeTempUOM.DisplayMember = "UOM"
        Me.cboDischargeTempUOM.ValueMember = "ID"
        Me.cboDischargeTempUOM.DataSource = Conversions.GetTempuratureUOMDT
        Me.cboDischargeTempUOM.Refresh()
        Me.cboDischargeTempUOM.SelectedIndex = -1

        Me.cboICDischgTempUOM2c.DisplayMember = "UOM"
        Me.cboICDischgTempUOM2c.ValueMember = "ID"
        Me.cboICDischgTempUOM2c.DataSource = Conversions.GetTempuratureUOMDT
        Me.cboICDischgTempUOM2c.Refresh()
        Me.cboICDischgTempUOM2c.SelectedIndex = -1

        Me.cboSecondStageDischgTempUOM2c.DisplayMember = "UOM"
        Me.cboSecondStageDischgTempUOM2c.ValueMember = "ID"
        Me.cboSecondStageDischgTempUOM2c.DataSource = Conversions.GetTempuratureUOMDT
        Me.cboSecondStageDischgTempUOM2c.Refresh()
        Me.cboSecondStageDischgTempUOM2c.SelectedIndex = -1

        Me.cboDischgTempUOMS1.DisplayMember = "UOM"
        Me.cboDischgTempUOMS1.ValueMember = "ID"
        Me.cboDischgTempUOMS1.DataSource = Conversions.GetTempuratureUOMDT
        Me.cboDischgTempUOMS1.Refresh()
        Me.cboDischgTempUOMS1.SelectedIndex = -1

        Me.cboDischgTempUOMS2.DisplayMember = "UOM"
        Me.cboDischgTempUOMS2.ValueMember = "ID"
        Me.cboDischgTempUOMS2.DataSource = Conversions.GetTempuratureUOMDT
        Me.cboDischgTempUOMS2.Refresh()
        Me.cboDischgTempUOMS2.SelectedIndex = -1

        'cooling water
        Me.cboCoolingWaterTempInUOM.DisplayMember = "UOM"
        Me.cboCoolingWaterTempInUOM.ValueMember = "ID"
        Me.cboCoolingWaterTempInUOM.DataSource = Conversions.GetTempuratureUOMDT
        Me.cboCoolingWaterTempInUOM.Refresh()
        Me.cboCoolingWaterTempInUOM.SelectedIndex = -1

        Me.cboCoolingWaterTempOutUOM.DisplayMember = "UOM"
        Me.cboCoolingWaterTempOutUOM.ValueMember = "ID"
        Me.cboCoolingWaterTempOutUOM.DataSource = Conversions.GetTempuratureUOMDT
        Me.cboCoolingWaterTempOutUOM.Refresh()
        Me.cboCoolingWaterTempOutUOM.SelectedIndex = -1

        'cooling media
        Me.cboCoolingMedia.DisplayMember = "UOM"
        Me.cboCoolingMedia.ValueMember = "ID"
        ' Cooling media uses its own list, GetCoolingMediaUOMDT, unlike the cooling water
        ' temperature combos around it.
        Me.cboCoolingMedia.DataSource = Conversions.GetCoolingMediaUOMDT
        Me.cboCoolingMedia.Refresh()
        Me.cboCoolingMedia.SelectedIndex = -1

        Me.cboCoolingWaterTempUOM2c.DisplayMember = "UOM"
        Me.cboCoolingWaterTempUOM2c.ValueMember = "ID"
        Me.cboCoolingWaterTempUOM2c.DataSource = Conversions.GetTempuratureUOMDT
        Me.cboCoolingWaterTempUOM2c.Refresh()
        Me.cboCoolingWaterTempUOM2c.SelectedIndex = -1

        Me.cboCoolingWaterTempOutUOM2c.DisplayMember = "UOM"
        Me.cboCoolingWaterTempOutUOM2c.ValueMember = "ID"
        Me.cboCoolingWaterTempOutUOM2c.DataSource = Conversions.GetTempuratureUOMDT
        Me.cboCoolingWaterTempOutUOM2c.Refresh()
        Me.cboCoolingWaterTempOutUOM2c.SelectedIndex = -1

        Me.cboCoolingMedia2c.DisplayMember = "UOM"
        Me.cboCoolingMedia2c.ValueMember = "ID"
        Me.cboCoolingMedia2c.DataSource = Conversions.GetCoolingMediaUOMDT
        Me.cboCoolingMedia2c.Refresh()
        Me.cboCoolingMedia2c.SelectedIndex = -1

        'atm pres
        Me.cboAtmPressureUOM.DisplayMember = "UOM"
        Me.cboAtmPressureUOM.ValueMember = "ID"
        ' GetPressureUOMDT feeds the atmospheric, inlet, discharge and final discharge pressure
        ' combos, and also cboICPressureDropUOM2c.
        Me.cboAtmPressureUOM.DataSource = Conversions.GetPressureUOMDT
        Me.cboAtmPressureUOM.Refresh()
        Me.cboAtmPressureUOM.SelectedIndex = -1

        Me.cboAtmPressureUOM2c.DisplayMember = "UOM"
        Me.cboAtmPressureUOM2c.ValueMember = "ID"
        Me.cboAtmPressureUOM2c.DataSource = Conversions.GetPressureUOMDT
        Me.cboAtmPressureUOM2c.Refresh()
        Me.cboAtmPressureUOM2c.SelectedIndex = -1

        'inlet pres
        Me.cboInletPressureUOM.DisplayMember = "UOM"
        Me.cboInletPressureUOM.ValueMember = "ID"
        Me.cboInletPressureUOM.DataSource = Conversions.GetPressureUOMDT
        Me.cboInletPressureUOM.Refresh()
        Me.cboInletPressureUOM.SelectedIndex = -1

        Me.cboInletPressureUOM2c.DisplayMember = "UOM"
        Me.cboInletPressureUOM2c.ValueMember = "ID"
        Me.cboInletPressureUOM2c.DataSource = Conversions.GetPressureUOMDT
        Me.cboInletPressureUOM2c.Refresh()
        Me.cboInletPressureUOM2c.SelectedIndex = -1

        Me.cboInletPressureUOMS1.DisplayMember = "UOM"
        Me.cboInletPressureUOMS1.ValueMember = "ID"
        Me.cboInletPressureUOMS1.DataSource = Conversions.GetPressureUOMDT
        Me.cboInletPressureUOMS1.Refresh()
        Me.cboInletPressureUOMS1.SelectedIndex = -1

        Me.cboInletPressureUOMS2.DisplayMember = "UOM"
        Me.cboInletPressureUOMS2.ValueMember = "ID"
        Me.cboInletPressureUOMS2.DataSource = Conversions.GetPressureUOMDT
        Me.cboInletPressureUOMS2.Refresh()
        Me.cboInletPressureUOMS2.SelectedIndex = -1

        'dischg pres
        Me.cboDischgPressureUOM.DisplayMember = "UOM"
        Me.cboDischgPressureUOM.ValueMember = "ID"
        Me.cboDischgPressureUOM.DataSource = Conversions.GetPressureUOMDT
        Me.cboDischgPressureUOM.Refresh()
        Me.cboDischgPressureUOM.SelectedIndex = -1

        Me.cboDischgPressureUOMS1.DisplayMember = "UOM"
        Me.cboDischgPressureUOMS1.ValueMember = "ID"
        Me.cboDischgPressureUOMS1.DataSource = Conversions.GetPressureUOMDT
        Me.cboDischgPressureUOMS1.Refresh()
        Me.cboDischgPressureUOMS1.SelectedIndex = -1

        Me.cboDischgPressureUOMS2.DisplayMember = "UOM"
        Me.cboDischgPressureUOMS2.ValueMember = "ID"
        Me.cboDischgPressureUOMS2.DataSource = Conversions.GetPressureUOMDT
        Me.cboDischgPressureUOMS2.Refresh()
        Me.cboDischgPressureUOMS2.SelectedIndex = -1

        Me.cboFinalDischgPressureUOM2c.DisplayMember = "UOM"
        Me.cboFinalDischgPressureUOM2c.ValueMember = "ID"
        Me.cboFinalDischgPressureUOM2c.DataSource = Conversions.GetPressureUOMDT
        Me.cboFinalDischgPressureUOM2c.Refresh()
        Me.cboFinalDischgPressureUOM2c.SelectedIndex = -1

        Me.cboICPressureDropUOM2c.DisplayMember = "UOM"
        Me.cboICPressureDropUOM2c.ValueMember = "ID"
        Me.cboICPressureDropUOM2c.DataSource = Conversions.GetPressureUOMDT
        Me.cboICPressureDropUOM2c.Refresh()
        Me.cboICPressureDropUOM2c.SelectedIndex = -1

        'elevation
        Me.cboElevationUOM.DisplayMember = "UOM"
        Me.cboElevationUOM.ValueMember = "ID"
        Me.cboElevationUOM.DataSource = Conversions.GetElevationUOMDT
        Me.cboElevationUOM.Refresh()
        Me.cboElevationUOM.SelectedIndex = -1

        Me.cboElevationUOM2c.DisplayMember = "UOM"
        Me.cboElevationUOM2c.ValueMember = "ID"
        Me.cboElevationUOM2c.DataSource = Conversions.GetElevationUOMDT
        Me.cboElevationUOM2c.Refresh()
        Me.cboElevationUOM2c.SelectedIndex = -1

        'volume flow
        Me.cboVolumeUOM.DisplayMember = "UOM"
        Me.cboVolumeUOM.ValueMember = "ID"
        ' The volume list serves both the volume flow and the actual inlet volume combos, matching
        ' the shared DefaultUOMs index 3 used for VolumeUOM and ActInletVolumeUOM.
        Me.cboVolumeUOM.DataSource = Conversions.GetVolumeUOMDT
        Me.cboVolumeUOM.Refresh()
        Me.cboVolumeUOM.SelectedIndex = -1

        Me.cboVolumeUOM2c.DisplayMember = "UOM"
        Me.cboVolumeUOM2c.ValueMember = "ID"
        Me.cboVolumeUOM2c.DataSource = Conversions.GetVolumeUOMDT
        Me.cboVolumeUOM2c.Refresh()
        Me.cboVolumeUOM2c.SelectedIndex = -1

        'act volume flow
        Me.cboActInletVolumeUOM.DisplayMember = "UOM"
        Me.cboActInletVolumeUOM.ValueMember = "ID"
        Me.cboActInletVolumeUOM.DataSource = Conversions.GetVolumeUOMDT
        Me.cboActInletVolumeUOM.Refresh()
        Me.cboActInletVolumeUOM.SelectedIndex = -1

        Me.cboActInletVolumeUOMS1.DisplayMember = "UOM"
        Me.cboActInletVolumeUOMS1.ValueMember = "ID"
        Me.cboActInletVolumeUOMS1.DataSource = Conversions.GetVolumeUOMDT
        Me.cboActInletVolumeUOMS1.Refresh()
        Me.cboActInletVolumeUOMS1.SelectedIndex = -1

        Me.cboActInletVolumeUOMS2.DisplayMember = "UOM"
        Me.cboActInletVolumeUOMS2.ValueMember = "ID"
        Me.cboActInletVolumeUOMS2.DataSource = Conversions.GetVolumeUOMDT
        Me.cboActInletVolumeUOMS2.Refresh()
        Me.cboActInletVolumeUOMS2.SelectedIndex = -1

        Me.cboFirstStageInletVolumeUOM2c.DisplayMember = "UOM"
        Me.cboFirstStageInletVolumeUOM2c.ValueMember = "ID"
        Me.cboFirstStageInletVolumeUOM2c.DataSource = Conversions.GetVolumeUOMDT
        Me.cboFirstStageInletVolumeUOM2c.Refresh()
        Me.cboFirstStageInletVolumeUOM2c.SelectedIndex = -1

        'drive
        Me.cboDriveSide.DisplayMember = "UOM"
        Me.cboDriveSide.ValueMember = "ID"
        ' Drive side combos bind the same UOM and ID column names as the unit lists, so
        ' GetDriveSideDT must return a table with those columns.
        Me.cboDriveSide.DataSource = Conversions.GetDriveSideDT
        Me.cboDriveSide.Refresh()
        Me.cboDriveSide.SelectedIndex = -1

        Me.cboDriveSideS1.DisplayMember = "UOM"
        Me.cboDriveSideS1.ValueMember = "ID"
        Me.cboDriveSideS1.DataSource = Conversions.GetDriveSideDT
        Me.cboDriveSideS1.Refresh()
        Me.cboDriveSideS1.SelectedIndex = -1

        Me.cboDriveSideS2.DisplayMember = "UOM"
        Me.cboDriveSideS2.ValueMember = "ID"
        Me.cboDriveSideS2.DataSource = Conversions.GetDriveSideDT
        Me.cboDriveSideS2.Refresh()
        Me.cboDriveSideS2.SelectedIndex = -1

        'hp
        Me.cboRequiredHPUOM.DisplayMember = "UOM"
        Me.cboRequiredHPUOM.ValueMember = "ID"
        ' GetHPUOMDT serves the required HP combos and cboTotalHPRequiredUOM2c.
        Me.cboRequiredHPUOM.DataSource = Conversions.GetHPUOMDT
        Me.cboRequiredHPUOM.Refresh()
        Me.cboRequiredHPUOM.SelectedIndex = -1

        Me.cboRequiredHPUOMS1.DisplayMember = "UOM"
        Me.cboRequiredHPUOMS1.ValueMember = "ID"
        Me.cboRequiredHPUOMS1.DataSource = Conversions.GetHPUOMDT
        Me.cboRequiredHPUOMS1.Refresh()
        Me.cboRequiredHPUOMS1.SelectedIndex = -1

        Me.cboRequiredHPUOMS2.DisplayMember = "UOM"
        Me.cboRequiredHPUOMS2.ValueMember = "ID"
        Me.cboRequiredHPUOMS2.DataSource = Conversions.GetHPUOMDT
        Me.cboRequiredHPUOMS2.Refresh()
        Me.cboRequiredHPUOMS2.SelectedIndex = -1

        Me.cboTotalHPRequiredUOM2c.DisplayMember = "UOM"
        Me.cboTotalHPRequiredUOM2c.ValueMember = "ID"
        Me.cboTotalHPRequiredUOM2c.DataSource = Conversions.GetHPUOMDT
        Me.cboTotalHPRequiredUOM2c.Refresh()
        Me.cboTotalHPRequiredUOM2c.SelectedIndex = -1

        'jacket heat
        Me.cboJacketHeatUOM.DisplayMember = "UOM"
        Me.cboJacketHeatUOM.ValueMember = "ID"
        Me.cboJacketHeatUOM.DataSource = Conversions.GetJacketHeatUOMDT
        Me.cboJacketHeatUOM.Refresh()
        Me.cboJacketHeatUOM.SelectedIndex = -1

        Me.cboJacketHeatUOMS1.DisplayMember = "UOM"
        Me.cboJacketHeatUOMS1.ValueMember = "ID"
        Me.cboJacketHeatUOMS1.DataSource = Conversions.GetJacketHeatUOMDT
        Me.cboJacketHeatUOMS1.Refresh()
        Me.cboJacketHeatUOMS1.SelectedIndex = -1

        Me.cboJacketHeatUOMS2.DisplayMember = "UOM"
        Me.cboJacketHeatUOMS2.ValueMember = "ID"
        Me.cboJacketHeatUOMS2.DataSource = Conversions.GetJacketHeatUOMDT
        Me.cboJacketHeatUOMS2.Refresh()
        Me.cboJacketHeatUOMS2.SelectedIndex = -1

        Me.cboHighestJacketHeatUOM2c.DisplayMember = "UOM"
        Me.cboHighestJacketHeatUOM2c.ValueMember = "ID"
        Me.cboHighestJacketHeatUOM2c.DataSource = Conversions.GetJacketHeatUOMDT
        Me.cboHighestJacketHeatUOM2c.Refresh()
        Me.cboHighestJacketHeatUOM2c.SelectedIndex = -1

        'cooling water flow
        Me.cboCoolingWaterFlowUOM.DisplayMember = "UOM"
        Me.cboCoolingWaterFlowUOM.ValueMember = "ID"
        ' GetCoolingWaterFlowUOMDT serves the per-stage flow combos and
        ' cboTotalCoolingWaterFlowUOM2c.
        Me.cboCoolingWaterFlowUOM.DataSource = Conversions.GetCoolingWaterFlowUOMDT
        Me.cboCoolingWaterFlowUOM.Refresh()
        Me.cboCoolingWaterFlowUOM.SelectedIndex = -1

        Me.cboCoolingWaterFlowUOMS1.DisplayMember = "UOM"
        Me.cboCoolingWaterFlowUOMS1.ValueMember = "ID"
        Me.cboCoolingWaterFlowUOMS1.DataSource = Conversions.GetCoolingWaterFlowUOMDT
        Me.cboCoolingWaterFlowUOMS1.Refresh()
        Me.cboCoolingWaterFlowUOMS1.SelectedIndex = -1

        Me.cboCoolingWaterFlowUOMS2.DisplayMember = "UOM"
        Me.cboCoolingWaterFlowUOMS2.ValueMember = "ID"
        Me.cboCoolingWaterFlowUOMS2.DataSource = Conversions.GetCoolingWaterFlowUOMDT
        Me.cboCoolingWaterFlowUOMS2.Refresh()
        Me.cboCoolingWaterFlowUOMS2.SelectedIndex = -1

        Me.cboTotalCoolingWaterFlowUOM2c.DisplayMember = "UOM"
        Me.cboTotalCoolingWaterFlowUOM2c.ValueMember = "ID"
        Me.cboTotalCoolingWaterFlowUOM2c.DataSource = Conversions.GetCoolingWaterFlowUOMDT
        Me.cboTotalCoolingWaterFlowUOM2c.Refresh()
        Me.cboTotalCoolingWaterFlowUOM2c.SelectedIndex = -1

        ' These four bind clsUOMs.RetrieveDT with the description and UOMID columns instead of UOM
        ' and ID, so those column names must exist in the table it returns.
        Me.cboUOM.DisplayMember = "description"
        Me.cboUOM.ValueMember = "UOMID"
        Me.cboUOM.DataSource = clsUOMs.RetrieveDT
        Me.cboUOM.Refresh()
        Me.cboUOM.SelectedIndex = -1

        Me.cboUom2c.DisplayMember = "description"
        Me.cboUom2c.ValueMember = "UOMID"
        Me.cboUom2c.DataSource = clsUOMs.RetrieveDT
        Me.cboUom2c.Refresh()
        Me.cboUom2c.SelectedIndex = -1

        Me.cboUomS1.DisplayMember = "description"
        Me.cboUomS1.ValueMember = "UOMID"
        Me.cboUomS1.DataSource = clsUOMs.RetrieveDT
        Me.cboUomS1.Refresh()
        Me.cboUomS1.SelectedIndex = -1

        Me.cboUomS2.DisplayMember = "description"
        Me.cboUomS2.ValueMember = "UOMID"
        Me.cboUomS2.DataSource = clsUOMs.RetrieveDT
        Me.cboUomS2.Refresh()
        ' Like every combo here, this one is left without a selection; LoadCombos itself never
        ' assigns values from the sizing.
        Me.cboUomS2.SelectedIndex = -1

    End Sub

#End Region

End Class
