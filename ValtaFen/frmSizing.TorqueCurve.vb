' Produces a start-up torque curve report for the current sizing and handles the form's menu
' commands, link labels and gas-property text boxes. The torque handler re-sizes at the compressor
' model's minimum speed, with model and speed locked. It writes a fixed-shape torque curve through
' CalculateTorqueCurveData, previews it through PrintTorqueCurveReport, and then re-runs the
' normal sizing. The sizing objects clsSizing and clsSizing2 are shared state: each step reads and
' saves them, so the order of calls matters. Other handlers copy, delete or convert alternates and
' then rebuild the screen with LoadForm.
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the Admin menu when the pointer rests on it, so no click is needed.
    ''' </summary>
    Private Sub AdminToolStripMenuItem_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdminToolStripMenuItem.MouseHover
        AdminToolStripMenuItem.ShowDropDown()
    End Sub

    ''' <summary>
    ''' Both branches first re-size at the model's minimum speed, because the curve is computed from
    ''' the horsepower needed there. The curve is then written and previewed, and a second sizing
    ''' pass returns the sizing to its usual calculation.
    ''' </summary>
    Private Sub StartupTorqueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartupTorqueToolStripMenuItem.Click

        'need to populate "tblSizingPerformanceCurve"
        '       SizingID
        '       ID
        '       Speed
        '       Volume
        '       VolumeUom
        '       Sequence

        Dim oldspeed1 As Double
        ' The two-stage path keeps each stage's speed and lock flags here so they can be put back
        ' after the torque pass.
        Dim oldspeed2 As Double
        Dim oldmodellocked1 As Integer
        Dim oldmodellocked2 As Integer
        Dim oldspeedlocked1 As Integer
        Dim oldspeedlocked2 As Integer

        ' The "*Recalc*" caption marks inputs changed since the last calculation, so recalculating
        ' first keeps the saved sizing current.
        If btnRecalc.Text = "*Recalc*" Then
            btnRecalc_Click(Nothing, Nothing)
        End If

        SaveSizing()

        If clsSizing.Stage = 0 Then
            'Run performance for single stage
            msGatherValues(0, clsSizing.SizingID, False)
            ' A nonzero return from StandardUnits ends the whole handler, so no curve is written
            ' or printed.
            If StandardUnits() > 0 Then
                Exit Sub
            End If

            'Select a suitable compressor
            giModelLocked = 1
            ' These globals lock the model and speed, so CalculateSizing keeps the chosen model
            ' and uses gdblSpeed instead of searching.
            gsCompressorType = clsSizing.ModelType
            giSpeedLocked = 1

            clsModels.Retrieve(clsSizing.Model)
            gdblSpeed = clsModels.Minspd


            ' A positive return means the sizing failed; the handler stops before any torque data
            ' is written.
            If CalculateSizing(0, 0, 0) > 0 Then
                Exit Sub
            End If

            'Re-apply the max speed of the compressor to the sizing
            msScatterValues(0)
            ' Reloading picks up what msScatterValues and the sizing stored for this SizingID.
            clsSizing.Retrieve(clsSizing.SizingID)
        Else
            clsModels.Retrieve(clsSizing.Model)
            gdblSpeed = clsModels.Minspd
            clsModels.Retrieve(clsSizing2.Model)

            ' Both stages run on one shaft speed here, so the higher of the two model minimums is
            ' used, and neither stage goes below its own minimum.
            If clsModels.Minspd > gdblSpeed Then
                gdblSpeed = clsModels.Minspd
            End If

            oldspeed1 = clsSizing.Speed
            oldspeed2 = clsSizing2.Speed
            oldmodellocked1 = clsSizing.ModelLocked
            oldmodellocked2 = clsSizing2.ModelLocked
            oldspeedlocked1 = clsSizing.SpeedLocked
            oldspeedlocked2 = clsSizing2.SpeedLocked

            ' Both stages are saved locked at the common speed before msGatherValues reads them
            ' for Select2Stage.
            clsSizing.Speed = gdblSpeed
            clsSizing.ModelLocked = 1
            clsSizing.SpeedLocked = 1
            clsSizing.Save()

            clsSizing2.Speed = gdblSpeed
            clsSizing2.ModelLocked = 1
            clsSizing2.SpeedLocked = 1
            clsSizing2.Save()

            msGatherValues(1, clsSizing.SizingID, rdoSizeAsBooster.Checked)
            gsCompressorType = clsSizing.ModelType

            ' A failed two-stage selection only warns; the curve is still built from whatever the
            ' stages now hold.
            If Select2Stage() <> 0 Then
                MessageBox.Show("Sizing unsuccessful, please check warnings.")
            End If

            msScatterValues(1)
            clsSizing.Retrieve(clsSizing.SizingID)
            clsSizing2.Retrieve2ndStage(clsSizing.SizingID)
        End If


        ' This must follow the minimum-speed sizing, because it reads RequiredHP, which that
        ' sizing just set. The report must come after it, because the report reads the rows it
        ' writes.
        CalculateTorqueCurveData()

        PrintTorqueCurveReport()

        ' Second pass: the sizing is run again so the stored sizing reflects a normal calculation
        ' and not the torque-curve setup.
        If clsSizing.Stage = 0 Then
            'Run performance for single stage
            msGatherValues(0, clsSizing.SizingID, False)
            If StandardUnits() > 0 Then
                Exit Sub
            End If

            If CalculateSizing(0, 0, 0) > 0 Then
                Exit Sub
            End If

            'Re-apply the max speed of the compressor to the sizing
            msScatterValues(0)
            clsSizing.Save()
            SaveSizing()
        Else
            ' The values saved before the torque pass are restored to both stages before the
            ' two-stage selection runs again.
            clsSizing.Speed = oldspeed1
            clsSizing.ModelLocked = oldmodellocked1
            clsSizing.SpeedLocked = oldspeedlocked1
            clsSizing.Save()

            clsSizing2.Speed = oldspeed2
            clsSizing2.ModelLocked = oldmodellocked2
            clsSizing2.SpeedLocked = oldspeedlocked2
            clsSizing2.Save()

            msGatherValues(1, clsSizing.SizingID, rdoSizeAsBooster.Checked)

            If Select2Stage() <> 0 Then
                MessageBox.Show("Sizing unsuccessful, please check warnings.")
            End If

            msScatterValues(1)
            SaveSizing()
        End If
    End Sub

    ''' <summary>
    ''' Loads the torque rows (curve ID 1) for the sizing, adds a readable unit label to each row,
    ''' and previews the report.
    ''' </summary>
    Private Sub PrintTorqueCurveReport()
        Dim dt As DataTable

        If clsSizing.Stage = 0 Then
            dt = clsSizingCurve.RetrieveDTBySizing(clsSizing.SizingID, 1)
        Else
            dt = clsSizingCurve.RetrieveDTBySizing2Stage(clsSizing.SizingID, 1)
        End If

        ' These text columns get the labels the report prints. A label stays empty when no
        ' conversion-table ID matches the row's unit code.
        dt.Columns.Add("P1UOM")
        dt.Columns.Add("P2UOM")
        dt.Columns.Add("T1UOM")
        dt.Columns.Add("ElevUOM")
        dt.Columns.Add("APUOM")
        dt.Columns.Add("CWUOM")
        dt.Columns.Add("FlowUOM")
        dt.Columns.Add("PowerUOM")

        Dim ptable As DataTable = Conversions.GetPressureUOMDT()
        Dim tTable As DataTable = Conversions.GetTempuratureUOMDT()
        Dim vTable As DataTable = Conversions.GetVolumeUOMDT()
        Dim hpTable As DataTable = Conversions.GetHPUOMDT()

        For Each rowc As DataRow In dt.Rows
            For Each rowp As DataRow In ptable.Rows
                ' Pressure labels gain a suffix from the pressure type: type 1 appends "A" and any
                ' other value appends "G". For example, a label X with InletPresType 1 becomes
                ' "XA".
                If rowc("InletpresUOM") = rowp("ID") Then
                    rowc("P1UOM") = rowp("UOM")
                    If rowc("InletPresType") = 1 Then
                        rowc("P1UOM") &= "A"
                    Else
                        rowc("P1UOM") &= "G"
                    End If
                End If

                If rowc("DischgpresUOM") = rowp("ID") Then
                    rowc("P2UOM") = rowp("UOM")
                    If rowc("DischgPresType") = 1 Then
                        rowc("P2UOM") &= "A"
                    Else
                        rowc("P2UOM") &= "G"
                    End If
                End If

                If rowc("AtmPresUOM") = rowp("ID") Then
                    rowc("APUOM") = rowp("UOM")
                End If
            Next

            For Each rowT As DataRow In tTable.Rows
                If rowT("ID") = rowc("InletTempUOM") Then
                    rowc("T1UOM") = rowT("UOM")
                End If
                If rowT("ID") = rowc("CoolingWaterTempUOM") Then
                    rowc("CWUOM") = rowT("UOM")
                End If
            Next

            ' Elevation has no lookup table: code 1 is shown as Feet and every other code as
            ' Meters.
            If rowc("ElevationUOM") = 1 Then
                rowc("ElevUOM") = "Feet"
            Else
                rowc("ElevUOM") = "Meters"
            End If

            For Each rowhp As DataRow In hpTable.Rows
                If rowhp("ID") = rowc("RequiredHPUOM") Then
                    rowc("PowerUOM") = rowhp("UOM")
                End If
            Next

            For Each rowv As DataRow In vTable.Rows
                If rowv("ID") = rowc("ActInletVolumeUOM") Then
                    rowc("FlowUOM") = rowv("UOM")
                End If
            Next
        Next rowc
        ' AcceptChanges clears the pending-edit state of the added label values before the table
        ' is handed to the report.
        dt.AcceptChanges()

        Dim TorqueCurve As New TorqueCurve
        GenerateCrystalReports(TorqueCurve, "TorqueCurve", dt, "", Nothing, "", Nothing, "", Nothing, "Preview")
    End Sub


    ''' <summary>
    ''' Draws and prints the performance curve (curve ID 0), recalculating the sizing and curve
    ''' first when needed.
    ''' </summary>
    Private Sub btnPrintCurve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintCurve.Click
        If btnRecalc.Text = "*Recalc*" Then
            btnRecalc_Click(Nothing, Nothing)
        End If

        ' A zero actual inlet volume means performance has not been calculated, so there is
        ' nothing to plot.
        If clsSizing.ActInletVolume = 0 Then
            ' Performance Calculations need to be done.
            MessageBox.Show("Please calculate performance before displaying curves.")
            Exit Sub
        End If

        If btnRecalc.Enabled = True Then
            SaveSizing()
        End If

        ' The curve is rebuilt only when iNeedsCurveCalc is set; clearing the flag lets later
        ' prints reuse the stored points.
        If iNeedsCurveCalc = True Then
            CalcCurve()
            iNeedsCurveCalc = False
        End If

        '   Retrieve the final curve data from 'clstblSizingPerformanceCurve'
        clsSizingCurve.RetrieveBySizing(clsSizing.SizingID, 0)
        ' Printing stops if the charts cannot be filled.
        If Not PopulateCharts() = True Then
            Exit Sub
        End If

        Dim CPPower As Double = 0
        Dim CPTorque As Double = 0
        Dim CPVolume As Double = 0
        Dim iTRate As Double = 0
        Dim sUnits As String

        sUnits = "English"
        '   Report Stuff
        PrintCurveReport()
    End Sub

    ''' <summary>
    ''' Writes 23 torque-curve points for the sizing. The torque at the model's minimum speed is
    ''' computed first, then scaled by fixed speed and torque factors.
    ''' </summary>
    Private Sub CalculateTorqueCurveData()
        Dim Models As New SelbeBex.GardeLia.clstblModels
        Dim sugHorsepower As Decimal
        Dim TorqueCurveData As SelbeBex.GardeLia.clstblSizingPerformanceCurve
        Dim torque As Decimal = 0
        Dim torqueUnits As String = ""

        Models.Retrieve(clsSizing.Model)
        ' In two-stage mode this becomes the higher of both models' minimum speeds, the same speed
        ' both stages were sized at.
        Dim minSpeed As Double = Models.Minspd

        Dim sugHorsepowerUOM As Short = 0
        sugHorsepower = 0

        If clsSizing.Stage = 0 Then
            sugHorsepowerUOM = cboRequiredHPUOM.SelectedValue
            sugHorsepower = clsSizing.RequiredHP
        Else
            sugHorsepowerUOM = cboTotalHPRequiredUOM2c.SelectedValue
            sugHorsepower = clsSizing.RequiredHP() + clsSizing2.RequiredHP()
            ' Both stages were sized at the higher of the two model minimums.
            Models.Retrieve(clsSizing2.Model)
            If Models.Minspd > minSpeed Then minSpeed = Models.Minspd
        End If

        ' With unit code 1 the formula is hp × 33000 / (2π × rpm), giving lbf-ft; for example, 100
        ' at 1000 rpm gives 3,300,000 / 6283.2 ≈ 525.2. Otherwise the formula is kW × 1000 / (2π ×
        ' rpm / 60), giving Nm; for example, 75 at 1500 rpm gives 75000 / 157.08 ≈ 477.5.
        If sugHorsepowerUOM = 1 Then
            torqueUnits = "lbf-ft"
            torque = Convert.ToDouble(sugHorsepower * 33000) / (2 * Math.PI * minSpeed)
        Else
            torqueUnits = "Nm"
            torque = Convert.ToDouble(sugHorsepower * 1000) / (2 * Math.PI * minSpeed / 60)
        End If

        ' Torque factors by sequence, each a fraction of the computed torque. They pair by
        ' position with the speed factors below, and the loop bound comes from this list.
        Dim VolIndex As String = ".094,.115,.148,.197,.242,.297,.334,.397,.449,.506, .546, .594, .642, .685,.725, .8, .9, .968, .993, 1, .985, .985, 1"
        Dim Vol() As String
        Vol = VolIndex.Split(",")

        ' Speed factors as fractions of minSpeed, rising from 0 to 1. For example, sequence 19
        ' pairs 0.491 × minSpeed with torque factor 1, and the last point is minSpeed at full
        ' torque.
        Dim SpdIndex As String = ".0,.015,.032,.048,.054,.058,.059,.06,.061,.062, .064, .07, .078, .087,.099, .132, .201, .3, .4, .491, .748, .772, 1"
        Dim Spd() As String
        Spd = SpdIndex.Split(",")

        TorqueCurveData = New SelbeBex.GardeLia.clstblSizingPerformanceCurve
        ' Earlier torque rows (ID 1) for this sizing are removed first, so a repeated run does not
        ' duplicate points.
        TorqueCurveData.DeleteBySizing(clsSizing.SizingID, 1)

        Dim i As Integer
        For i = 0 To Vol.Length - 1
            TorqueCurveData.Create()
            TorqueCurveData.SizingID = clsSizing.SizingID
            TorqueCurveData.ID = 1
            TorqueCurveData.Alternate = clsSizing.Alternate
            TorqueCurveData.Sequence = i
            TorqueCurveData.Speed = minSpeed * CDbl(Spd(i))
            ' The torque value and its units go into the curve table's Volume and VolumeUOM
            ' fields. ID 1 is what keeps these rows apart from the ID 0 performance curve.
            TorqueCurveData.Volume = torque * CDbl(Vol(i))
            TorqueCurveData.VolumeUOM = torqueUnits
            TorqueCurveData.Save()
        Next

    End Sub

    Private Sub lnkStage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkStage1.Click

    End Sub

    ''' <summary>
    ''' Marks the link visited and hands its LinkData string to the shell to open.
    ''' </summary>
    Private Sub lnkStage1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkStage1.LinkClicked
        e.Link.Visited = True
        System.Diagnostics.Process.Start(CStr(e.Link.LinkData))
    End Sub

    Private Sub lnkStage2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkStage2.LinkClicked
        e.Link.Visited = True
        System.Diagnostics.Process.Start(CStr(e.Link.LinkData))
    End Sub

    Private Sub lnk2Stage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk2Stage.LinkClicked
        e.Link.Visited = True
        System.Diagnostics.Process.Start(CStr(e.Link.LinkData))
    End Sub


    ''' <summary>
    ''' If the K value is left at 0 and a positive molecular weight is present, K is estimated as
    ''' 2.1494 × 1.0018^MW × MW^-0.1946, rounded to 3 places. For example, MW 28.97 gives 2.1494 ×
    ''' 1.0535 × 0.5194 ≈ 1.176.
    ''' </summary>
    Private Sub txtKValue_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKValue.Validated
        If txtKValue.TextLength = 0 Then
            txtKValue.Text = 0
        End If

        If txtKValue.Text = "0" Then
            If Val(txtMW.Text) > 0 Then
                txtKValue.Text = RoundIt(2.1494 * 1.0018 ^ CDec(txtMW.Text) * CDec(txtMW.Text) ^ -0.1946, 3)
            End If
        End If

        ' Validated is raised only after Validating succeeds, so the text here is numeric and CDbl
        ' can convert it.
        clsSizing.KValue = CDbl(txtKValue.Text)
    End Sub

    ''' <summary>
    ''' Read-only boxes are not checked. An empty box becomes "0", and non-numeric text cancels
    ''' validation so focus stays in the box.
    ''' </summary>
    Private Sub txtMW_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMW.Validating
        If txtMW.ReadOnly = True Then
            Exit Sub
        End If

        If txtMW.TextLength = 0 Then
            txtMW.Text = "0"
        End If

        If IsNumeric(txtMW.Text) = False Then
            MessageBox.Show("Molecular Weight must be numeric!")
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    Private Sub txtKValue_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtKValue.Validating
        If txtKValue.ReadOnly = True Then
            Exit Sub
        End If

        If txtKValue.TextLength = 0 Then
            txtKValue.Text = "0"
        End If

        If IsNumeric(txtKValue.Text) = False Then
            MessageBox.Show("K Value must be numeric!")
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' This is the second-stage version of the K estimate; it only updates the text box, and no
    ''' sizing field is set here.
    ''' </summary>
    Private Sub txtKValue2c_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKValue2c.Validated
        If txtKValue2c.TextLength = 0 Then
            txtKValue2c.Text = 0
        End If

        If txtKValue2c.Text = "0" Then
            If Val(txtMW2c.Text) > 0 Then
                txtKValue2c.Text = RoundIt(2.1494 * 1.0018 ^ CDec(txtMW2c.Text) * CDec(txtMW2c.Text) ^ -0.1946, 3)
            End If
        End If
    End Sub

    Private Sub txtKValue2c_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtKValue2c.Validating
        If txtKValue2c.ReadOnly = True Then
            Exit Sub
        End If

        If txtKValue2c.TextLength = 0 Then
            txtKValue2c.Text = "0"
        End If

        If IsNumeric(txtKValue2c.Text) = False Then
            MessageBox.Show("K Value must be numeric!")
            e.Cancel = True
            Exit Sub
        End If

    End Sub


    Private Sub txtMW2c_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMW2c.Validating
        If txtMW2c.ReadOnly = True Then
            Exit Sub
        End If

        If txtMW2c.TextLength = 0 Then
            txtMW2c.Text = "0"
        End If

        If IsNumeric(txtMW2c.Text) = False Then
            MessageBox.Show("Molecular Weight must be numeric!")
            e.Cancel = True
            Exit Sub
        End If

    End Sub
    Private Sub TabLube_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabLube.Click

    End Sub

    ''' <summary>
    ''' Copying needs a calculated sizing, which a non-empty Model shows. The current form is saved
    ''' first so the copy includes unsaved edits.
    ''' </summary>
    Private Sub CopyToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem1.Click
        Dim vNewAlternate As Integer

        If clsSizing.Model = "" Then
            MessageBox.Show("Please calculate the sizing before copying.")
            Exit Sub
        End If

        ' Need to save everything before we start this.
        SaveSizing()

        ' CopySizing returns the new alternate number, which is then loaded. The new alternate is
        ' counted as the last one in the navigation.
        vNewAlternate = CopySizing(True)

        '   Just copied sizings => load form
        clsSizing.RetrieveByAlternate(clsSizing.ProposalID, vNewAlternate)

        mTotalAlternates = clsSizing.RetrieveAlternateCount(clsProposal.ProposalID)
        mCurrentAlternate = mTotalAlternates

        LoadForm()

    End Sub
    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        Dim DeleteResponse As Integer
        Dim iAlt As Integer
        Dim iProposalID As Integer

        DeleteResponse = MessageBox.Show("This will delete this Alternate permanently, are you sure?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        ' 6 is the Yes result of the message box.
        If DeleteResponse = 6 Then ' Yes Clicked
            '       Validate that this isn't the only alternative left
            Dim mydt As DataTable
            mydt = clsSizing.RetrieveDTSizingsByProposal(clsSizing.ProposalID)

            ' Deletion is refused when the proposal has only one sizing row, so a proposal never
            ' loses its last alternate.
            If mydt.Rows.Count = 1 Then
                MessageBox.Show("This is the last alternate, you cannot delete all alternates.")
                Exit Sub
            End If

            '       Delete then "retrieve prev"
            iProposalID = clsSizing.ProposalID
            iAlt = clsSizing.Alternate
            clsSizing.DeleteByAlternate(iProposalID, iAlt)

            '       First try to retrieve the previous one
            clsSizing.RetrievePrevAlternate(iProposalID, iAlt)

            '       If that didn't work the get the next higher one
            If clsSizing.EOF = True Then
                clsSizing.RetrieveNextAlternate(iProposalID, iAlt)
                mCurrentAlternate = 1
            Else
                mCurrentAlternate = mCurrentAlternate - 1
            End If

            mTotalAlternates = clsSizing.RetrieveAlternateCount(clsProposal.ProposalID)
            LoadForm()
        End If

    End Sub

    ''' <summary>
    ''' Toggles the current alternate between single and two-stage, based on the menu caption, and
    ''' then forces a recalculation.
    ''' </summary>
    Private Sub CToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CToolStripMenuItem.Click
        Dim response As Integer
        Dim firstsizingID As Integer
        Dim RecSizing As SelbeBex.GardeLia.clstblSizings
        ' This local hides the clsSizing2 used elsewhere in the class, so this handler works on a
        ' separate object.
        Dim clsSizing2 As SelbeBex.GardeLia.clstblSizings

        If CToolStripMenuItem.Text = "Cvt to Multi" Then
            SaveSizing()

            clsSizing.Stage = 1
            clsSizing.DriveThruStage = 2
            clsSizing.DriveType = 1

            ' The locks are cleared so the next recalculation can choose a new model, speed and
            ' port angle for the new layout.
            clsSizing.ModelLocked = 0
            clsSizing.SpeedLocked = 0
            clsSizing.PortAngleLocked = 0
            clsSizing.Save()

            ' The copy becomes the second stage: it takes the current alternate number and stores
            ' the first stage's SizingID in Stage. That same ID is what Retrieve2ndStage is given
            ' elsewhere in this class.
            firstsizingID = CopySizing(False)
            clsSizing2 = New SelbeBex.GardeLia.clstblSizings
            clsSizing2.RetrieveByAlternate(clsSizing.ProposalID, firstsizingID)
            clsSizing2.Alternate = clsSizing.Alternate
            clsSizing2.Stage = clsSizing.SizingID
            clsSizing2.Save()

            LoadForm()
            btnRecalc.Text = "*Recalc*"
            MessageBox.Show("Please enter intercooler discharge tempurature and interstage pressure drop values and recalculate.")
        Else
            response = MessageBox.Show("This will convert the current alternative to a Low Pressure, the information for the second stage will be lost.  Do you wish to continue?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If response = 6 Then
                RecSizing = New SelbeBex.GardeLia.clstblSizings
                RecSizing.Retrieve2ndStage(clsSizing.SizingID)

                ' The single stage takes over the second stage's discharge pressure, type and
                ' units, because it must now reach the final discharge on its own. The
                ' second-stage record is then deleted.
                clsSizing.DischgPres = RecSizing.DischgPres
                clsSizing.DischgPresType = RecSizing.DischgPresType
                clsSizing.DischgPresUOM = RecSizing.DischgPresUOM
                RecSizing.Delete()

                clsSizing.Stage = 0
                clsSizing.ModelLocked = 0
                clsSizing.SpeedLocked = 0
                clsSizing.PortAngleLocked = 0

                clsSizing.Save()

                LoadForm()
                btnRecalc.Text = "*Recalc*"
            End If
        End If

    End Sub

End Class
