' Builds the Performance Curve and Lube tabs of the sizing form from the stored sizing records. A
' tab click triggers a pending recalculation, then either plots the speed-based flow and power
' curves or fills the lube sheet. The sizing objects (clsSizing, clsSizing2) and model objects
' (clsModels, clsModel2) are shared form state, re-read here and read again by later steps.
' Two-stage sizings (Stage > 0) pull their second-stage values from clsSizing2 and clsModel2. The
' two menu handlers save first and reload the whole form after their dialog closes, because the
' dialog changes rows stored under this sizing ID.
#Region "Imports"

Imports SelbeBex.GardeLia
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Windows.Forms.DataVisualization.Charting

#End Region 'Imports

Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

#Region "Events"

    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
#Region "Tab Selector"
        ' Dispatches on the tab's Name, not its index, so reordering tabs does not change which
        ' branch runs.
        Select Case TabControl1.SelectedTab.Name
            Case "TabCurve"
                'Performance Curve

                Cursor.Current = Cursors.WaitCursor
                Application.DoEvents()


                ' A caption beginning with "*" makes the recalculation handler run first, with no
                ' sender, so the curve rows are rebuilt before plotting.
                If btnRecalc.Text.StartsWith("*") Then btnRecalc_Click(Nothing, Nothing)

                ' Stage > 0 marks a two-stage sizing; both stages need a model before any curve is
                ' drawn.
                If clsSizing.Stage > 0 Then
                    'look at sizing1 & 2 if both successfull populate else no curves
                    If clsSizing.Model > "" And clsSizing2.Model > "" Then


                        ' Curves are drawn for two-stage sizings only when rdoDriveThru2c is
                        ' checked; otherwise the user is sent back to the first tab.
                        If rdoDriveThru2c.Checked Then

                            'Calulate Curve if needed
                            If iNeedsCurveCalc = True Then
                                ' iNeedsCurveCalc is shared with the power curve menu item, so
                                ' CalcCurve runs at most once until something sets the flag again.
                                CalcCurve()
                                iNeedsCurveCalc = False
                            End If

                            PopulateCharts()
                        Else
                            MessageBox.Show("Curves are not valid for 2 stage individual drive compressors.")
                            TabControl1.SelectTab(0)
                        End If
                    Else
                        ' errror unsuccesfull Sizing
                        MessageBox.Show("Sizing not successful, Curves not valid.")
                        ' A failed sizing sends the user to the second tab, while the drive-type
                        ' case above returns to the first tab.
                        TabControl1.SelectedIndex = 1 '2nd tab
                    End If
                Else 'Is single stage
                    'look at sizing1 if success populate else no curves.
                    'Calulate Curve if needed
                    If iNeedsCurveCalc = True Then
                        CalcCurve()
                        iNeedsCurveCalc = False
                    End If

                    PopulateCharts()
                End If
                ' Both charts are made visible even when PopulateCharts returned False after
                ' finding no curve rows.
                chtFlow.Visible = True
                chtPower.Visible = True
                Cursor.Current = Cursors.Default
                Application.DoEvents()
            Case "TabLube"
                Application.DoEvents()

                If btnRecalc.Text.StartsWith("*") Then btnRecalc_Click(Nothing, Nothing)

                ' bisLoading stays True only while PopulateLube writes to the controls; it is
                ' lowered again after the early exit taken when no model exists.
                bisLoading = True
                PopulateLube()
                bisLoading = False

        End Select
