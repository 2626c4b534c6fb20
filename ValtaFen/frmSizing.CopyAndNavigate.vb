' Copies a proposal's current alternate into a new alternate, and moves the sizing form between
' alternates. CopySizing reads every row of the shown alternate, saves each one again under a
' freshly numbered alternate and can also copy each row's gases, curve points and warnings. The
' Prev and Next handlers first save or recalculate pending edits, then move the shared clsSizing
' record. If there is no record in that direction they restore the previous one. Two focus
' handlers on the inlet temperature unit combo keep its earlier value and replay a typed
' selection.
Imports System.IO
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO.FileSystem
Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the new alternate number, or that number with nothing saved if the current alternate
    ''' has no rows. When argCopyGases is True, gases, curve points and warnings are copied per
    ''' stage row as well.
    ''' </summary>
    Private Function CopySizing(ByVal argCopyGases As Boolean) As Integer
        Dim logic As New SelbeBex.GardeLia.clstblSizings
        ' Source rows are every stage row stored for the proposal's alternate that is currently
        ' loaded in clsSizing.
        Dim dt As DataTable = logic.RetrieveDTByAlternate(clsSizing.ProposalID, clsSizing.Alternate)
        Dim sizingID As Integer
        ' Fetched once before the loop so every copied row lands in the same new alternate rather
        ' than each getting its own.
        Dim newAlternate As Integer = clsSizing.RetrieveNewAlternate(clsSizing.ProposalID)
        ' Holds the SizingID of the last saved copy whose Stage was positive. It stays 0 until
        ' such a copy exists, and the Stage assignment below depends on it.
        sizingID = 0
        For Each dr As DataRow In dt.Rows
            ' The same clsSizings object is reused. Create is called for each row before its
            ' fields are set, and Save writes that row as a new record.
            logic.Create()
            ' Header fields come from the loaded clsSizing rather than the source row, so the copy
            ' keeps the proposal identity and only the alternate number changes.
            logic.ProposalID = clsSizing.ProposalID
            logic.Year = clsSizing.Year
            logic.SalesOffice = clsSizing.SalesOffice
            logic.ID = clsSizing.ID
            logic.AlternateDescription = clsSizing.AlternateDescription
            logic.ActInletVolume = dr("ActInletVolume")
            logic.ActInletVolumeUOM = dr("ActInletVolumeUOM")
            logic.AIRACFM = dr("AIRACFM")
            logic.AIRBHP = dr("AIRBHP")
            logic.Alternate = newAlternate
            logic.AtmPres = dr("AtmPres")
            logic.AtmPresUOM = dr("AtmPresUOM")
            logic.BearingLife = dr("BearingLife")
            logic.BeltDriveSide = dr("Beltdriveside")
            logic.BladeStress = dr("BladeStress")
            logic.BladeTangentialForce = dr("BladeTangentialForce")
            logic.CoolingWater = dr("CoolingWater")
            logic.CoolingWaterTemp = dr("CoolingwaterTemp")
            logic.CoolingWaterTempUOM = dr("CoolingwaterTempUOM")
            ' These few columns go through GlobalCode.CheckDBNull and CheckDecimal before CDec.
            ' The other columns are assigned straight from the row.
            logic.CoolingWaterTempOut = CDec(GlobalCode.CheckDecimal(GlobalCode.CheckDBNull(dr("CoolingWaterTempOut"))))
            logic.CoolingWaterTempOutUOM = CDec(GlobalCode.CheckDecimal(GlobalCode.CheckDBNull(dr("CoolingWaterTempOutUOM"))))
            logic.CoolingMediaUOM = CDec(GlobalCode.CheckDecimal(GlobalCode.CheckDBNull(dr("CoolingMediaUOM"))))
            logic.CoolingWaterUOM = dr("CoolingWaterUOM")
            logic.DischargeTemp = dr("dischargeTemp")
            logic.DischargeTempUOM = dr("DischargeTempUOM")
            logic.DischgPres = dr("DischgPres")
            logic.DischgPresType = dr("DischgPresType")
            logic.DischgPresUOM = dr("DischgPresUOM")
            logic.DriveType = dr("DriveType")
            logic.DriveThruStage = dr("DriveThruStage")
            logic.EAP = dr("EAP")
            logic.Elevation = dr("Elevation")
            logic.ElevationUOM = dr("ElevationUOM")
            logic.GasDescription = dr("GasDescription")
            logic.GasDiluted = dr("GasDiluted")
            logic.HubWidth = dr("HubWidth")
            logic.ICDischargePressureUOM = dr("ICDischargePressureUOM")
            logic.ICDischargeTempUOM = dr("ICDischargeTempUOM")
            logic.InletPres = dr("InletPres")
            logic.InletPresType = dr("InletPresType")
            logic.InletPresUOM = dr("InletPresUOM")
            logic.InletTemp = dr("InletTemp")
            logic.InletTempUOM = dr("InletTempUOM")
            logic.IntercoolerDischargePress = dr("IntercoolerDischargePress")
            logic.IntercoolerDischargeTemp = dr("IntercoolerDischargeTemp")
            logic.JacketHeat = dr("JacketHeat")
            logic.JacketHeatUOM = dr("JacketHeatUOM")
            logic.KValue = dr("KValue")
            logic.LowTemp = dr("LowTemp")
            logic.ManualEntry = dr("ManualEntry")
            logic.Model = dr("Model")
            logic.ModelLocked = dr("ModelLocked")
            logic.ModelType = dr("ModelType")
            logic.ModelUsage = dr("ModelUsage")
            logic.MolecularWeight = dr("MolecularWeight")
            logic.Multiplier = dr("Multiplier")
            logic.MultiStageDrive = dr("MultiStageDrive")
            logic.Notes = dr("Notes")
            logic.OilConsumption = dr("OilConsumption")
            logic.OilConsumptionFR = dr("OilConsumptionFR")
            logic.OilConsumptionUOM = dr("OilConsumptionUOM")
            logic.OilGrade = dr("OilGrade")
            logic.OilType = dr("OilType")
            logic.OperatingTorque = CDec(GlobalCode.CheckDecimal(GlobalCode.CheckDBNull(dr("OperatingTorque"))))
            logic.OperatingTorqueUOM = CDec(GlobalCode.CheckDecimal(GlobalCode.CheckDBNull(dr("OperatingTorqueUOM"))))
            logic.PABHP = dr("PABHP")
            logic.PAC = dr("PAC")
            logic.PctSaturation = dr("PctSaturation")
            logic.PortAngle = dr("PortAngle")
            logic.PortAngleLocked = dr("PortAngleLocked")
            logic.PresRatio = dr("PresRatio")
            logic.PV = dr("PV")
            logic.PVFS = dr("PVFS")
            logic.RequiredHP = dr("RequiredHP")
            logic.RequiredHPUOM = dr("RequiredHPUOM")
            logic.RotorStress = dr("RotorStress")
            logic.SeasonalTemp = dr("SeasonalTemp")
            logic.ShaftStress = dr("ShaftStress")
            logic.SheaveDiameter = dr("SheaveDiameter")
            logic.SheaveToEndDistance = dr("SheaveToEndDistance")
            logic.SpecGravity = dr("SpecGravity")
            logic.Speed = dr("Speed")
            logic.SpeedLocked = dr("SpeedLocked")
            ' Once a positive-stage copy has been saved, each later row's Stage becomes the
            ' SizingID of the copy saved just before it. For example, if row 1 has Stage 1 and
            ' saves as 500, row 2 gets Stage 500 and saves as 501, and row 3 gets Stage 501. If
            ' row 1 has Stage 0, sizingID stays 0 and row 2 keeps its own Stage.
            If sizingID > 0 Then
                logic.Stage = sizingID
            Else
                logic.Stage = dr("Stage")
            End If
            logic.Volume = dr("Volume")
            logic.VolumeAdjustment = dr("VolumeAdjustment")
            logic.VolumeUOM = dr("VolumeUOM")
            logic.WarningMsg = dr("WarningMsg")
            logic.WetGas = dr("WetGas")
            logic.Save()
            ' Reads Stage after Save, so both a copied source stage and a chained SizingID move
            ' sizingID forward to the copy just written.
            If logic.Stage > 0 Then
                sizingID = logic.SizingID
            End If
            If argCopyGases Then
                ' Child rows are looked up by the source row's SizingID but saved against
                ' logic.SizingID, the new copy, so the original's children stay unchanged.
                Dim dt2 As DataTable = clsSizingGases.RetrieveDTBySizing(dr("SizingID"))
                For Each dr2 As DataRow In dt2.Rows
                    ' Gas rows take Alternate and Stage from the new copy, and the gas data comes
                    ' from the source.
                    clsSizingGases.Create()
                    clsSizingGases.SizingID = logic.SizingID
                    clsSizingGases.Year = logic.Year
                    clsSizingGases.SalesOffice = logic.SalesOffice
                    clsSizingGases.ID = dr2("ID")
                    clsSizingGases.Alternate = logic.Alternate
                    clsSizingGases.Stage = logic.Stage
                    clsSizingGases.GasAmount = CSng(dr2("GasAmount"))
                    clsSizingGases.GasName = dr2("GasName")
                    clsSizingGases.KValue = dr2("KValue")
                    clsSizingGases.MolecularWeight = dr2("MolecularWeight")
                    clsSizingGases.SpecificGravity = dr2("SpecificGravity")
                    clsSizingGases.Save()
                Next

                ' Curve points keep the Alternate value stored on the source curve row, unlike
                ' gases and warnings, which take the new copy's alternate.
                dt2 = clsSizingCurve.RetrieveDTBySizing(dr("SizingID"), 0)
                For Each dr3 As DataRow In dt2.Rows
                    clsSizingCurve.Create()
                    clsSizingCurve.SizingID = logic.SizingID
                    clsSizingCurve.Alternate = dr3("Alternate")
                    clsSizingCurve.ID = dr3("ID")
                    clsSizingCurve.Sequence = dr3("Sequence")
                    clsSizingCurve.Power = dr3("Power")
                    clsSizingCurve.Speed = dr3("Speed")
                    clsSizingCurve.UOM = dr3("UOM")
                    clsSizingCurve.Volume = dr3("Volume")
                    clsSizingCurve.VolumeUOM = dr3("VolumeUOM")
                    clsSizingCurve.Save()
                Next

                ' Warnings take the new alternate, but their Stage comes from the source warning
                ' row, not from the stage chained above.
                dt2 = clsSizingWarnings.RetrieveDTSizingWarnings(dr("SizingID"))
                For Each dr4 As DataRow In dt2.Rows
                    clsSizingWarnings.Create()
                    clsSizingWarnings.SizingID = logic.SizingID
                    clsSizingWarnings.Alternate = logic.Alternate
                    clsSizingWarnings.Stage = dr4("Stage")
                    clsSizingWarnings.Warning = dr4("Warning")
                    clsSizingWarnings.Save()
                Next
            End If
        Next

        Return newAlternate
    End Function

    ''' <summary>
    ''' Pending edits are handled before moving. A leading "*" on the Recalc caption marks a sizing
    ''' that needs recalculating. The user either recalculates, or saves and clears the marker by
    ''' resetting the caption.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        If btnRecalc.Enabled Then
            If btnRecalc.Text.StartsWith("*") Then
                If MessageBox.Show("Sizing needs to be recalculated, would you like to do that now?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    btnRecalc_Click(Nothing, Nothing)
                Else
                    SaveSizing()
                    btnRecalc.Text = "Recalc"
                End If
            Else
                SaveSizing()
            End If
        End If

        ' Retrieving the previous alternate moves clsSizing even when nothing is found. The old
        ' SizingID is kept so the form can reload the record it was showing.
        Dim gOldSizingID As Integer = clsSizing.SizingID
        clsSizing.RetrievePrevAlternate(clsSizing.ProposalID, clsSizing.Alternate)
        If clsSizing.EOF Then
            MessageBox.Show("Already at the first Alternate.")

            clsSizing.Retrieve(gOldSizingID)
        Else
            ' mCurrentAlternate is moved only on success, so the counter stays in step with the
            ' record clsSizing holds.
            mCurrentAlternate -= 1
        End If
        ' Runs on both paths: after an EOF the form reloads the restored record, otherwise it
        ' loads the previous alternate.
        LoadForm()
    End Sub

    ''' <summary>
    ''' Mirrors btnPrev_Click, except that reaching the end can create a new alternate instead of
    ''' only stopping.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If btnRecalc.Enabled Then
            If btnRecalc.Text.StartsWith("*") Then
                If MessageBox.Show("Sizing needs to be recalculated, would you like to do that now?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    btnRecalc_Click(Nothing, Nothing)
                Else
                    SaveSizing()
                    btnRecalc.Text = "Recalc"
                End If
            Else
                SaveSizing()
            End If
        End If

        Dim gOldSizingID As Integer = clsSizing.SizingID
        clsSizing.RetrieveNextAlternate(clsSizing.ProposalID, clsSizing.Alternate)
        If clsSizing.EOF Then
            ' The old record is restored before the copy prompt, so a copy started from here works
            ' from the last alternate rather than an empty position.
            clsSizing.Retrieve(gOldSizingID)
            If btnRecalc.Enabled Then
                ' The copy offer appears only while Recalc is enabled. If the user declines, or
                ' Recalc is disabled, the last alternate is simply reloaded.
                If MessageBox.Show("At the end, do you want to copy the last Alternate?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    CopyToolStripMenuItem1_Click(Nothing, Nothing)
                Else
                    LoadForm()
                End If
            Else
                LoadForm()
            End If
        Else
            ' mCurrentAlternate is raised only after a record was found, matching the decrement in
            ' btnPrev_Click.
            mCurrentAlternate += 1
            LoadForm()
        End If
    End Sub

    ''' <summary>
    ''' Records the unit selected when focus arrives in intOldInletTempUOM, so that value is still
    ''' available after the user changes the combo.
    ''' </summary>
    Private Sub cboInletTempUOM2c_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInletTempUOM2c.Enter
        intOldInletTempUOM = cboInletTempUOM2c.SelectedValue
    End Sub

    ''' <summary>
    ''' When ComboTextSelect returns True, the commit handler runs with Nothing arguments, as if the
    ''' user had committed a selection from the list.
    ''' </summary>
    Private Sub cboInletTempUOM2c_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOM2c.LostFocus
        If ComboTextSelect(cboInletTempUOM2c) Then
            cboInletTempUOM2c_SelectionChangeCommitted(Nothing, Nothing)
        End If
    End Sub

End Class
