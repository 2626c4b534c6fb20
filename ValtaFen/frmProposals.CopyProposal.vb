' Copies the proposal selected in grdProposals into a new proposal record, along with its sizings
' and each sizing's gases, curve points and warnings. The new proposal takes Year, SalesOffice and
' ID from the form's text boxes and its other header fields from the grid's current row. Each
' record is built on a reused helper object: Create, then set fields, then Save. Child rows are
' read by the source sizing's SizingID and written against the new SizingID that Save leaves on
' clsSizings, so each sizing is saved before its children are copied. At the end the grid is
' reloaded and the new proposal is selected.
Imports SelbeBex.GardeLia
Partial Public Class frmProposals
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every header field and the source ProposalID come from grdProposals.CurrentRow, so a row
    ''' must be selected. If CurrentRow is Nothing, reading its Index throws, and the Catch below
    ''' turns that into a message box.
    ''' </summary>
    Private Sub CopyProposal()


        ' Only these two helpers are local to the call. clsProposals, clsSizingCurves and
        ' clsSizingWarnings are used without being declared here, so their state belongs to the
        ' form and carries over between calls.
        Dim clsSizings As New clstblSizings
        Dim clsSizingGases As New clstblSizingGases


        Dim dtSizings As DataTable
        Dim dtSizingGases As DataTable
        ' Holds the curve points of one source sizing and is replaced on each pass of the sizing
        ' loop.
        Dim dtSizingPoint As DataTable


        Try


            '   clsProposals


            clsProposals.Create()

            ' These three come from the text boxes rather than the grid, so the copy gets whatever
            ' identity the user has entered.
            clsProposals.Year = txtYear.Text
            clsProposals.SalesOffice = txtSalesOffice.Text
            clsProposals.ID = txtID.Text


            ' Grid values pass through CheckDBNull before they reach the properties; the sizing
            ' fields further down are assigned straight from the DataRow without it.
            clsProposals.CustomerName = CheckDBNull(grdProposals.Item("CustomerName", grdProposals.CurrentRow.Index).Value)
            clsProposals.Appl = CheckDBNull(grdProposals.Item("Appl", grdProposals.CurrentRow.Index).Value)
            clsProposals.Destination = CheckDBNull(grdProposals.Item("Destination", grdProposals.CurrentRow.Index).Value)
            clsProposals.PurchaseReference = CheckDBNull(grdProposals.Item("PurchaseReference", grdProposals.CurrentRow.Index).Value)
            clsProposals.SerialNumber = CheckDBNull(grdProposals.Item("SerialNumber", grdProposals.CurrentRow.Index).Value)

            ' The copy is dated on the day it is made, not on the original's date; the same value
            ' is set again just before Save.
            clsProposals.EnteredDate = Date.Today


            clsProposals.PrimaryAgent = CheckDBNull(grdProposals.Item("PrimaryAgent", grdProposals.CurrentRow.Index).Value)
            clsProposals.PrimaryEngineer = CheckDBNull(grdProposals.Item("PrimaryEngineer", grdProposals.CurrentRow.Index).Value)
            clsProposals.PrimarySalesPerson = CheckDBNull(grdProposals.Item("PrimarySalesPerson", grdProposals.CurrentRow.Index).Value)

            clsProposals.SecondAgent = CheckDBNull(grdProposals.Item("SecondAgent", grdProposals.CurrentRow.Index).Value)
            clsProposals.SecondEngineer = CheckDBNull(grdProposals.Item("SecondEngineer", grdProposals.CurrentRow.Index).Value)
            clsProposals.SecondSalesPerson = CheckDBNull(grdProposals.Item("SecondSalesPerson", grdProposals.CurrentRow.Index).Value)

            clsProposals.ThirdAgent = CheckDBNull(grdProposals.Item("ThirdAgent", grdProposals.CurrentRow.Index).Value)
            clsProposals.ThirdEngineer = CheckDBNull(grdProposals.Item("ThirdEngineer", grdProposals.CurrentRow.Index).Value)
            clsProposals.ThirdSalesPerson = CheckDBNull(grdProposals.Item("ThirdSalesPerson", grdProposals.CurrentRow.Index).Value)

            clsProposals.UserName = CheckDBNull(grdProposals.Item("UserName", grdProposals.CurrentRow.Index).Value)
            clsProposals.EnteredDate = Date.Today
            clsProposals.Save()


            ' Read after Save so it holds the value Save left on clsProposals; it is kept for
            ' reselecting the new row once LoadGrid has refreshed the grid.
            Dim ProposalID As Integer = clsProposals.ProposalID

            ' The source proposal's key is read from the grid here, before LoadGrid runs, as are
            ' all CurrentRow reads in this method.
            dtSizings = clsSizings.RetrieveDTSizingsByProposal(grdProposals.Item("ProposalID", grdProposals.CurrentRow.Index).Value)

            ' Tracks the SizingID of the most recently saved copied sizing, starting at 0 before
            ' the first one.
            Dim iSizingID As Integer = 0

            ' With no sizing rows, only the proposal header is copied and the method goes straight
            ' to reloading the grid.
            For Each drSizing As DataRow In dtSizings.Rows

                ' clsSizings is reused for every row, so Create is called on each pass before any
                ' field is set.
                clsSizings.Create()
                ' The new sizing is tied to the new proposal and inherits its Year, SalesOffice
                ' and ID rather than the source row's values.
                clsSizings.ProposalID = clsProposals.ProposalID
                clsSizings.Year = clsProposals.Year
                clsSizings.SalesOffice = clsProposals.SalesOffice
                clsSizings.ID = clsProposals.ID


                ' Each value is passed as it stands, DBNull included, so every column named here
                ' must exist in the table returned above.
                clsSizings.AlternateDescription = drSizing("AlternateDescription")
                clsSizings.ActInletVolume = drSizing("ActInletVolume")
                clsSizings.ActInletVolumeUOM = drSizing("ActInletVolumeUOM")
                clsSizings.AIRACFM = drSizing("AIRACFM")
                clsSizings.AIRBHP = drSizing("AIRBHP")
                clsSizings.Alternate = drSizing("Alternate")
                clsSizings.AtmPres = drSizing("AtmPres")
                clsSizings.AtmPresUOM = drSizing("AtmPresUOM")
                clsSizings.BearingLife = drSizing("BearingLife")
                clsSizings.BeltDriveSide = drSizing("Beltdriveside")
                clsSizings.BladeStress = drSizing("BladeStress")
                clsSizings.BladeTangentialForce = drSizing("BladeTangentialForce")
                clsSizings.CoolingWater = drSizing("CoolingWater")
                clsSizings.CoolingWaterTemp = drSizing("CoolingwaterTemp")
                clsSizings.CoolingWaterTempUOM = drSizing("CoolingwaterTempUOM")
                clsSizings.CoolingWaterUOM = drSizing("CoolingWaterUOM")

                clsSizings.DischargeTemp = drSizing("dischargeTemp")
                clsSizings.DischargeTempUOM = drSizing("DischargeTempUOM")
                clsSizings.DischgPres = drSizing("DischgPres")
                clsSizings.DischgPresType = drSizing("DischgPresType")

                clsSizings.DischgPresUOM = drSizing("DischgPresUOM")
                clsSizings.DriveType = drSizing("DriveType")
                clsSizings.DriveThruStage = drSizing("DriveThruStage")
                clsSizings.EAP = drSizing("EAP")
                clsSizings.Elevation = drSizing("Elevation")
                clsSizings.ElevationUOM = drSizing("ElevationUOM")
                clsSizings.GasDescription = drSizing("GasDescription")
                clsSizings.GasDiluted = drSizing("GasDiluted")
                clsSizings.HubWidth = drSizing("HubWidth")
                clsSizings.ICDischargePressureUOM = drSizing("ICDischargePressureUOM")
                clsSizings.ICDischargeTempUOM = drSizing("ICDischargeTempUOM")
                clsSizings.InletPres = drSizing("InletPres")
                clsSizings.InletPresType = drSizing("InletPresType")
                clsSizings.InletPresUOM = drSizing("InletPresUOM")
                clsSizings.InletTemp = drSizing("InletTemp")
                clsSizings.InletTempUOM = drSizing("InletTempUOM")
                clsSizings.IntercoolerDischargePress = drSizing("IntercoolerDischargePress")
                clsSizings.IntercoolerDischargeTemp = drSizing("IntercoolerDischargeTemp")
                clsSizings.JacketHeat = drSizing("JacketHeat")
                clsSizings.JacketHeatUOM = drSizing("JacketHeatUOM")
                clsSizings.KValue = drSizing("KValue")
                clsSizings.LowTemp = drSizing("LowTemp")
                clsSizings.ManualEntry = drSizing("ManualEntry")

                clsSizings.Model = drSizing("Model")
                clsSizings.ModelLocked = drSizing("ModelLocked")
                clsSizings.ModelType = drSizing("ModelType")
                clsSizings.ModelUsage = drSizing("ModelUsage")

                clsSizings.Multiplier = drSizing("Multiplier")
                clsSizings.MultiStageDrive = drSizing("MultiStageDrive")
                clsSizings.MolecularWeight = drSizing("MolecularWeight")
                clsSizings.Notes = drSizing("Notes")


                clsSizings.OilConsumption = drSizing("OilConsumption")
                clsSizings.OilConsumptionFR = drSizing("OilConsumptionFR")
                clsSizings.OilConsumptionUOM = drSizing("OilConsumptionUOM")
                clsSizings.OilGrade = drSizing("OilGrade")
                clsSizings.OilType = drSizing("OilType")


                clsSizings.PABHP = drSizing("PABHP")
                clsSizings.PAC = drSizing("PAC")
                clsSizings.PctSaturation = drSizing("PctSaturation")
                clsSizings.PortAngle = drSizing("PortAngle")
                clsSizings.PortAngleLocked = drSizing("PortAngleLocked")

                clsSizings.PresRatio = drSizing("PresRatio")
                clsSizings.PV = drSizing("PV")
                clsSizings.PVFS = drSizing("PVFS")

                clsSizings.RequiredHP = drSizing("RequiredHP")
                clsSizings.RequiredHPUOM = drSizing("RequiredHPUOM")
                clsSizings.RotorStress = drSizing("RotorStress")

                clsSizings.SeasonalTemp = drSizing("SeasonalTemp")
                clsSizings.ShaftStress = drSizing("ShaftStress")
                clsSizings.SheaveDiameter = drSizing("SheaveDiameter")
                clsSizings.SheaveToEndDistance = drSizing("SheaveToEndDistance")
                clsSizings.SpecGravity = drSizing("SpecGravity")
                clsSizings.Speed = drSizing("Speed")
                clsSizings.SpeedLocked = drSizing("SpeedLocked")

                ' A stage above 1 takes the new SizingID of the sizing saved on the previous pass.
                ' For example, with rows at stage 1 then stage 2, if the first copy saves as 501,
                ' the second gets Stage 501. A stage above 1 on the first row gets 0.
                If drSizing("Stage") > 1 Then
                    clsSizings.Stage = iSizingID
                Else
                    clsSizings.Stage = drSizing("Stage")
                End If
                clsSizings.Volume = drSizing("Volume")
                clsSizings.VolumeAdjustment = drSizing("VolumeAdjustment")
                clsSizings.VolumeUOM = drSizing("VolumeUOM")
                clsSizings.WarningMsg = drSizing("WarningMsg")
                clsSizings.WetGas = drSizing("WetGas")

                'New Property extraction
                clsSizings.CoolingWaterTempOut = drSizing("CoolingWaterTEmpOut")
                clsSizings.CoolingWaterTempOutUOM = drSizing("CoolingWaterTempOutUOM")
                clsSizings.CoolingMediaUOM = drSizing("CoolingMediaUOM")
                clsSizings.OperatingTorque = drSizing("OperatingTorque")
                clsSizings.OperatingTorqueUOM = drSizing("OperatingTorqueUOM")


                ' Save must come before the child loops because they link to clsSizings.SizingID.
                clsSizings.Save()

                ' Updated only after the stage check, so at that check iSizingID still holds the
                ' previous row's ID.
                iSizingID = clsSizings.SizingID


                ' Gases are looked up by the source sizing's SizingID, not the new one.
                dtSizingGases = clsSizingGases.RetrieveDTBySizing(drSizing("SizingID"))


                For Each drGases As DataRow In dtSizingGases.Rows

                    clsSizingGases.Create()
                    ' Links each gas to the sizing just saved.
                    clsSizingGases.SizingID = clsSizings.SizingID
                    clsSizingGases.Year = clsProposals.Year
                    clsSizingGases.SalesOffice = clsProposals.SalesOffice
                    ' Unlike the sizing, the gas keeps its own row's ID instead of taking the
                    ' proposal's ID.
                    clsSizingGases.ID = drGases("ID")
                    ' Alternate and Stage come from the new sizing, so gases carry the Stage
                    ' already adjusted at the stage check.
                    clsSizingGases.Alternate = clsSizings.Alternate
                    clsSizingGases.Stage = clsSizings.Stage


                    clsSizingGases.GasAmount = drGases("GasAmount")
                    clsSizingGases.GasName = drGases("GasName")
                    clsSizingGases.KValue = drGases("KValue")
                    clsSizingGases.MolecularWeight = drGases("MolecularWeight")
                    clsSizingGases.SpecificGravity = drGases("SpecificGravity")

                    clsSizingGases.Save()
                Next

                ' Curve points are also fetched by the source SizingID, with 0 passed as the
                ' second argument.
                dtSizingPoint = clsSizingCurves.RetrieveDTBySizing(drSizing.Item("SizingID"), 0)

                For Each drPerformance As DataRow In dtSizingPoint.Rows


                    clsSizingCurves.Create()

                    clsSizingCurves.SizingID = clsSizings.SizingID
                    ' Here Alternate comes from the point row itself, whereas gases and warnings
                    ' take it from the new sizing.
                    clsSizingCurves.Alternate = drPerformance("Alternate")
                    clsSizingCurves.ID = drPerformance("ID")
                    clsSizingCurves.Sequence = drPerformance("Sequence")
                    clsSizingCurves.Power = drPerformance("Power")
                    clsSizingCurves.Speed = drPerformance("Speed")
                    clsSizingCurves.UOM = drPerformance("UOM")
                    clsSizingCurves.Volume = drPerformance("Volume")
                    clsSizingCurves.VolumeUOM = drPerformance("VolumeUOM")

                    clsSizingCurves.Save()
                Next



                Dim dtWarnings As DataTable
                ' Warnings are read for the source sizing and recreated under the new one.
                dtWarnings = clsSizingWarnings.RetrieveDTSizingWarnings(drSizing("SizingID"))


                For Each drWarning As DataRow In dtWarnings.Rows

                    clsSizingWarnings.Create()

                    clsSizingWarnings.SizingID = clsSizings.SizingID
                    clsSizingWarnings.Alternate = clsSizings.Alternate
                    ' Stage is copied from the warning row unchanged, not from the adjusted sizing
                    ' Stage.
                    clsSizingWarnings.Stage = drWarning("Stage")
                    clsSizingWarnings.Warning = drWarning("Warning")
                    clsSizingWarnings.Save()

                Next


            Next
            ' Runs only after every record has been saved, so the refreshed grid includes the new
            ' proposal.
            LoadGrid()

            ' Selects the new proposal using the ID captured right after the header Save.
            SetGridRow(ProposalID)

        Catch ex As Exception
            ' The handler only reports the message; it does not undo any Save already made in this
            ' call, so a failure partway leaves the records written up to that point.
            MessageBox.Show("Error in Copy Proposal-" & ex.Message)
        End Try
    End Sub

End Class