#End Region

    End Sub

    ''' <summary>
    ''' Like the gas analysis dialog: saves first, opens the lube form on this sizing, then re-reads
    ''' the sizing and reloads the form, because the dialog changes the oil values stored under
    ''' this ID.
    ''' </summary>
    Private Sub LubeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LubeToolStripMenuItem.Click
        ' Saving first means the dialog works on the current values when the form is editable.
        If btnRecalc.Enabled = True Then SaveSizing()
        Dim Lube As New frmLube
        Lube.SizingID = clsSizing.SizingID
        Lube.ShowDialog()
        Lube.Dispose()
        clsSizing.Retrieve(clsSizing.SizingID)
        LoadForm()
    End Sub

    ''' <summary>
    ''' Opens the power curve form on this sizing's curve rows, calculated first if needed, with
    ''' the scales and power unit of those rows.
    ''' </summary>
    Private Sub PowerCurveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PowerCurveToolStripMenuItem.Click
        If btnRecalc.Enabled = True Then SaveSizing()
        If iNeedsCurveCalc = True Then
            CalcCurve()
            iNeedsCurveCalc = False
        End If
        Dim PowerCurve As New frmPowerCurve
        PowerCurve.SizingID = clsSizing.SizingID
        ' Each returned row overwrites the scales, so the last row wins; with no rows the dialog
        ' keeps its own defaults.
        For Each dr As DataRow In clsSizingCurve.RetrieveDTMinMaxPowerVolume(clsSizing.SizingID, 0).Rows
            PowerCurve.MinScaleP = dr("minp")
            PowerCurve.MaxScaleP = dr("maxp")
            PowerCurve.MinScaleF = dr("minf")
            PowerCurve.MaxScaleF = dr("maxf")
            PowerCurve.UOM = dr("UOM")
        Next
        PowerCurve.ShowDialog()
        PowerCurve.Dispose()
        ' The sizing is re-read and the form reloaded so values changed by the dialog show up
        ' here.
        clsSizing.Retrieve(clsSizing.SizingID)
        LoadForm()
    End Sub

#End Region

#Region "Functions"

#Region "Performce Curve"
    ''' <summary>
    ''' Loads the stored curve rows for this sizing and plots speed against flow and power. It
    ''' returns False, after moving to the first tab, when there are no rows.
    ''' </summary>
    Private Function PopulateCharts() As Boolean
        'Flow Chart


        clsSizingCurve.RetrieveBySizing(clsSizing.SizingID, 0)

        If clsSizingCurve.EOF Then
            MessageBox.Show("Please calculate a sizing first.")
            TabControl1.SelectedIndex = 0
            Return False
        End If

        Dim iMinSpeed As Integer = 0
        Dim iMaxSpeed As Integer = 0

        clsModels.Retrieve(clsSizing.Model)
        iMinSpeed = clsModels.ChartMinSpeed
        iMaxSpeed = clsModels.ChartMaxSpeed

        ' For two stages the axis covers only speeds valid for both models: the larger minimum and
        ' the smaller maximum. For example, 500–1200 and 600–1000 give 600–1000.
        If clsSizing.Stage > 0 Then

            clsModel2.Retrieve(clsSizing2.Model)
            If clsModel2.ChartMinSpeed > iMinSpeed Then iMinSpeed = clsModel2.ChartMinSpeed
            If clsModel2.ChartMaxSpeed < iMaxSpeed Then iMaxSpeed = clsModel2.ChartMaxSpeed

        End If


        'initialize chart
        chtFlow.ChartAreas(0).AxisX.Minimum = iMinSpeed
        chtFlow.ChartAreas(0).AxisX.Maximum = iMaxSpeed
        chtFlow.ChartAreas(0).AxisX.RoundAxisValues()
        chtFlow.ChartAreas(0).AxisX.IsStartedFromZero = False
        chtFlow.ChartAreas(0).AxisY.IsStartedFromZero = False
        chtFlow.Series("WarningFlow").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot


        chtPower.ChartAreas(0).AxisX.Minimum = iMinSpeed
        chtPower.ChartAreas(0).AxisX.Maximum = iMaxSpeed
        chtPower.ChartAreas(0).AxisX.RoundAxisValues()
        chtPower.ChartAreas(0).AxisX.IsStartedFromZero = False
        chtPower.ChartAreas(0).AxisY.IsStartedFromZero = False
        chtPower.Series("WarningPower").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot

        ' The flow axis unit comes from the first curve row, because the record is still on that
        ' row here.
        chtFlow.ChartAreas(0).AxisY.Title = "Flow Rate(" & clsSizingCurve.VolumeUOM & ")"

        If clsSizingCurve.UOM = "English" Then
            chtPower.ChartAreas(0).AxisY.Title = "Power(BHP)"
        Else
            chtPower.ChartAreas(0).AxisY.Title = "Power(kW)"
        End If

        chtFlow.Series("Flow").Points.Clear()
        chtFlow.Series("WarningFlow").Points.Clear()
        chtFlow.Series("WarningFlowLow").Points.Clear()

        chtPower.Series("Power").Points.Clear()
        chtPower.Series("WarningPower").Points.Clear()
        chtPower.Series("WarningPowerLow").Points.Clear()

        ' Rows with Alternate = 0 form the main curve. Flagged rows before the first main row go
        ' to the "Low" warning series, and flagged rows after it go to the upper warning series.
        ' Alternate values 1,1,0,0,1 therefore give two low points, two main points and one upper
        ' point.
        Dim bWarningsBegan As Boolean = False

        Do Until clsSizingCurve.EOF
            If clsSizingCurve.Alternate = 0 Then
                chtFlow.Series("Flow").Points.AddXY(clsSizingCurve.Speed, clsSizingCurve.Volume)
                chtPower.Series("Power").Points.AddXY(clsSizingCurve.Speed, clsSizingCurve.Power)
                bWarningsBegan = True
            Else
                If bWarningsBegan = False Then
                    chtFlow.Series("WarningFlowLow").Points.AddXY(clsSizingCurve.Speed, clsSizingCurve.Volume)
                    chtPower.Series("WarningPowerLow").Points.AddXY(clsSizingCurve.Speed, clsSizingCurve.Power)
                Else
                    chtFlow.Series("WarningFlow").Points.AddXY(clsSizingCurve.Speed, clsSizingCurve.Volume)
                    chtPower.Series("WarningPower").Points.AddXY(clsSizingCurve.Speed, clsSizingCurve.Power)
                End If
            End If


            ' MoveNext must run on every pass, or the loop never reaches EOF.
            clsSizingCurve.MoveNext()
        Loop


        ' Each call overwrites the fixed image files with the current charts.
        chtFlow.SaveImage("c:\telvirex\flow.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
        chtPower.SaveImage("c:\telvirex\power.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)


        Return True
    End Function
#End Region 'Performance Curve

#Region "Lube Sheet"
    ''' <summary>
    ''' Recalculates the lube oil figures for this sizing, reloads them and fills the lube sheet
    ''' labels. It then hands off to Calc_Oil_Data and Set_Oil_Labels, which rely on the records
    ''' loaded here.
    ''' </summary>
    Private Sub PopulateLube()
        'get first record if more than 1 stage have second stage
        'populate fields on form


        Dim row As DataRow


        If clsSizing.Model = "" Then
            'no sizing yet
            MessageBox.Show("Please complete a sizing prior to opening the Lube Sheet.")
            Exit Sub
        End If

        ' The recalculation writes to the stored sizing, so Retrieve must follow for clsSizing to
        ' hold the new oil values.
        SizingCalcs.RecalcLubeOil(clsSizing.SizingID)

        clsSizing.Retrieve(clsSizing.SizingID)


        'fill 
        lblModel.Text = clsSizing.Model
        lblModel2.Text = ""

        clsModels.Retrieve(clsSizing.Model)

        ' Shows the compressor and ring feed counts of the first-stage model together.
        lblNumberOfFeeds.Text = clsModels.NumberofFeeds + clsModels.FRNumberOfFeeds


        lblGasDescription.Text = clsSizing.GasDescription
        lblInletPressure.Text = clsSizing.InletPres
        lblInletTempurature.Text = clsSizing.InletTemp
        If clsSizing.InletTempUOM = 1 Then
            lblInletTempurature.Text += " F"
        Else
            lblInletTempurature.Text += " C"
        End If
        ' The pressure unit is found by matching the stored unit ID to the table's ID column; with
        ' no match, no unit text is added.
        Dim dtUOM As DataTable = Conversions.GetPressureUOMDT
        For Each row In dtUOM.Rows
            If clsSizing.InletPresUOM = row.Item("ID") Then
                lblInletPressure.Text &= " " & row.Item("UOM")
                Exit For
            End If
        Next

        ' Pressure type 1 is shown as absolute ("A"); any other value is shown as gauge ("G").
        If clsSizing.InletPresType = 1 Then
            lblInletPressure.Text &= " A"
        Else
            lblInletPressure.Text &= " G"

        End If

        lblDischgPressure.Text = clsSizing.DischgPres


        For Each row In dtUOM.Rows
            If clsSizing.DischgPresUOM = row.Item("ID") Then
                lblDischgPressure.Text &= " " & row.Item("UOM")
                Exit For
            End If
        Next

        If clsSizing.DischgPresType = 1 Then
            lblDischgPressure.Text &= " A"
        Else
            lblDischgPressure.Text &= " G"
        End If

        lblDischgTemp.Text = clsSizing.DischargeTemp
        If clsSizing.DischargeTempUOM = 1 Then
            lblDischgTemp.Text &= " F"
        Else
            lblDischgTemp.Text &= " C"
        End If
        lblSpeed.Text = clsSizing.Speed & " RPM"

        txtOilGrade.Text = clsSizing.OilGrade
        txtMultiplier.Text = clsSizing.Multiplier

        ' Unit 1 or any unknown value selects Standard here, but Calc_Oil_Data runs later and
        ' checks Metric for every value other than 1.
        If clsSizing.OilConsumptionUOM = 1 Then
            rdoStandard.Checked = True
        ElseIf clsSizing.OilConsumptionUOM = 2 Then
            rdoMetric.Checked = True
        Else
            rdoStandard.Checked = True
        End If

        If clsSizing.Stage > 0 Then
            'get second stage data

            'fill in info for second stage
            clsSizing2.Retrieve2ndStage(clsSizing.SizingID)

            lblModel2.Text = clsSizing2.Model

            ' For two stages the discharge pressure shown is the second stage's, since that is the
            ' final outlet.
            lblDischgPressure.Text = clsSizing2.DischgPres


            ' clsModels now holds the second-stage model; Calc_Oil_Data re-reads the first-stage
            ' model before clsModels is used again.
            clsModels.Retrieve(clsSizing2.Model)

            lblNumberOfFeeds2.Text = clsModels.NumberofFeeds + clsModels.FRNumberOfFeeds



            For Each row In dtUOM.Rows
                If clsSizing2.DischgPresUOM = row.Item("ID") Then
                    lblDischgPressure.Text &= " " & row.Item("UOM")
                    Exit For
                End If
            Next

            If clsSizing2.DischgPresType = 1 Then
                lblDischgPressure.Text &= " A"
            Else
                lblDischgPressure.Text &= " G"
            End If

            'Update labels to most appropriate second stage 
            If clsSizing.DischargeTemp < clsSizing2.DischargeTemp Then
                lblInletPressure.Text = clsSizing2.InletPres
                For Each row In dtUOM.Rows
                    If clsSizing2.InletPresUOM = row.Item("ID") Then
                        lblInletPressure.Text &= " " & row.Item("UOM")
                        Exit For
                    End If
                Next

                If clsSizing2.InletPresType = 1 Then
                    lblInletPressure.Text &= " A"
                Else
                    lblInletPressure.Text &= " G"
                End If
                lblDischgTemp.Text = clsSizing2.DischargeTemp
                If clsSizing2.DischargeTempUOM = 1 Then
                    lblDischgTemp.Text &= " F"
                Else
                    lblDischgTemp.Text &= " C"
                End If
                lblSpeed.Text = clsSizing2.Speed & " RPM"
            End If
        End If

        Calc_Oil_Data()

        Set_Oil_Labels()

    End Sub
    ''' <summary>
    ''' Fills the per-stage oil rate boxes (per hour and per day) and the drops-per-minute figures
    ''' for the compressor and ring feeds from the stored oil consumption.
    ''' </summary>
    Private Sub Calc_Oil_Data()
        'Refill form using sizing1 then sizing 2 and get numbers of engines and rings for each
        'calculate totals
        Dim dDropsPerMinute As Decimal = 0
        Dim dDropsPerMinuteFR As Decimal = 0
        Dim dOilConsumption As Decimal = 0
        Dim dOilConsumptionFR As Decimal = 0


        ' Re-reading the first-stage model undoes PopulateLube's switch to the second-stage model,
        ' so Set_Oil_Labels sees first-stage ring feeds.
        clsModels.Retrieve(clsSizing.Model)

        'get data as is on first stage


        dOilConsumption = Conversions.DropsPerMinuteConvert(clsSizing.OilConsumption, clsSizing.OilConsumptionUOM, clsModels.NumberofFeeds)

        ' Ring drops are computed only when the model has ring feeds; otherwise they are zero.
        If clsModels.FRNumberOfFeeds > 0 Then
            dOilConsumptionFR = Conversions.DropsPerMinuteConvert(clsSizing.OilConsumptionFR, clsSizing.OilConsumptionUOM, clsModels.FRNumberOfFeeds)
        Else
            dOilConsumptionFR = 0
        End If


        If clsSizing.OilConsumptionUOM = 1 Then
            rdoStandard.Checked = True
        Else
            rdoMetric.Checked = True
        End If

        ' Unit 1 shows the stored figures as they are. Any other unit scales each part by
        ' 0.4731765 for the liter labels. Per-day values are the hourly total times 24, rounded to
        ' 2 places; hourly values are rounded to 3.
        If clsSizing.OilConsumptionUOM = 1 Then

            txtPintsHr1.Text = Conversions.RoundIt(clsSizing.OilConsumption + clsSizing.OilConsumptionFR, 3)
            txtPintsDay1.Text = Conversions.RoundIt(((clsSizing.OilConsumption + clsSizing.OilConsumptionFR) * 24), 2)
        Else
            txtPintsHr1.Text = Conversions.RoundIt(clsSizing.OilConsumption * 0.4731765 + clsSizing.OilConsumptionFR * 0.4731765, 3)
            txtPintsDay1.Text = Conversions.RoundIt(((clsSizing.OilConsumption * 0.4731765 + clsSizing.OilConsumptionFR * 0.4731765) * 24), 2)
        End If

        ' Drops per minute are rounded to whole drops for display.
        txt14000Compressor1.Text = Conversions.RoundIt(dOilConsumption, 0)
        txt14000Rings1.Text = Conversions.RoundIt(dOilConsumptionFR, 0)

        'get actual data from 2nd stage
        If clsSizing.Stage > 0 Then

            clsModel2.Retrieve(clsSizing2.Model)

            'set labels on highest so 2nd stage always highest
            lblNumberOfFeeds2.Text = CStr(clsModel2.NumberofFeeds + clsModel2.FRNumberOfFeeds)

            ' Unlike the first stage, the second stage guards against a model with no compressor
            ' feeds.
            If clsModel2.NumberofFeeds > 0 Then
                dOilConsumption = Conversions.DropsPerMinuteConvert(clsSizing2.OilConsumption, clsSizing2.OilConsumptionUOM, clsModel2.NumberofFeeds)
            Else
                dOilConsumption = 0
            End If

            If clsModel2.FRNumberOfFeeds > 0 Then
                dOilConsumptionFR = Conversions.DropsPerMinuteConvert(clsSizing2.OilConsumptionFR, clsSizing2.OilConsumptionUOM, clsModel2.FRNumberOfFeeds)
            Else
                dOilConsumptionFR = 0
            End If

            txt14000Compressor2.Text = Conversions.RoundIt(dOilConsumption, 0)
            txt14000Rings2.Text = Conversions.RoundIt(dOilConsumptionFR, 0)

            ' The display unit for stage two follows the first stage's setting, while the drops
            ' conversion above uses the second stage's own unit.
            If clsSizing.OilConsumptionUOM = 1 Then

                txtPintsHr2.Text = Conversions.RoundIt(clsSizing2.OilConsumption + clsSizing2.OilConsumptionFR, 3)
                txtPintsDay2.Text = Conversions.RoundIt(((clsSizing2.OilConsumption + clsSizing2.OilConsumptionFR) * 24), 2)
            Else
                txtPintsHr2.Text = Conversions.RoundIt(clsSizing2.OilConsumption * 0.4731765 + clsSizing2.OilConsumptionFR * 0.4731765, 3)
                txtPintsDay2.Text = Conversions.RoundIt(((clsSizing2.OilConsumption * 0.4731765 + clsSizing2.OilConsumptionFR * 0.4731765) * 24), 2)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets the lube sheet's unit captions and shows or hides the ring and second-stage fields. Any
    ''' oil unit other than 1 or 2 leaves the captions as they were.
    ''' </summary>
    Private Sub Set_Oil_Labels()
        'sets the oil labels, hides numbers if necissary
        Select Case clsSizing.OilConsumptionUOM
            Case 1
                lblPerMinute.Text = "Drops/min @"
                lblDropsUOM.Text = "(14000 drops/pt)"
                lblPerDay.Text = "Pints/day"
                lblPerHour.Text = "Pints/hr"
            Case 2
                lblPerMinute.Text = "Drops/min @"
                lblDropsUOM.Text = "(29582 drops/lt) "
                lblPerDay.Text = "Liters/day"
                lblPerHour.Text = "Liters/hr"
        End Select


        'show ring numbers only if there are ring feeds
        If clsModels.FRNumberOfFeeds > 0 Then
            lblRings1.Visible = True
            txt14000Rings1.Visible = True
        Else
            lblRings1.Visible = False
            txt14000Rings1.Visible = False
        End If
        'make second stage numbers appear if there is a second stage
        If clsSizing.Stage > 0 Then
            grpStage2.Visible = True
            lblModel2.Visible = True
            lblNumberOfFeeds2.Visible = True
            ' Second-stage ring fields are changed only when a second stage exists; otherwise they
            ' are hidden with their group.
            If clsModel2.FRNumberOfFeeds > 0 Then
                lblRings2.Visible = True
                txt14000Rings2.Visible = True
            Else
                lblRings2.Visible = False
                txt14000Rings2.Visible = False
            End If
        Else
            grpStage2.Visible = False
            lblModel2.Visible = False
            lblNumberOfFeeds2.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Writes the lube sheet's oil grade and unit choice back to the sizing; for two stages both
    ''' records get the same values.
    ''' </summary>
    Private Sub SaveLube()

        clsSizing.OilGrade = txtOilGrade.Text
        ' Any state other than Standard checked is stored as unit 2.
        If rdoStandard.Checked Then
            clsSizing.OilConsumptionUOM = 1
        Else
            clsSizing.OilConsumptionUOM = 2
        End If
        clsSizing.Save()


        If clsSizing.Stage > 0 Then
            clsSizing2.OilGrade = txtOilGrade.Text
            If rdoStandard.Checked Then
                clsSizing2.OilConsumptionUOM = 1
            Else
                clsSizing2.OilConsumptionUOM = 2
            End If
            clsSizing2.Save()
        End If

    End Sub

#End Region 'Lube Sheet


#End Region

End Class
