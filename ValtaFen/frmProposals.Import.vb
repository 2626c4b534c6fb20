Imports System.IO
Imports System.Xml
Imports SelbeBex.GardeLia

Partial Public Class frmProposals
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole import on the UI thread. It returns early, having written nothing, when the
    ''' dialog is cancelled or the user declines to replace an existing proposal.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        OpenFileDialog1.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        OpenFileDialog1.Filter = "Telvirex Export|*.telvirex"
        ' Pre-fills the name box with the pattern so the dialog lists only export files from the
        ' start.
        OpenFileDialog1.FileName = "*.telvirex"

        If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim sizingDS As New DataSet
            Dim fi As FileInfo
            fi = New FileInfo(OpenFileDialog1.FileName)
            ' The reads below expect a file at the export path with ".xml" appended, for example
            ' "job.telvirex" becomes "job.telvirex.xml".
            Decompress(fi)
            Dim xmlSettings As New XmlReaderSettings
            ' With Prohibit, any DTD in the XML raises an exception instead of being processed,
            ' and the Nothing resolver means no external resources are fetched.
            xmlSettings.DtdProcessing = DtdProcessing.Prohibit
            xmlSettings.XmlResolver = Nothing
            Using xmlIn As XmlReader = XmlReader.Create(fi.FullName & ".xml", xmlSettings)
                ' ReadSchema builds the tables and columns from the schema embedded in the XML
                ' before loading the rows, so table and column names come from the file.
                sizingDS.ReadXml(xmlIn, XmlReadMode.ReadSchema)
            End Using
            ' The temporary XML is removed once the DataSet holds its contents, and everything
            ' after this works only on sizingDS.
            File.Delete(fi.FullName & ".xml")

            ' Only the first row of tblProposals is used, so the file must hold at least one
            ' proposal row. Its Year, SalesOffice and ID together form the key checked for an
            ' existing proposal.
            clsProposals.RetrieveDuplicate(sizingDS.Tables("tblProposals").Rows(0).Item("Year"), sizingDS.Tables("tblProposals").Rows(0).Item("SalesOffice"), sizingDS.Tables("tblProposals").Rows(0).Item("ID"))

            ' Not EOF means the lookup found a match, and clsProposals now holds that existing
            ' record.
            If Not clsProposals.EOF Then

                If MessageBox.Show("The performance already exists, do you want to replace the existing performance with the imported one?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    clsProposals.Delete()
                Else
                    ' These values are read from the existing record that was found, which shares
                    ' its key with the imported one.
                    MessageBox.Show("Please change your existing performance for " & clsProposals.Year & "-" & clsProposals.SalesOffice & "-" & clsProposals.ID & " and try the import again.")
                    Exit Sub
                End If

            End If

            ' Year, SalesOffice and ID are copied unchanged from the file below, so the new record
            ' takes the same key as any proposal deleted above.
            clsProposals.Create()
            clsProposals.Appl = CheckDBNull(sizingDS.Tables("tblProposals").Rows(0).Item("Appl"))
            clsProposals.CustomerName = CheckDBNull(sizingDS.Tables("tblProposals").Rows(0).Item("CustomerName"))
            clsProposals.UserName = CheckDBNull(sizingDS.Tables("tblProposals").Rows(0).Item("UserName"))
            clsProposals.PurchaseReference = CheckDBNull(sizingDS.Tables("tblProposals").Rows(0).Item("PurchaseReference"))
            clsProposals.SerialNumber = CheckDBNull(sizingDS.Tables("tblProposals").Rows(0).Item("SerialNumber"))
            clsProposals.Destination = CheckDBNull(sizingDS.Tables("tblProposals").Rows(0).Item("Destination"))
            clsProposals.EnteredDate = sizingDS.Tables("tblProposals").Rows(0).Item("EnteredDate")
            clsProposals.ID = sizingDS.Tables("tblProposals").Rows(0).Item("ID")
            clsProposals.SalesOffice = sizingDS.Tables("tblProposals").Rows(0).Item("SalesOffice")
            clsProposals.Year = sizingDS.Tables("tblProposals").Rows(0).Item("Year")
            ' After Save, the code reads clsProposals.ProposalID and links the child rows to it,
            ' not to the ProposalID stored in the file.
            clsProposals.Save()

            ' The file's own ProposalID is used only to pick this proposal's sizing rows, with the
            ' filter built by number, for example "ProposalID=42".
            Dim mySelect As DataRow() = sizingDS.Tables("tblSizings").Select("ProposalID=" & sizingDS.Tables("tblProposals").Rows(0).Item("ProposalID"))

            ' One instance of each table class is reused for every row, and Create is called
            ' before each record's fields are set.
            Dim clsSizings As New clstblSizings
            Dim clsSizingPerformanceCurve As New clstblSizingPerformanceCurve
            ' These track stage linking within one alternate. The linking depends on the order in
            ' which Select returns the rows.
            Dim previousStage As Integer = 0
            Dim previousAlternate As Integer = 0

            For Each dr As DataRow In mySelect
                clsSizings.Create()
                clsSizings.ProposalID = clsProposals.ProposalID
                clsSizings.Year = clsProposals.Year
                clsSizings.SalesOffice = clsProposals.SalesOffice
                clsSizings.ID = clsProposals.ID
                clsSizings.AlternateDescription = CheckDBNull(dr.Item("AlternateDescription"))

                clsSizings.ActInletVolume = dr.Item("ActInletVolume")
                clsSizings.ActInletVolumeUOM = dr.Item("ActInletVolumeUOM")
                clsSizings.AIRACFM = dr.Item("AIRACFM")
                clsSizings.AIRBHP = dr.Item("AIRBHP")
                ' When Alternate changes from the previous row, stage linking starts again.
                ' Because previousAlternate begins at 0, a first row with Alternate 0 does not
                ' reset, but previousStage is already 0 then.
                If previousAlternate <> dr.Item("Alternate") Then
                    previousStage = 0
                    previousAlternate = dr.Item("Alternate")
                End If

                clsSizings.Alternate = dr.Item("Alternate")
                clsSizings.AtmPres = dr.Item("AtmPres")
                clsSizings.AtmPresUOM = dr.Item("AtmPresUOM")
                clsSizings.BearingLife = dr.Item("BearingLife")
                clsSizings.BeltDriveSide = dr.Item("Beltdriveside")
                clsSizings.BladeStress = dr.Item("BladeStress")
                clsSizings.BladeTangentialForce = dr.Item("BladeTangentialForce")
                clsSizings.CoolingWater = dr.Item("CoolingWater")
                clsSizings.CoolingWaterTemp = dr.Item("CoolingwaterTemp")
                clsSizings.CoolingWaterTempUOM = dr.Item("CoolingwaterTempUOM")
                clsSizings.CoolingWaterUOM = dr.Item("CoolingWaterUOM")
                ' If any of these five columns is missing, or a value cannot be assigned, all five
                ' are set from the fallbacks in the Catch, even ones already set before the
                ' failure.
                Try

                    clsSizings.CoolingWaterTempOut = dr.Item("CoolingWaterTempOut")
                    clsSizings.CoolingWaterTempOutUOM = dr.Item("CoolingWaterTempOutUOM")
                    clsSizings.CoolingMediaUOM = dr.Item("CoolingMediaUOM")
                    clsSizings.OperatingTorque = dr.Item("OperatingTorque")
                    clsSizings.OperatingTorqueUOM = dr.Item("OperatingTorqueUOM")
                Catch ex As Exception
                    ' The outlet temperature is taken as the inlet cooling-water temperature plus
                    ' 15 in the inlet's unit, for example 85 becomes 100.
                    clsSizings.CoolingWaterTempOut = dr.Item("CoolingWaterTEmp") + 15
                    clsSizings.CoolingWaterTempOutUOM = dr.Item("CoolingWaterTempUOM")
                    clsSizings.CoolingMediaUOM = 2
                    clsSizings.OperatingTorque = 0.0
                    clsSizings.OperatingTorqueUOM = dr.Item("RequiredHPUOM")
                End Try

                clsSizings.DischargeTemp = dr.Item("dischargeTemp")
                clsSizings.DischargeTempUOM = dr.Item("DischargeTempUOM")
                clsSizings.DischgPres = dr.Item("DischgPres")
                clsSizings.DischgPresType = dr.Item("DischgPresType")
                clsSizings.DischgPresUOM = dr.Item("DischgPresUOM")
                clsSizings.DriveType = dr.Item("DriveType")
                clsSizings.DriveThruStage = dr.Item("DriveThruStage")
                clsSizings.EAP = dr.Item("EAP")
                clsSizings.Elevation = dr.Item("Elevation")
                clsSizings.ElevationUOM = dr.Item("ElevationUOM")
                clsSizings.GasDescription = dr.Item("GasDescription")
                clsSizings.GasDiluted = dr.Item("GasDiluted")
                clsSizings.HubWidth = dr.Item("HubWidth")
                clsSizings.ICDischargePressureUOM = dr.Item("ICDischargePressureUOM")
                clsSizings.ICDischargeTempUOM = dr.Item("ICDischargeTempUOM")
                clsSizings.InletPres = dr.Item("InletPres")
                clsSizings.InletPresType = dr.Item("InletPresType")
                clsSizings.InletPresUOM = dr.Item("InletPresUOM")
                clsSizings.InletTemp = dr.Item("InletTemp")
                clsSizings.InletTempUOM = dr.Item("InletTempUOM")
                clsSizings.IntercoolerDischargePress = dr.Item("IntercoolerDischargePress")
                clsSizings.IntercoolerDischargeTemp = dr.Item("IntercoolerDischargeTemp")
                clsSizings.JacketHeat = dr.Item("JacketHeat")
                clsSizings.JacketHeatUOM = dr.Item("JacketHeatUOM")
                clsSizings.KValue = dr.Item("KValue")
                clsSizings.LowTemp = dr.Item("LowTemp")
                clsSizings.ManualEntry = dr.Item("ManualEntry")
                clsSizings.Model = dr.Item("Model")
                clsSizings.ModelLocked = dr.Item("ModelLocked")
                clsSizings.ModelType = dr.Item("ModelType")
                clsSizings.ModelUsage = dr.Item("ModelUsage")
                clsSizings.MolecularWeight = dr.Item("MolecularWeight")
                clsSizings.Multiplier = dr.Item("Multiplier")
                clsSizings.MultiStageDrive = dr.Item("MultiStageDrive")
                clsSizings.Notes = CheckDBNull(dr.Item("Notes"))
                clsSizings.OilConsumption = dr.Item("OilConsumption")
                clsSizings.OilConsumptionFR = dr.Item("OilConsumptionFR")
                clsSizings.OilConsumptionUOM = dr.Item("OilConsumptionUOM")
                clsSizings.OilGrade = dr.Item("OilGrade")
                clsSizings.OilType = CheckDBNull(dr.Item("OilType"))
                clsSizings.PABHP = dr.Item("PABHP")
                clsSizings.PAC = dr.Item("PAC")
                clsSizings.PctSaturation = dr.Item("PctSaturation")
                clsSizings.PortAngle = dr.Item("PortAngle")
                clsSizings.PortAngleLocked = dr.Item("PortAngleLocked")
                clsSizings.PresRatio = dr.Item("PresRatio")
                clsSizings.PV = dr.Item("PV")
                clsSizings.PVFS = dr.Item("PVFS")
                clsSizings.RequiredHP = dr.Item("RequiredHP")
                clsSizings.RequiredHPUOM = dr.Item("RequiredHPUOM")
                clsSizings.RotorStress = dr.Item("RotorStress")
                clsSizings.SeasonalTemp = dr.Item("SeasonalTemp")
                clsSizings.ShaftStress = dr.Item("ShaftStress")
                clsSizings.SheaveDiameter = dr.Item("SheaveDiameter")
                clsSizings.SheaveToEndDistance = dr.Item("SheaveToEndDistance")
                clsSizings.SpecGravity = dr.Item("SpecGravity")
                clsSizings.Speed = dr.Item("Speed")
                clsSizings.SpeedLocked = dr.Item("SpeedLocked")

                ' Once an earlier row in the same alternate had a stage, Stage is set to that
                ' row's new SizingID instead of the file's value. For example, rows B (Stage 77)
                ' then C in one alternate: B keeps 77 and saves as 501, then C gets Stage 501.
                If previousStage > 0 Then clsSizings.Stage = previousStage Else clsSizings.Stage = dr.Item("Stage")


                clsSizings.Volume = dr.Item("Volume")
                clsSizings.VolumeAdjustment = dr.Item("VolumeAdjustment")
                clsSizings.VolumeUOM = dr.Item("VolumeUOM")
                clsSizings.WarningMsg = CheckDBNull(dr.Item("WarningMsg"))
                clsSizings.WetGas = dr.Item("WetGas")
                clsSizings.Save()

                ' Records this row's new SizingID so the next row in the alternate links to it. A
                ' chain B, C, D gives C Stage 501 and D Stage 502.
                If clsSizings.Stage > 0 Then previousStage = clsSizings.SizingID


                ' Child rows are matched on the SizingID from the file, then written under the
                ' newly saved clsSizings.SizingID. Year, SalesOffice, Alternate and Stage come
                ' from the saved sizing, while ID comes from the gas row.
                Dim myGas As DataRow() = sizingDS.Tables("tblSizingGases").Select("SizingID=" & dr.Item("SizingID"))
                For Each drGas As DataRow In myGas
                    clsSizingGases.Create()
                    clsSizingGases.SizingID = clsSizings.SizingID
                    clsSizingGases.Year = clsSizings.Year
                    clsSizingGases.SalesOffice = clsSizings.SalesOffice
                    clsSizingGases.ID = drGas.Item("ID")
                    clsSizingGases.Alternate = clsSizings.Alternate
                    clsSizingGases.Stage = clsSizings.Stage
                    clsSizingGases.GasAmount = drGas.Item("GasAmount")
                    clsSizingGases.GasName = drGas.Item("GasName")
                    clsSizingGases.KValue = drGas.Item("KValue")
                    clsSizingGases.MolecularWeight = drGas.Item("MolecularWeight")
                    clsSizingGases.SpecificGravity = drGas.Item("SpecificGravity")
                    clsSizingGases.Save()
                Next

                ' Unlike the gas rows, Alternate and ID here come from the curve row in the file,
                ' not from the saved sizing.
                Dim mySpeedCurve As DataRow() = sizingDS.Tables("tblSizingPerformanceCurve").Select("SizingID=" & dr.Item("SizingID"))
                For Each drSC As DataRow In mySpeedCurve
                    clsSizingPerformanceCurve.Create()
                    clsSizingPerformanceCurve.SizingID = clsSizings.SizingID
                    clsSizingPerformanceCurve.Alternate = drSC.Item("Alternate")
                    clsSizingPerformanceCurve.ID = drSC.Item("ID")
                    clsSizingPerformanceCurve.Sequence = drSC.Item("Sequence")
                    clsSizingPerformanceCurve.Power = drSC.Item("Power")
                    clsSizingPerformanceCurve.Speed = drSC.Item("Speed")
                    clsSizingPerformanceCurve.UOM = drSC.Item("UOM")
                    clsSizingPerformanceCurve.Volume = drSC.Item("Volume")
                    clsSizingPerformanceCurve.VolumeUOM = drSC.Item("VolumeUOM")
                    clsSizingPerformanceCurve.Save()

                Next

                ' The warning's Alternate comes from the saved sizing, but its Stage is the file's
                ' value, not the relinked Stage computed above.
                Dim myWarnings As DataRow() = sizingDS.Tables("tblSizingWarnings").Select("SizingID=" & dr.Item("SizingID"))
                For Each drWarn As DataRow In myWarnings
                    clsSizingWarnings.Create()
                    clsSizingWarnings.SizingID = clsSizings.SizingID
                    clsSizingWarnings.Alternate = clsSizings.Alternate
                    clsSizingWarnings.Stage = drWarn.Item("Stage")
                    clsSizingWarnings.Warning = drWarn.Item("Warning")
                    clsSizingWarnings.Save()
                Next
            Next
            ' Clears the rows once every record is written, because the DataSet is not needed
            ' after the import.
            sizingDS.Clear()
            ' The new proposal's ID is copied into a local before LoadGrid runs, then passed to
            ' SetGridRow after the grid reloads.
            Dim proposalID As Integer = clsProposals.ProposalID
            LoadGrid()
            SetGridRow(proposalID)
        End If

    End Sub

End Class
