' Shows and edits a sizing's lubrication data, with its proposal header and, when the sizing has a
' second stage, a second column of figures. Load checks that both stage records exist and have a
' model, then recalculates lube oil and calls LoadForm. LoadForm fills the process labels and then
' runs Calc_Oil_Data and Set_Oil_Labels. Each edit (multiplier, gas choice, unit radio) saves the
' sizing, recalculates where needed and calls LoadForm again, which re-reads stage one from
' storage. mIsLoading stops the unit radio handler from saving while Load sets controls, and
' btnPrint builds a report table from the same sizing records.
Imports SelbeBex.GardeLia

Public Class frmLube
    ''' <summary>
    ''' Set through SizingID before the form is shown; it stays 0 if never set.
    ''' </summary>
    Private mSizingID As Integer = 0
    Dim clsSizing As New clstblSizings
    ''' <summary>
    ''' Holds the second-stage sizing, loaded only when stage one's Stage is above zero.
    ''' </summary>
    Dim clsSizing2 As New clstblSizings
    Dim clsSizingGases As New clstblSizingGases
    Dim clsProposal As New clstblProposals
    Dim clsModel As New clstblModels
    Dim clsModel2 As New clstblModels
    Dim clsLubeOils As New clstblLubeOils
    Dim clsGases As New clstblGases
    ''' <summary>
    ''' True only while frmLube_Load runs, so that rdoStandard_CheckedChanged does nothing when the
    ''' form sets the radio buttons itself.
    ''' </summary>
    Dim mIsLoading As Boolean = False
    Public WriteOnly Property SizingID() As Object
        Set(ByVal value As Object)
            mSizingID = value
        End Set
    End Property

    Private Sub frmLube_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mIsLoading = True
        ' The gas grid is filled up front, but its panel stays hidden until btnGases is clicked.
        grdGases.DataSource = clsGases.RetreiveDTGasGrid
        grdGases.Refresh()
        pnlGases.Visible = False
        clsSizing.Retrieve(mSizingID)
        ' Each failed check closes the form and returns at once, so LoadForm never runs on a
        ' missing or unfinished sizing.
        If clsSizing.EOF Then
            MessageBox.Show("Sizing not found, closing...")
            Me.Close()
            Return
        End If
        If clsSizing.Model = "" Then
            MessageBox.Show("Please complete a sizing prior to opening the Lube Sheet.")
            Me.Close()
            Return
        End If
        If clsSizing.Stage > 0 Then
            clsSizing2.Retrieve2ndStage(mSizingID)
            If clsSizing2.EOF Then
                MessageBox.Show("2nd stage sizing not found, closing...")
                Me.Close()
                Return
            End If
            If clsSizing2.Model = "" Then
                MessageBox.Show("Please complete a sizing prior to opening the Lube Sheet.")
                Me.Close()
                Return
            End If
        End If
        clsProposal.Retrieve(clsSizing.ProposalID)
        txtYear.Text = clsProposal.Year
        txtSalesOffice.Text = clsProposal.SalesOffice
        txtID.Text = clsProposal.ID
        txtAlternate.Text = clsSizing.Alternate
        txtCustomer.Text = clsProposal.CustomerName
        txtApplication.Text = clsProposal.Appl
        txtUserName.Text = clsProposal.UserName
        txtDestination.Text = clsProposal.Destination

        ' Recalculating first means LoadForm's fresh Retrieve reads the updated oil consumption
        ' values.
        SizingCalcs.RecalcLubeOil(clsSizing.SizingID)
        LoadForm()
        mIsLoading = False
    End Sub
    Private Sub LoadForm()
        ' Re-reads stage one from storage on every call, so values saved by the handlers show up
        ' here; clsSizing2 is not re-read here.
        clsSizing.Retrieve(mSizingID)
        lblModel.Text = clsSizing.Model
        lblModel2.Text = ""
        clsModel.Retrieve(clsSizing.Model)
        ' Shows the normal and FR feed counts added together as one figure.
        lblNumberOfFeeds.Text = clsModel.NumberofFeeds + clsModel.FRNumberOfFeeds
        lblGasDescription.Text = clsSizing.GasDescription
        'Inlet data.
        lblInletPressure.Text = clsSizing.InletPres
        lblInletTempurature.Text = clsSizing.InletTemp
        If clsSizing.InletTempUOM = 1 Then
            lblInletTempurature.Text &= " F"
        Else
            lblInletTempurature.Text &= " C"
        End If
        Dim mtblPressureUOM As DataTable = GetPressureUOMDT()
        ' Adds the first matching UOM text from the pressure table; if no ID matches, the label
        ' shows the bare number with no unit before the A or G suffix.
        For Each rRow As DataRow In mtblPressureUOM.Rows
            If clsSizing.InletPresUOM = rRow.Item("ID") Then
                lblInletPressure.Text &= " " & rRow.Item("UOM")
                Exit For
            End If
        Next
        ' Type 1 is marked A and every other value is marked G.
        If clsSizing.InletPresType = 1 Then
            lblInletPressure.Text &= " A"
        Else
            lblInletPressure.Text &= " G"
        End If
        'Discharge Tab Data
        lblDischgPressure.Text = clsSizing.DischgPres
        For Each rRow As DataRow In mtblPressureUOM.Rows
            If clsSizing.DischgPresUOM = rRow.Item("ID") Then
                lblDischgPressure.Text &= " " & rRow.Item("UOM")
                Exit For
            End If
        Next
        If clsSizing.DischgPresType = 1 Then
            lblDischgPressure.Text &= " A"
        Else
            lblDischgPressure.Text &= " G"
        End If
        'Speed and Temp:
        lblDischgTemp.Text = clsSizing.DischargeTemp
        If clsSizing.DischargeTempUOM = 1 Then
            lblDischgTemp.Text &= " F"
        Else
            lblDischgTemp.Text &= " C"
        End If
        lblSpeed.Text = clsSizing.Speed & " RPM"
        'Lube oil data
        txtOilGrade.Text = clsSizing.OilGrade
        txtMultiplier.Text = clsSizing.Multiplier

        ' Any stored value other than 1 or 2 also selects the standard radio.
        If clsSizing.OilConsumptionUOM = 1 Then
            rdoStandard.Checked = True
        ElseIf clsSizing.OilConsumptionUOM = 2 Then
            rdoMetric.Checked = True
        Else
            rdoStandard.Checked = True
        End If
        ' With two stages, discharge pressure always comes from stage two, so the stage-one text
        ' built above is replaced.
        If clsSizing.Stage > 0 Then                'Second Stage.
            lblModel2.Text = clsSizing2.Model
            'Discharge Tab Data
            lblDischgPressure.Text = clsSizing2.DischgPres
            clsModel2.Retrieve(clsSizing2.Model)
            lblNumberOfFeeds2.Text = clsModel2.NumberofFeeds + clsModel2.FRNumberOfFeeds
            For Each rRow As DataRow In mtblPressureUOM.Rows
                If clsSizing2.DischgPresUOM = rRow.Item("ID") Then
                    lblDischgPressure.Text &= " " & rRow.Item("UOM")
                    Exit For
                End If
            Next
            If clsSizing2.DischgPresType = 1 Then
                lblDischgPressure.Text &= " A"
            Else
                lblDischgPressure.Text &= " G"
            End If
            ' Only when stage two discharges hotter are inlet pressure, discharge temperature and
            ' speed switched to stage two's values; otherwise they stay at stage one's.
            If clsSizing.DischargeTemp < clsSizing2.DischargeTemp Then
                lblInletPressure.Text = clsSizing2.InletPres
                For Each rRow As DataRow In mtblPressureUOM.Rows
                    If clsSizing2.InletPresUOM = rRow.Item("ID") Then
                        lblInletPressure.Text &= " " & rRow.Item("UOM")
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
    Private Sub Set_Oil_Labels()
        ' A unit code other than 1 or 2 leaves these labels as they were.
        Select Case clsSizing.OilConsumptionUOM
            Case Is = 1
                lblPerMinute.Text = "Drops/min @"
                lblDropsUOM.Text = "(14000 drops/pt)"
                lblPerDay.Text = "Pints/day"
                lblPerHour.Text = "Pints/hr"
            Case Is = 2
                lblPerMinute.Text = "Drops/min @"
                lblDropsUOM.Text = "(29582 drops/lt) "
                lblPerDay.Text = "Liters/day"
                lblPerHour.Text = "Liters/hr"
        End Select
        ' The rings row is shown only when the model has FR feeds, matching Calc_Oil_Data, which
        ' sets the rings value to zero otherwise.
        If clsModel.FRNumberOfFeeds > 0 Then
            lblRings1.Visible = True
            txt14000Rings1.Visible = True
        Else
            lblRings1.Visible = False
            txt14000Rings1.Visible = False
        End If
        If clsSizing.Stage > 0 Then
            grpStage2.Visible = True
            lblModel2.Visible = True
            lblNumberOfFeeds2.Visible = True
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

    Private Sub btnGases_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGases.Click
        pnlGases.Visible = True
    End Sub

    Private Sub btnGasCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGasCancel.Click
        pnlGases.Visible = False
    End Sub

    ''' <summary>
    ''' With no selected row nothing is saved, but the panel is still hidden and the form is still
    ''' recalculated and reloaded.
    ''' </summary>
    Private Sub btnGasOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGasOK.Click
        If grdGases.CurrentRow Is Nothing Then

        Else
            clsSizing.Multiplier = grdGases.Item("Multiplier", grdGases.CurrentRow.Index).Value
            clsSizing.Save()
        End If
        pnlGases.Visible = False
        SizingCalcs.RecalcLubeOil(clsSizing.SizingID)
        LoadForm()
    End Sub

    Private Sub grdGases_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGases.DoubleClick
        ' Double-clicking the grid goes through the same path as the OK button, taking the
        ' multiplier from the current row.
        btnGasOK_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Writes the oil grade text and the radio's unit choice to both stages, so the two records
    ''' always carry the same values for these fields after a save.
    ''' </summary>
    Private Sub SaveSizing()
        clsSizing.OilGrade = txtOilGrade.Text
        If rdoStandard.Checked Then
            clsSizing.OilConsumptionUOM = 1
        Else
            clsSizing.OilConsumptionUOM = 2
        End If
        clsSizing.Save()
        If clsSizing.Stage > 0 Then                'Second Stage.
            clsSizing2.OilGrade = txtOilGrade.Text
            If rdoStandard.Checked Then
                clsSizing2.OilConsumptionUOM = 1
            Else
                clsSizing2.OilConsumptionUOM = 2
            End If
            clsSizing2.Save()
        End If
    End Sub
    Private Sub Calc_Oil_Data()
        Dim oilstage1Calc As Decimal = 0
        Dim OilRings1Calc As Decimal = 0
        Dim oilstage2Calc As Decimal = 0
        Dim OilRings2Calc As Decimal = 0
        'Stage1 
        oilstage1Calc = DropsPerMinuteConvert(clsSizing.OilConsumption, clsSizing.OilConsumptionUOM, clsModel.NumberofFeeds)
        If clsModel.FRNumberOfFeeds > 0 Then
            OilRings1Calc = DropsPerMinuteConvert(clsSizing.OilConsumptionFR, clsSizing.OilConsumptionUOM, clsModel.FRNumberOfFeeds)
        Else
            OilRings1Calc = 0
        End If
        ' Hourly total is compressor plus rings, and daily is that times 24. For example 0.5 +
        ' 0.25 = 0.75 per hour, or 18 per day. Pints are stored; any OilConsumptionUOM other
        ' than 1 shows liters, at 0.4731765 liters per pint.
        Dim dblUnitFactor As Double = 1
        If clsSizing.OilConsumptionUOM <> 1 Then dblUnitFactor = 0.4731765
        ' The hourly figure is passed to RoundIt with 3 places and the daily one with 2.
        txtPintsHr1.Text = RoundIt((clsSizing.OilConsumption + clsSizing.OilConsumptionFR) * dblUnitFactor, 3)
        txtPintsDay1.Text = RoundIt(((clsSizing.OilConsumption + clsSizing.OilConsumptionFR)) * dblUnitFactor * 24, 2)
        ' Sets the radios from stage one's stored unit, so the display follows the record rather
        ' than the last click.
        If clsSizing.OilConsumptionUOM = 1 Then
            rdoStandard.Checked = True
        Else
            rdoMetric.Checked = True
        End If
        txt14000Compressor1.Text = RoundIt(oilstage1Calc, 0)
        txt14000Rings1.Text = RoundIt(OilRings1Calc, 0)
        If clsSizing.Stage > 0 Then                'Second Stage.
            ' Reloads the stage-two model here as well, so this method gives current feed counts
            ' even when called on its own.
            clsModel2.Retrieve(clsSizing2.Model)
            lblNumberOfFeeds2.Text = clsModel2.NumberofFeeds + clsModel2.FRNumberOfFeeds
            oilstage2Calc = DropsPerMinuteConvert(clsSizing2.OilConsumption, clsSizing2.OilConsumptionUOM, clsModel2.NumberofFeeds)
            If clsModel2.FRNumberOfFeeds > 0 Then
                OilRings2Calc = DropsPerMinuteConvert(clsSizing2.OilConsumptionFR, clsSizing2.OilConsumptionUOM, clsModel2.FRNumberOfFeeds)
            Else
                OilRings2Calc = 0
            End If
            ' Stage two reuses the unit factor taken from stage one's unit code, not its own.
            txtPintsHr2.Text = RoundIt((clsSizing2.OilConsumption + clsSizing2.OilConsumptionFR) * dblUnitFactor, 3)
            txtPintsDay2.Text = RoundIt((clsSizing2.OilConsumption + clsSizing2.OilConsumptionFR) * dblUnitFactor * 24, 2)
            txt14000Compressor2.Text = RoundIt(oilstage2Calc, 0)
            txt14000Rings2.Text = RoundIt(OilRings2Calc, 0)
        End If
    End Sub

    ''' <summary>
    ''' The handler runs for both checking and unchecking rdoStandard, and either way sets the unit
    ''' from its current state. Both stages get the same code even when there is no second stage,
    ''' since only a Stage above zero causes clsSizing2 to be saved.
    ''' </summary>
    Private Sub rdoStandard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoStandard.CheckedChanged
        If mIsLoading Then Return
        If rdoStandard.Checked = True Then
            clsSizing.OilConsumptionUOM = 1
            clsSizing2.OilConsumptionUOM = 1
        Else
            clsSizing.OilConsumptionUOM = 2
            clsSizing2.OilConsumptionUOM = 2
        End If
        ' The calculation runs on the in-memory unit, then the save stores it, and LoadForm
        ' re-reads it so the stored and shown values agree.
        Calc_Oil_Data()
        SaveSizing()
        LoadForm()
    End Sub

    Private Sub rdoLowTempYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub rdoDilutesOilYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub rdoSeasonalYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' While the gas panel is open, OK does nothing, so the user has to finish or cancel the
        ' gas choice first.
        If pnlGases.Visible Then

        Else
            Me.Close()
        End If
    End Sub

    Private Sub txtOilType_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtMultiplier_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtMultiplier_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMultiplier.Validated
        ' A non-numeric entry is reported but not saved, and the text box keeps the rejected text
        ' because LoadForm is not called.
        If IsNumeric(txtMultiplier.Text) Then
            clsSizing.Multiplier = txtMultiplier.Text
            clsSizing.Save()
            SizingCalcs.RecalcLubeOil(clsSizing.SizingID)
            LoadForm()
        Else
            MessageBox.Show("Multiplier must be numeric.")
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim rptDataTable As DataTable
        ' Stage 0 selects the single-stage query and report; any other value selects the two-stage
        ' pair.
        If clsSizing.Stage = 0 Then
            rptDataTable = clsSizing.RetrieveDTSizingLubeReport(clsSizing.SizingID)
        Else
            rptDataTable = clsSizing.RetrieveDTSizingLubeReport2Stage(clsSizing.SizingID)
        End If
        ' These four text columns are added to hold unit captions that the report shows next to
        ' the values.
        rptDataTable.Columns.Add("InletP1UOM")
        rptDataTable.Columns.Add("DischgP2UOM")
        rptDataTable.Columns.Add("InletT1UOM")
        rptDataTable.Columns.Add("DischgT2UOM")
        Dim tblPressureUOM As DataTable = GetPressureUOMDT()
        Dim tblTempUOM As DataTable = GetTempuratureUOMDT()
        For Each rrow As DataRow In rptDataTable.Rows
            For Each Prow As DataRow In tblPressureUOM.Rows
                ' Pressure captions get A or G appended with no space between, unlike the form
                ' labels, which put a space before the suffix.
                If rrow.Item("InletpresUOM") = Prow.Item("ID") Then
                    rrow.Item("InletP1UOM") = Prow.Item("UOM")
                    If rrow.Item("InletPResType") = 1 Then
                        rrow.Item("InletP1UOM") &= "A"
                    Else
                        rrow.Item("InletP1UOM") &= "G"
                    End If
                End If
                If rrow.Item("DischgpresUOM") = Prow.Item("ID") Then
                    rrow.Item("DischgP2UOM") = Prow.Item("UOM")
                    If rrow.Item("DischgPResType") = 1 Then
                        rrow.Item("DischgP2UOM") &= "A"
                    Else
                        rrow.Item("DischgP2UOM") &= "G"
                    End If
                End If
            Next
            For Each trow As DataRow In tblTempUOM.Rows
                ' Temperature captions come from the lookup table here, while the form itself uses
                ' fixed F and C text.
                If trow.Item("ID") = rrow.Item("InletTempUOM") Then rrow.Item("InletT1UOM") = trow.Item("UOM")
                If trow.Item("ID") = rrow.Item("DischargeTempUOM") Then rrow.Item("DischgT2UOM") = trow.Item("UOM")
            Next
        Next
        ' Marks the added captions as unchanged before the table is passed to the report.
        rptDataTable.AcceptChanges()
        If clsSizing.Stage = 0 Then
            GenerateCrystalReports(New LubeSheet, "LubeSheet", rptDataTable, "", Nothing, "", Nothing, "", Nothing, "Preview")
        Else
            GenerateCrystalReports(New LubeSheet2Stage, "LubeSheet2Stage", rptDataTable, "", Nothing, "", Nothing, "", Nothing, "Preview")
        End If
    End Sub
End Class
