Imports System.Reflection
Imports System.Windows.Forms.DataVisualization.Charting
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Curves, starting torque, lube and printed reports of a sizing calculated in the sizing window;
''' frmLube and frmPowerCurve opened from its menu.
''' </summary>
Public Class CurvesLubeReportsTests

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test starts on its own
    ''' fresh database, and model edits such as the lowered load rating or the raised 206 minimum
    ''' speed do not reach other tests.
    ''' </summary>
    Public Sub New()
        UseNewDatabase()
    End Sub

#Region "Helpers"

    ''' <summary>A sizing row of a new proposal, as far as the lube code reads it.</summary>
    Private Function NewSizing(ByVal model As String, ByVal speed As Double, ByVal dischargeTemp As Double, Optional ByVal stage As Integer = 0) As clstblSizings
        ' The proposal exists only to supply a ProposalID; a second stage is made by passing the
        ' first stage's SizingID as stage, as the grade test does, so Stage holds either a plain
        ' number or the SizingID of the stage it follows.
        Dim proposal As New clstblProposals
        proposal.Create()
        proposal.CustomerName = "Customer"
        proposal.Save()
        Dim sizing As New clstblSizings
        sizing.Create()
        sizing.ProposalID = proposal.ProposalID
        sizing.Alternate = 1
        sizing.Model = model
        sizing.Speed = speed
        sizing.DischargeTemp = dischargeTemp
        ' Unit 1 is the one the grade bands are written in (°F, as 199 to 300 show); the two-stage
        ' case sets 2 afterwards so that 100 reads as 100 °C, which is 212 °F.
        sizing.DischargeTempUOM = 1
        sizing.Stage = stage
        sizing.Save()
        Return sizing
    End Function

    ''' <summary>
    ''' A new project's sizing window with the seed case calculated by its Recalc button: air, 500
    ''' ACFM, 0 to 15 psig, 60 °F, direct drive (4CC at 752 rpm, 15.8 HP). With twoStage it is then
    ''' converted to two stages and calculated again: 300 ACFM to 60 psig, intercooler 100 °F and 1
    ''' psi, drive-thru (2CC and 206).
    ''' </summary>
    Private Function CalculatedSizingWindow(Optional ByVal twoStage As Boolean = False) As frmSizing
        Dim proposal As New clstblProposals
        proposal.Create()
        proposal.CustomerName = "Customer"
        proposal.Save()
        ' ProposalID is set before Show so the window opens on this proposal's sizing; SizingIn
        ' later finds the same sizing by this ID.
        Dim form As New frmSizing With {.ProposalID = proposal.ProposalID}
        Answering(Sub() form.Show())
        ' Setting Text in code raises TextChanged only, not Validating or Validated, so nothing
        ' that those handlers do on leaving a box happens here.
        Find(Of TextBox)(form, "txtSpecificGravity").Text = "1"
        Find(Of TextBox)(form, "txtMW").Text = "28.96"
        Find(Of TextBox)(form, "txtKValue").Text = "1.4"
        Find(Of TextBox)(form, "txtInletTemp").Text = "60"
        Find(Of TextBox)(form, "txtInletPressure").Text = "0"
        Find(Of TextBox)(form, "txtDischgPressure").Text = "15"
        Find(Of TextBox)(form, "txtVolume").Text = "500"
        ' The helper fails at once if the seed case raises any message box, so every test starts
        ' from a sizing calculated without one.
        Assert.Empty(Answering(Sub() Find(Of Button)(form, "btnRecalc").PerformClick()))
        If twoStage Then
            ' The menu text is matched with "&" removed, at the top level or one level down; the
            ' conversion's own messages are not checked.
            Answering(Sub() Click(form, "Cvt to Multi"))
            ' Each text box is set together with the one its Validated handler copies it to.
            Find(Of TextBox)(form, "txtVolume2c").Text = "300"
            Find(Of TextBox)(form, "txtFinalDischgPressure").Text = "60"
            Find(Of TextBox)(form, "txtDischgPressureS2").Text = "60"
            Find(Of TextBox)(form, "txtICDischgTemp2c").Text = "100"
            Find(Of TextBox)(form, "txtInletTempS2").Text = "100"
            Find(Of TextBox)(form, "txtICPressureDrop").Text = "1"
            ' Index 0 of both unit combos is the unit that the 100 and the 1 above are written in.
            Find(Of ComboBox)(form, "cboICDischgTempUOM2c").SelectedIndex = 0
            Find(Of ComboBox)(form, "cboICPressureDropUOM2c").SelectedIndex = 0
            ' Drive-thru is chosen because the curve tab refuses two-stage individual drivers, as
            ' TwoStageCurvesAreDrawnForDriveThruOnly shows.
            Find(Of RadioButton)(form, "rdoDriveThru2c").Checked = True
            Assert.Empty(Answering(Sub() Find(Of Button)(form, "btnRecalc").PerformClick()))
        End If
        ' The window is returned still open; every caller closes it inside Answering in a Finally
        ' block, so a message shown on close cannot hang the test.
        Return form
    End Function

    ''' <summary>
    ''' Each call reads the sizing again from the database by the window's ProposalID, so tests see
    ''' what was saved, not what the window holds.
    ''' </summary>
    Private Function SizingIn(ByVal form As frmSizing) As clstblSizings
        Dim sizing As New clstblSizings
        sizing.RetrieveSizingsByProposal(form.ProposalID)
        Return sizing
    End Function

    ''' <summary>Clicks a menu item of the sizing window, at the top of its menu or one level down.</summary>
    Private Sub Click(ByVal form As frmSizing, ByVal text As String)
        ' Cast requires every item at both levels to be a ToolStripMenuItem; a separator or any
        ' other item type makes it throw.
        Dim items = Find(Of MenuStrip)(form, "MenuStrip1").Items.Cast(Of ToolStripMenuItem)
        ' Top-level items are searched before their children and First takes the earliest match,
        ' so a top-level item wins over a child with the same text; "&" only marks the mnemonic
        ' letter.
        items.Concat(items.SelectMany(Function(i) i.DropDownItems.Cast(Of ToolStripMenuItem))).First(Function(i) i.Text.Replace("&", "") = text).PerformClick()
    End Sub

    ''' <summary>Selects a tab of the sizing window and runs its click handler, as a click on the tab does.</summary>
    Private Function ClickTab(ByVal form As frmSizing, ByVal name As String) As List(Of String)
        ' Setting SelectedTab does not raise Click, which comes only from the mouse, so
        ' TabControl1_Click is found by reflection as a non-public instance method and invoked
        ' with the tab control as sender; both steps run inside Answering, so the returned list
        ' holds the handler's messages.
        Dim tabs = Find(Of TabControl)(form, "TabControl1")
        Return Answering(Sub()
                             tabs.SelectedTab = tabs.TabPages(name)
                             GetType(frmSizing).GetMethod("TabControl1_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {tabs, EventArgs.Empty})
                         End Sub)
    End Function

    ''' <summary>The reports shown in preview windows, whose windows are then closed.</summary>
    Private Function Previewed() As List(Of ReportDocument)
        ' ToList copies the open previews first because closing them changes Application.OpenForms
        ' during the walk; each window is closed, so a later call sees only previews opened since
        ' this one.
        Dim reports As New List(Of ReportDocument)
        For Each preview In Application.OpenForms.OfType(Of PrintReport).ToList
            reports.Add(preview.CrystalReportViewer.ReportSource)
            preview.Close()
        Next
        Return reports
    End Function

    ''' <summary>
    ''' Each value is converted with CType, so a DBNull in the column makes the conversion fail.
    ''' </summary>
    Private Function Column(Of T)(ByVal table As DataTable, ByVal name As String) As List(Of T)
        Return table.Rows.Cast(Of DataRow).Select(Function(r) CType(r(name), T)).ToList
    End Function

    ''' <summary>
    ''' id picks the curve of the sizing: 0 is the flow and power curve of the Curves tab, 1 the
    ''' starting-torque curve, which has 23 rows in the torque test.
    ''' </summary>
    Private Function CurveRows(ByVal sizingID As Integer, ByVal id As Integer) As DataTable
        Return New clstblSizingPerformanceCurve().RetrieveDTBySizing(sizingID, id)
    End Function

#End Region

#Region "Curves"

    <Fact>
    Public Sub CurvesTabStoresTheCurveAndDrawsBothCharts()
        Dim form = CalculatedSizingWindow()
        Try
            Assert.Empty(ClickTab(form, "TabCurve"))
            ' An empty filter returns every row, ordered by Sequence, as a DataRow array.
            Dim rows = CurveRows(SizingIn(form).SizingID, 0).Select("", "Sequence")
            ' 4CC from Minspd 400 to Maxspd 1300 in tenths, all without fatal warnings.
            Assert.Equal({400.0, 490, 580, 670, 760, 850, 940, 1030, 1120, 1210, 1300}, rows.Select(Function(r) CDbl(r("Speed"))))
            ' Alternate 0 marks points of the regular line; 1 marks the copies drawn as the
            ' warning line, as the next test shows.
            Assert.All(rows, Sub(r) Assert.Equal(0, CInt(r("Alternate"))))
            Assert.All(rows, Sub(r) Assert.Equal("English", r("UOM")))
            Dim flow = Find(Of Chart)(form, "chtFlow")
            Dim power = Find(Of Chart)(form, "chtPower")
            ' The points are compared in order, so the Flow series must hold exactly one point per
            ' stored row, in Sequence order.
            Assert.Equal(rows.Select(Function(r) CDbl(r("Volume"))), flow.Series("Flow").Points.Select(Function(p) p.YValues(0)))
            Assert.Equal(rows.Select(Function(r) CDbl(r("Power"))), power.Series("Power").Points.Select(Function(p) p.YValues(0)))
            Assert.Empty(flow.Series("WarningFlow").Points)
            Assert.Equal("Power(BHP)", power.ChartAreas(0).AxisY.Title)
            ' The power at the sizing's own speed lies on the curve: 15.8 HP at 752 rpm.
            Assert.InRange(CDbl(rows(3)("Power")) + (CDbl(rows(4)("Power")) - CDbl(rows(3)("Power"))) * (752 - 670) / 90, 15.3, 16.3)
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub CurveEndsAtTheLastSpeedWithoutAFatalWarningAndFlagsTheRest()
        ' A lower load rating gives bearing lives under the 30,000 h minimum (a fatal warning)
        ' above about 900 rpm, while the sizing itself (752 rpm) passes.
        Dim model As New clstblModels
        model.Retrieve("4CC")
        model.DynLoadRate = 4500
        model.Save()
        ' The window is built after the model is saved, so its Recalc and the curve both read the
        ' lowered rating.
        Dim form = CalculatedSizingWindow()
        Try
            Assert.Empty(ClickTab(form, "TabCurve"))
            ' Sorting by Alternate after Sequence puts the flagged copy of a speed after its
            ' regular point.
            Dim rows = CurveRows(SizingIn(form).SizingID, 0).Select("", "Sequence, Alternate")
            Dim main = rows.Where(Function(r) CInt(r("Alternate")) = 0).Select(Function(r) CDbl(r("Speed"))).ToList
            Dim flagged = rows.Where(Function(r) CInt(r("Alternate")) = 1).Select(Function(r) CDbl(r("Speed"))).ToList
            ' Regular points to 850 (940 failed), then points at quarters of 850 to 940, kept up to
            ' the last that passes; that point again, flagged, starts the warning line to 1300.
            Assert.Equal({400.0, 490, 580, 670, 760, 850, 872.5, 895}, main)
            ' The quarter step is (940 − 850) / 4 = 22.5, so 872.5 and 895 pass and 917.5 is the
            ' first to fail; the warning line has just two points, 895 and the maximum 1300.
            Assert.Equal({895.0, 1300}, flagged)
            Dim flow = Find(Of Chart)(form, "chtFlow")
            Assert.Equal(main, flow.Series("Flow").Points.Select(Function(p) p.XValue))
            Assert.Equal(flagged, flow.Series("WarningFlow").Points.Select(Function(p) p.XValue))
            Assert.Empty(flow.Series("WarningFlowLow").Points)
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub TwoStageCurvesAreDrawnForDriveThruOnly()
        Dim form = CalculatedSizingWindow(twoStage:=True)
        Try
            Assert.Empty(ClickTab(form, "TabCurve"))
            Dim rows = CurveRows(SizingIn(form).SizingID, 0).Select("", "Sequence")
            ' The speed range both models share (2CC and 206: 400 to 1300); power of both stages.
            Assert.Equal(400.0, CDbl(rows.First()("Speed")))
            Assert.Equal(1300.0, CDbl(rows.Last()("Speed")))
            ' Eleven points, the same as the single stage: 400 to 1300 rpm in steps of 90.
            Assert.Equal(11, Find(Of Chart)(form, "chtPower").Series("Power").Points.Count)
            ' Switching to individual drivers after the calculation is enough: the check runs in
            ' the tab's click handler, which also sends the window back to the first tab.
            Find(Of RadioButton)(form, "rdoIndividualDrivers2c").Checked = True
            Assert.Contains("Curves are not valid for 2 stage individual drive compressors.", ClickTab(form, "TabCurve"))
            Assert.Equal(0, Find(Of TabControl)(form, "TabControl1").SelectedIndex)
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub PrintCurvePreviewsTheFlowCurveInTheChosenLanguage()
        Dim form = CalculatedSizingWindow()
        Try
            ' Each language menu item sets the language of the next report; Single then also
            ' proves that one click opened exactly one preview.
            For Each language In {"English", "Spanish", "Russian", "Chinese"}
                Click(form, language)
                Assert.Empty(Answering(Sub() Find(Of Button)(form, "btnPrintCurve").PerformClick()))
                Dim report = Previewed().Single
                ' English uses the base report name, and each other language appends its name to
                ' it.
                Assert.Equal(If(language = "English", "FlowCurve", "FlowCurve" & language), report.Name)
                Assert.Equal("PowerCurve", report.DataSource.TableName)
                ' One row per curve point of the seed case, each carrying the English unit labels
                ' checked below.
                Assert.Equal(11, report.DataSource.Rows.Count)
                Assert.All(report.DataSource.Rows.Cast(Of DataRow), Sub(r)
                                                                       Assert.Equal("ACFM", r("FlowUOM"))
                                                                       Assert.Equal("HP", r("PowerUOM"))
                                                                       Assert.Equal("PSIG", r("P2UOM"))
                                                                   End Sub)
            Next
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

#End Region

#Region "Print Point"

    <Fact>
    Public Sub PrintPointPreviewsTheSpecSheetWithTranslatedWarnings()
        Dim form = CalculatedSizingWindow()
        Try
            Click(form, "Russian")
            Assert.Empty(Answering(Sub() Find(Of Button)(form, "btnPrintPoint").PerformClick()))
            Dim report = Previewed().Single
            Assert.Equal("SizingSpecSheetRussian", report.Name)
            Assert.Equal("Sizing", report.DataSource.TableName)
            ' The Sizing table of the spec sheet holds one row, for the one sizing printed.
            Assert.Equal("4CC", report.DataSource.Rows.Cast(Of DataRow).Single()("Model"))
            Assert.Equal("HP", report.DataSource.Rows(0)("RequiredPowerUOM"))
            ' Subreports are taken by position: 0 holds the gas list and 1 the warnings.
            Assert.Equal("SizingGases", report.Subreports(0).DataSource.TableName)
            ' The V-belt note (1028) in Russian, with its sheave diameter and model put in.
            Dim warning = report.Subreports(1).DataSource.Rows.Cast(Of DataRow).Single(Function(r) CInt(r("SizeWarningNumber")) = 1028)
            Dim text As New clstblWarnings
            text.Retrieve(1028)
            ' The expected text is the stored Russian text with Parm1 replaced by the value the
            ' report row carries and Parm2 by the model; DoesNotContain then confirms that no
            ' placeholder is left.
            Assert.Equal(text.RussianWarning.Replace("Parm1", warning("Parm1")).Replace("Parm2", "4CC"), warning("Warning"))
            Assert.DoesNotContain("Parm", warning("Warning"))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub TwoStagePrintPointAndLubeSheetUseTheTwoStageReports()
        Dim form = CalculatedSizingWindow(twoStage:=True)
        Try
            Assert.Empty(Answering(Sub() Find(Of Button)(form, "btnPrintPoint").PerformClick()))
            Dim report = Previewed().Single
            Assert.Equal("SizingSpecSheet2Stage", report.Name)
            Dim row = report.DataSource.Rows.Cast(Of DataRow).Single
            ' Both stages' models sit in the single row: Model holds the first stage's and Model1
            ' the second's.
            Assert.Equal({"2CC", "206"}, {row("Model"), row("Model1")})
            ' In the two-stage sheet the warnings are in subreport 2, in a table named Warnings2.
            Assert.Equal("Warnings2", report.Subreports(2).DataSource.TableName)
            Assert.Equal("PSIG", row("DischgP4UOM"))
            ' The Lube menu click opens frmLube, and the Print click is run on that dialog; its
            ' preview stays open until Previewed takes it.
            WithDialog(Of frmLube)(Sub() Click(form, "Lube"), Sub(lube) Answering(Sub() Find(Of Button)(lube, "btnPrint").PerformClick()))
            report = Previewed().Single
            Assert.Equal("LubeSheet2Stage", report.Name)
            Assert.Equal("2CC", report.DataSource.Rows.Cast(Of DataRow).Single()("Model"))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

#End Region

#Region "Starting torque"

    <Fact>
    Public Sub StartingTorquePrintsTheTorqueCurveAndRestoresTheSizing()
        Dim form = CalculatedSizingWindow()
        ' gAdminMode is global, so it is set only for this test and cleared in Finally; otherwise
        ' it would stay set for later tests in the same process.
        gAdminMode = "Yes"
        Try
            Assert.Empty(Answering(Sub() Click(form, "Starting Torque")))
            Dim report = Previewed().Single
            Assert.Equal("TorqueCurve", report.Name)
            Dim rows = report.DataSource.Select("", "Sequence")
            ' 23 rows from standstill at row 0 to the minimum speed at row 22.
            Assert.Equal(23, rows.Length)
            ' Torque of the power at the minimum speed (400 rpm): HP * 33000 / (2 pi rpm) lbf-ft,
            ' rising from 9.4 percent at standstill to all of it at 400 rpm.
            Dim torque As Double = CDbl(rows(0)("RequiredHP")) * 33000 / (2 * Math.PI * 400)
            Assert.Equal(0.0, CDbl(rows(0)("Speed")))
            ' The third argument compares the doubles to 3 decimal places.
            Assert.Equal(torque * 0.094, CDbl(rows(0)("Volume")), 3)
            Assert.Equal(400.0, CDbl(rows(22)("Speed")))
            Assert.Equal(torque, CDbl(rows(22)("Volume")), 3)
            Assert.All(rows, Sub(r) Assert.Equal("lbf-ft", r("VolumeUOM")))
            ' The torque run also stores its points as curve 1 of the sizing, beside curve 0.
            Assert.Equal(23, CurveRows(SizingIn(form).SizingID, 1).Rows.Count)
            Dim sizing = SizingIn(form)
            ' Read again after the run, the sizing still has its own speed, power and unlocked
            ' speed, so the calculation at minimum speed was not left saved.
            Assert.Equal(752.0, sizing.Speed)
            Assert.Equal(15.8, sizing.RequiredHP)
            Assert.Equal(0, sizing.SpeedLocked)
        Finally
            gAdminMode = ""
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub TwoStageStartingTorqueTakesTheHigherOfTheTwoModelsMinimumSpeeds()
        Dim form = CalculatedSizingWindow(twoStage:=True)
        Dim booster As New clstblModels
        ' The 206's minimum is raised after the window is calculated but before the menu is used,
        ' so the torque run reads 500, which is above the 2CC's 400 rpm.
        booster.Retrieve("206") : booster.Minspd = 500 : booster.Save()
        gAdminMode = "Yes"
        Try
            Answering(Sub() Click(form, "Starting Torque"))
            Dim rows = Previewed().Single.DataSource.Select("", "Sequence")
            Assert.Equal(500.0, CDbl(rows(22)("Speed")))
        Finally
            gAdminMode = ""
            Answering(Sub() form.Close())
        End Try
    End Sub

#End Region

#Region "Lube"

    <Fact>
    Public Sub LubeMultiplierIsTheMoleWeightedGasMultiplierAndScalesConsumption()
        Dim sizing = NewSizing("4CC", 600, 180)
        AddGas(sizing.SizingID, "Methane", 60)   ' multiplier 1.5
        AddGas(sizing.SizingID, "Propane", 40)   ' multiplier 2
        ' RecalcLubeOil works from the SizingID, and Retrieve then reads back the values it saved.
        SizingCalcs.RecalcLubeOil(sizing.SizingID)
        sizing.Retrieve(sizing.SizingID)
        ' 0.6 × 1.5 + 0.4 × 2 = 0.9 + 0.8 = 1.7.
        Assert.Equal(1.7, sizing.Multiplier, 3)
        ' 4CC: 0.5 pints/hr at Speed2 1200, so 0.5 * 600 / 1200 * 1.7.
        Assert.Equal(0.425, sizing.OilConsumption, 3)
        ' 0.5 × 0.5 × 1.7 = 0.425, stored in unit 1, the pints per hour shown on the lube tab's
        ' standard setting.
        Assert.Equal(1, sizing.OilConsumptionUOM)
    End Sub

    <Fact>
    Public Sub OilGradeFollowsTheHotterStagesDischargeTemperatureBands()
        ' 199 and 200 sit on either side of the 200 boundary; 250 and 300 are checked at exactly
        ' those values.
        For Each band In {New With {.Temp = 199.0, .Grade = "SAE 20 (ISO VG 32-68)"}, New With {.Temp = 200.0, .Grade = "SAE 30 (ISO VG 68-100)"},
                          New With {.Temp = 250.0, .Grade = "SAE 40 (ISO VG 150)"}, New With {.Temp = 300.0, .Grade = "SAE 50 (ISO VG 220)"}}
            Dim sizing = NewSizing("4CC", 600, band.Temp)
            SizingCalcs.RecalcLubeOil(sizing.SizingID)
            sizing.Retrieve(sizing.SizingID)
            Assert.Equal(band.Grade, sizing.OilGrade)
            ' No gases: multiplier 2.
            Assert.Equal(2, sizing.Multiplier, 3)
        Next
        ' Two stages: stage 2 at 100 °C (212 °F) is hotter than stage 1 at 150 °F and sets the grade;
        ' stage 2 takes stage 1's multiplier.
        Dim first = NewSizing("4CC", 600, 150, 1)
        ' Passing first.SizingID as the stage links the second sizing to the first, so a single
        ' recalculation of the first sets the grade and the values of both.
        Dim second = NewSizing("4CC", 900, 100, first.SizingID)
        second.DischargeTempUOM = 2
        second.Save()
        SizingCalcs.RecalcLubeOil(first.SizingID)
        first.Retrieve(first.SizingID)
        second.Retrieve(second.SizingID)
        Assert.Equal("SAE 30 (ISO VG 68-100)", first.OilGrade)
        Assert.Equal(2, second.Multiplier, 3)
        ' 0.5 × 900 / 1200 × 2 = 0.75, worked at stage 2's own speed with the multiplier taken
        ' from stage 1.
        Assert.Equal(0.75, second.OilConsumption, 3)
    End Sub

    <Fact>
    Public Sub LubeTabShowsConsumptionAndGradeInStandardOrMetric()
        Dim form = CalculatedSizingWindow()
        Try
            Assert.Empty(ClickTab(form, "TabLube"))
            ' No gases: multiplier 2; 0.5 pints/hr * 752 / 1200 * 2; 182 °F discharge.
            Assert.Equal("2", Find(Of TextBox)(form, "txtMultiplier").Text)
            ' 0.5 × 752 / 1200 × 2 = 0.6267, shown to three decimals.
            Assert.Equal("0.627", Find(Of TextBox)(form, "txtPintsHr1").Text)
            Assert.Equal("SAE 20 (ISO VG 32-68)", Find(Of TextBox)(form, "txtOilGrade").Text)
            Assert.Equal("Pints/hr", Find(Of Label)(form, "lblPerHour").Text)
            ' PerformClick checks the metric button and runs its handler: 0.6267 pints/hr × 0.4732
            ' l per US pint = 0.2965, shown as 0.297, and unit 2 is saved to the sizing.
            Find(Of RadioButton)(form, "rdoMetric").PerformClick()
            Assert.Equal("0.297", Find(Of TextBox)(form, "txtPintsHr1").Text)
            Assert.Equal("Liters/hr", Find(Of Label)(form, "lblPerHour").Text)
            Assert.Equal(2, SizingIn(form).OilConsumptionUOM)
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub LubeSheetOfAnUncalculatedSizingOnlyAsksForTheSizing()
        ' A sizing with no model and zero speed counts as not calculated; Show reports this as its
        ' first message.
        Dim lube As New frmLube With {.SizingID = NewSizing("", 0, 0).SizingID}
        Assert.Equal("Please complete a sizing prior to opening the Lube Sheet.", Answering(Sub() lube.Show()).First)
    End Sub

    <Fact>
    Public Sub LubeMenuTakesTheMultiplierFromTheGasListAndPrintsTheLubeSheet()
        Dim form = CalculatedSizingWindow()
        ' A gas of no known multiplier: the sizing keeps the multiplier chosen on the lube form.
        Dim gas As New clstblGases
        gas.Create()
        gas.GasName = "Test gas"
        gas.Save()
        Dim sizing = SizingIn(form)
        ' The sizing is 100 % of this unknown gas, so the gas list offers no multiplier of its
        ' own.
        AddGas(sizing.SizingID, "Test gas", 100)
        Try
            WithDialog(Of frmLube)(Sub() Click(form, "Lube"),
                                   Sub(lube)
                                       Find(Of Button)(lube, "btnGases").PerformClick()
                                       Dim grid = Find(Of DataGridView)(lube, "grdGases")
                                       ' The Hexane row is found by name, and its first cell is
                                       ' made current before OK picks it.
                                       grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("GasName").Value = "Hexane").Cells(0)
                                       Find(Of Button)(lube, "btnGasOK").PerformClick()
                                       ' Hexane's multiplier 3: 0.5 * 752 / 1200 * 3.
                                       Assert.Equal("3", Find(Of TextBox)(lube, "txtMultiplier").Text)
                                       ' 0.5 × 752 / 1200 × 3 = 0.94.
                                       Assert.Equal("0.94", Find(Of TextBox)(lube, "txtPintsHr1").Text)
                                       Assert.Empty(Answering(Sub() Find(Of Button)(lube, "btnPrint").PerformClick()))
                                       Find(Of RadioButton)(lube, "rdoMetric").PerformClick()
                                       ' 0.94 × 0.4732 = 0.4448, shown as 0.445.
                                       Assert.Equal("0.445", Find(Of TextBox)(lube, "txtPintsHr1").Text)
                                   End Sub)
            Dim report = Previewed().Single
            Assert.Equal("LubeSheet", report.Name)
            ' The lube sheet prints the multiplier chosen on the form, 3.
            Assert.Equal(3.0, CDbl(report.DataSource.Rows.Cast(Of DataRow).Single()("Multiplier")))
        Finally
            Answering(Sub() form.Close())
        End Try
        ' The window re-read the sizing afterwards, so closing it (which saves) kept the multiplier.
        sizing.Retrieve(sizing.SizingID)
        Assert.Equal(3.0, sizing.Multiplier)
    End Sub

#End Region

#Region "Power curve"

    <Fact>
    Public Sub PowerCurveMenuPreviewsTheCalculatedFlowCurve()
        Dim form = CalculatedSizingWindow()
        Try
            WithDialog(Of frmPowerCurve)(Sub() Click(form, "Power Curve"),
                                         Sub(powerCurve)
                                             ' frmPowerCurve opens with English units selected.
                                             Assert.True(Find(Of RadioButton)(powerCurve, "rdoEnglish").Checked)
                                             Assert.Empty(Answering(Sub() Find(Of Button)(powerCurve, "btnView").PerformClick()))
                                         End Sub)
            Dim report = Previewed().Single
            Assert.Equal("FlowCurve", report.Name)
            ' The same 11 curve points as the Curves tab, with power in HP.
            Assert.Equal(11, report.DataSource.Rows.Count)
            Assert.All(report.DataSource.Rows.Cast(Of DataRow), Sub(r) Assert.Equal("HP", r("PowerUOM")))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub PowerCurveConvertsEveryCurvePointsPowerBetweenUnits()
        Dim sizing = NewSizing("4CC", 600, 180)
        ' Two bare curve points, with only power and unit set, are enough for the conversion.
        For Each power In {10.0, 20.0}
            Dim point As New clstblSizingPerformanceCurve
            point.Create()
            point.SizingID = sizing.SizingID
            point.Power = power
            point.UOM = "English"
            point.Save()
        Next
        Dim form As New frmPowerCurve With {.SizingID = sizing.SizingID}
        Answering(Sub() form.Show())
        Try
            Assert.True(Find(Of RadioButton)(form, "rdoEnglish").Checked)
            Find(Of RadioButton)(form, "rdoMetric").PerformClick()
            ' HP to kW: * 0.746, one decimal.
            Assert.Equal({7.5, 14.9}, Column(Of Double)(CurveRows(sizing.SizingID, 0), "Power").OrderBy(Function(p) p))
            Assert.All(Column(Of String)(CurveRows(sizing.SizingID, 0), "UOM"), Sub(u) Assert.Equal("Metric", u))
            ' Back from the stored kW values.
            Find(Of RadioButton)(form, "rdoEnglish").PerformClick()
            ' Converting back divides the stored, rounded kW: 7.5 / 0.746 = 10.05, which gives
            ' 10.1, and 14.9 / 0.746 = 19.97, which gives 20.0, so the round trip is not exact.
            Assert.Equal({10.1, 20.0}, Column(Of Double)(CurveRows(sizing.SizingID, 0), "Power").OrderBy(Function(p) p))
        Finally
            ' No message is expected on closing, so this Close is not wrapped in Answering.
            form.Close()
        End Try
    End Sub

#End Region

End Class
