Imports System.Reflection

Public Class GasAnalysisTests

    ''' <summary>A proposal with one 4CC sizing at 20 °C and 0 psig, atmosphere 14.7 psia; its SizingID.</summary>
    Private Function NewSizing() As Integer
        ' The class has no constructor, so this helper starts the fresh database itself; every
        ' test must call it before touching data.
        UseNewDatabase()
        Dim proposal As New clstblProposals
        proposal.Create()
        proposal.Year = 2024 : proposal.SalesOffice = "GA" : proposal.ID = 1 : proposal.EnteredDate = Date.Today
        proposal.Save()
        Dim sizing As New clstblSizings
        sizing.Create()
        sizing.ProposalID = proposal.ProposalID : sizing.Alternate = 1 : sizing.Model = "4CC"
        ' These inlet values feed the saturation figures in the tests: the saturation pressure at
        ' 20 °C compared with 14.7 psia.
        sizing.InletTemp = 20 : sizing.InletTempUOM = 2
        sizing.InletPres = 0 : sizing.InletPresUOM = 1 : sizing.InletPresType = 2
        sizing.AtmPres = 14.7 : sizing.AtmPresUOM = 1
        sizing.Save()
        Return sizing.SizingID
    End Function

    ''' <summary>The window as ShowGasAnalysis sets it up (SizingID), shown.</summary>
    Private Function Open(ByVal sizingID As Integer) As frmGasAnalysis
        Dim form As New frmGasAnalysis
        form.SizingID = sizingID
        ' Opening must raise no message box.
        Assert.Empty(Answering(Sub() form.Show()))
        Return form
    End Function

    Private Function Grid(ByVal form As frmGasAnalysis) As DataGridView
        Return Find(Of DataGridView)(form, "grdGases")
    End Function

    Private Function Names(ByVal form As frmGasAnalysis) As String()
        ' The names come in grid order, which the move and drag tests compare.
        Return Grid(form).Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("GasName").Value)).ToArray
    End Function

    Private Function Total(ByVal form As frmGasAnalysis, ByVal label As String) As String
        Return Find(Of Label)(form, label).Text
    End Function

    Private Sub Click(ByVal form As frmGasAnalysis, ByVal button As String)
        Find(Of Button)(form, button).PerformClick()
    End Sub

    ''' <summary>Types text into a gas's Mol % cell and ends the edit.</summary>
    Private Sub TypeMolPct(ByVal form As frmGasAnalysis, ByVal gas As String, ByVal text As String)
        Dim g = Grid(form)
        ' The row is found by name in the current grid order, so the helper still works after rows
        ' have moved; a missing gas gives index −1, which the grid indexer rejects.
        g.CurrentCell = g("GasAmount", Array.IndexOf(Names(form), gas))
        ' BeginEdit(True) selects the cell text and the editing control's text is then replaced;
        ' EndEdit commits it, raising the grid's validating and end-edit events as typing and
        ' leaving the cell would.
        g.BeginEdit(True)
        g.EditingControl.Text = text
        g.EndEdit()
    End Sub

    Private Function Amount(ByVal sizingID As Integer, ByVal gas As String) As Single
        Dim row As New clstblSizingGases
        ' The amount is read from the stored row, so callers check what was saved, not what the
        ' grid shows.
        row.RetrieveSizingByGas(sizingID, gas)
        Return row.GasAmount
    End Function

    ''' <summary>Raises a control's event as the mouse or keyboard would (its protected On... method).</summary>
    Private Sub Raise(ByVal control As Control, ByVal method As String, ByVal args As EventArgs)
        ' The argument's runtime type is passed to GetMethod so the right overload is chosen, for
        ' example OnMouseDown(MouseEventArgs).
        control.GetType.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType}, Nothing).Invoke(control, {args})
    End Sub

    <Fact>
    Public Sub LoadsTheSixteenDefaultGasesWhenTheSizingHasNone()
        Dim form = Open(NewSizing())
        Try
            ' A sizing with no gases opens with 16 default rows, all at 0 mol %.
            Assert.Equal(16, Names(form).Length)
            Assert.Equal({"Methane", "Ethane"}, Names(form).Take(2))
            Assert.Equal("Nitrogen", Names(form).Last)
            Assert.Equal("0", Total(form, "lblTotalMolPct"))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub LoadsTheSizingsGasesWithMixtureTotals()
        Dim sizingID = NewSizing()
        AddGas(sizingID, "Methane", 50)
        AddGas(sizingID, "Ethane", 50)
        Dim form = Open(sizingID)
        Try
            Assert.Equal({"Methane", "Ethane"}, Names(form))
            Assert.Equal("100", Total(form, "lblTotalMolPct"))
            ' SG 0.5 × 0.554 + 0.5 × 1.0383 = 0.79615; MW 0.79615 × 28.96 = 23.06; Cp 1.99k/(k−1) of
            ' 8.4094 and 12.4637 average 10.4365, so k = 10.4365 / 8.4465 = 1.236.
            Assert.Equal("0.8", Total(form, "lblTotalSpecGravity"))
            Assert.Equal("23.06", Total(form, "lblTotalMolecularWeight"))
            Assert.Equal("1.236", Total(form, "lblTotalKValue"))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub AddsTheChosenGas()
        Dim sizingID = NewSizing()
        Dim form = Open(sizingID)
        Try
            ' SelectedValue picks the gas by the combo's value, not by its display position.
            Find(Of ComboBox)(form, "cboGasDescription").SelectedValue = "Air"
            Click(form, "btnAdd")
            Assert.Equal(17, Names(form).Length)
            Assert.Equal("Air", Names(form).Last)
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub RefusesAGasAlreadyEntered()
        Dim form = Open(NewSizing())
        Try
            Find(Of ComboBox)(form, "cboGasDescription").SelectedValue = "Methane"
            ' The duplicate is refused with a single message, and the grid keeps its 16 rows.
            Assert.Equal({"Gas is already entered for this sizing."}, Answering(Sub() Click(form, "btnAdd")))
            Assert.Equal(16, Names(form).Length)
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub AddsACommonMixtureInPlaceOfTheGases()
        Dim form = Open(NewSizing())
        Try
            ' A single gas chosen before: opening the mixtures list clears it.
            Find(Of ComboBox)(form, "cboGasDescription").SelectedValue = "Carbon Dioxide"
            ' Raising OnDropDown runs the handler a real drop-down would run, which is where the
            ' earlier single-gas choice is cleared.
            Raise(Find(Of ComboBox)(form, "cboCommonMixtures"), "OnDropDown", EventArgs.Empty)
            Find(Of ComboBox)(form, "cboCommonMixtures").SelectedValue = "Natural Gas"
            Click(form, "btnAdd")
            ' The mixture replaces the 16 default rows instead of being added after them.
            Assert.Equal({"Methane", "Ethane", "Propane", "Carbon Dioxide", "Nitrogen"}, Names(form))
            Assert.Equal("100", Total(form, "lblTotalMolPct"))
            Assert.Equal("Natural Gas", Find(Of TextBox)(form, "txtMixtureName").Text)
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub SearchesBySynonymAndAddsTheGasByDoubleClick()
        Dim form = Open(NewSizing())
        Try
            ' "atmospher" is not part of the name Air; the search finds it through a synonym and
            ' shows the search grid.
            Find(Of TextBox)(form, "txtSearch").Text = "atmospher"
            Dim search = Find(Of DataGridView)(form, "grdSearch")
            Assert.True(search.Visible)
            Assert.Equal("Air", search("GasName", 0).Value)
            search.CurrentCell = search("GasName", 0)
            ' The double click adds the current search row's gas to the end of the list and hides
            ' the search grid.
            Raise(search, "OnDoubleClick", EventArgs.Empty)
            Assert.False(search.Visible)
            Assert.Equal("Air", Names(form).Last)
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub EditsAGasMolPctInTheGrid()
        Dim sizingID = NewSizing()
        Dim form = Open(sizingID)
        Try
            TypeMolPct(form, "Ethane", "12.5")
            ' GasAmount is a Single, so the expected value is written as a Single.
            Assert.Equal(12.5F, Amount(sizingID, "Ethane"))
            ' The other default gases stay at 0, so the total is Ethane's alone.
            Assert.Equal("12.5", Total(form, "lblTotalMolPct"))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub RefusesANonNumericMolPct()
        Dim sizingID = NewSizing()
        Dim form = Open(sizingID)
        Try
            Assert.Contains("Mol% must be numeric.", Answering(Sub() TypeMolPct(form, "Ethane", "abc")))
            ' The non-numeric text is refused before saving, so the stored amount stays 0.
            Assert.Equal(0F, Amount(sizingID, "Ethane"))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub EditingWaterVaporMolPctGivesPctSaturation()
        Dim sizingID = NewSizing()
        AddGas(sizingID, "Methane", 99)
        AddGas(sizingID, "Water Vapor", 0)
        Dim form = Open(sizingID)
        Try
            ' Psat at 20 °C is 23.384 hPa = 0.33915 psia; 1 mol % of 14.7 psia is 0.147 psia, 43.34 %.
            TypeMolPct(form, "Water Vapor", "1")
            Assert.Equal("43.34", Find(Of TextBox)(form, "txtPctSaturation").Text)
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub DeletesTheSelectedGases()
        Dim form = Open(NewSizing())
        Try
            Dim g = Grid(form)
            g.ClearSelection()
            ' In the default order rows 0 and 2 are Methane and Propane.
            g.Rows(0).Selected = True
            g.Rows(2).Selected = True
            ' Deleting asks for confirmation, which is answered Yes.
            Answering(Sub() Click(form, "btnDelete"), DialogResult.Yes)
            Assert.Equal(14, Names(form).Length)
            Assert.DoesNotContain("Methane", Names(form))
            Assert.DoesNotContain("Propane", Names(form))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub ClearZerosRemovesTheGasesWithoutMolPct()
        Dim sizingID = NewSizing()
        Dim form = Open(sizingID)
        Try
            TypeMolPct(form, "Propane", "100")
            ' Clearing asks for confirmation, answered Yes, and then removes every gas still at 0
            ' mol %.
            Answering(Sub() Click(form, "btnClear"), DialogResult.Yes)
            Assert.Equal({"Propane"}, Names(form))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub NormalizeScalesTheGasesToOneHundred()
        Dim sizingID = NewSizing()
        AddGas(sizingID, "Methane", 30)
        AddGas(sizingID, "Ethane", 20)
        Dim form = Open(sizingID)
        Try
            ' 30 + 20 = 50, scaled by 100 / 50 to 60 and 40.
            Click(form, "btnNormalize")
            Assert.Equal(60.0F, Amount(sizingID, "Methane"))
            Assert.Equal(40.0F, Amount(sizingID, "Ethane"))
            Assert.Equal("100", Total(form, "lblTotalMolPct"))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub NormalizeKeepsTheWaterVaporOfAppliedHumidity()
        Dim sizingID = NewSizing()
        AddGas(sizingID, "Methane", 30)
        AddGas(sizingID, "Ethane", 19)
        Dim sizing As New clstblSizings
        sizing.Retrieve(sizingID)
        ' With the sizing marked wet at 88 % saturation, the vapor amount read below is whatever
        ' the form stored on opening.
        sizing.WetGas = 1 : sizing.PctSaturation = 88
        sizing.Save()
        Dim form = Open(sizingID)
        Try
            Dim vapor = Amount(sizingID, "Water Vapor")
            Click(form, "btnNormalize")
            Assert.Equal(vapor, Amount(sizingID, "Water Vapor"))
            ' Only the dry gases are scaled, to fill 100 minus the vapor: Methane gets 30 / 49 of
            ' that remainder.
            Assert.Equal(30 / 49 * (100 - vapor), Amount(sizingID, "Methane"), 3)
            Assert.Equal("100", Total(form, "lblTotalMolPct"))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub UpAndDownMoveTheCurrentGas()
        Dim form = Open(NewSizing())
        Try
            Dim g = Grid(form)
            g.CurrentCell = g("GasName", 2)
            Click(form, "btnUp")
            ' Up swaps the current row with the one above it, and the current row follows to index
            ' 1; the two Downs then take Propane from row 1 to row 3.
            Assert.Equal({"Methane", "Propane", "Ethane"}, Names(form).Take(3))
            Assert.Equal(1, g.CurrentRow.Index)
            Click(form, "btnDown")
            Click(form, "btnDown")
            Assert.Equal({"Methane", "Ethane", "Isobutane", "Propane"}, Names(form).Take(4))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub DraggingAGasMovesItToTheDropRow()
        Dim form = Open(NewSizing())
        Try
            Dim g = Grid(form)
            ' Row rectangles are in client coordinates, so the mouse-down point 40, 5 lies inside
            ' row 3 (Isobutane); the drop point is turned into screen coordinates because
            ' DragEventArgs carries screen coordinates.
            Dim from = g.GetRowDisplayRectangle(3, False)
            Raise(g, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, from.X + 40, from.Y + 5, 0))
            Dim onto = g.GetRowDisplayRectangle(1, False)
            Dim target = g.PointToScreen(New System.Drawing.Point(onto.X + 40, onto.Y + 5))
            Raise(g, "OnDragDrop", New DragEventArgs(Nothing, 0, target.X, target.Y, DragDropEffects.Move, DragDropEffects.Move))
            ' Isobutane lands at row 1, and the rows it passed move down one place.
            Assert.Equal({"Methane", "Isobutane", "Ethane", "Propane", "Butane"}, Names(form).Take(5))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub ApplyingRelativeHumidityAddsWaterVaporFromPctSaturation()
        Dim sizingID = NewSizing()
        Dim form = Open(sizingID)
        Try
            ' Psat at 20 °C is 0.33915 psia; 88 % of it at 14.7 psia is 2.0303 mol %, 50 % 1.1536.
            Dim saturation = Find(Of TextBox)(form, "txtPctSaturation")
            saturation.Text = "88"
            Find(Of CheckBox)(form, "chkWaterVapor").Checked = True
            ' 0.88 × 0.33915 = 0.29845 psia, and 0.29845 / 14.7 = 2.0303 %, added as a 17th row.
            Assert.Equal(2.0303F, Amount(sizingID, "Water Vapor"))
            Assert.Equal(17, Names(form).Length)
            ' Moving ActiveControl onto the box and then away raises its Leave and Validated
            ' events, which is what applies the new 50; setting Text alone does not.
            form.ActiveControl = saturation
            saturation.Text = "50"
            form.ActiveControl = Find(Of TextBox)(form, "txtMixtureName")
            ' 0.5 × 0.33915 / 14.7 = 1.1536 %.
            Assert.Equal(1.1536F, Amount(sizingID, "Water Vapor"))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub WaterVaporOverSaturationIsCutToSaturationOnYes()
        Dim sizingID = NewSizing()
        AddGas(sizingID, "Methane", 95)
        AddGas(sizingID, "Water Vapor", 0)
        Dim form = Open(sizingID)
        Try
            ' 5 % of 14.7 psia is 0.735 psia, above the 0.33915 psia saturation pressure, so
            ' liquid water would form; Yes cuts the vapor to saturation, 0.33915 / 14.7 = 2.3071
            ' %.
            Dim messages = Answering(Sub() TypeMolPct(form, "Water Vapor", "5"), DialogResult.Yes)
            Assert.Equal({"Inlet gas stream contains liquid water. Do you want mol pct adjusted?"}, messages)
            Assert.Equal("100", Find(Of TextBox)(form, "txtPctSaturation").Text)
            Assert.Equal(2.3071F, Amount(sizingID, "Water Vapor"))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub InletUnitCombosConvertTheBoxes()
        Dim form = Open(NewSizing())
        Try
            Dim temp = Find(Of ComboBox)(form, "cboInletTempUOM")
            ' The same focus move applies the unit change: 20 °C becomes 68 °F.
            form.ActiveControl = temp
            temp.Text = "F°"
            form.ActiveControl = Find(Of TextBox)(form, "txtMixtureName")
            Assert.Equal("68", Find(Of TextBox)(form, "txtInletTemp").Text)
            Find(Of TextBox)(form, "txtInletPressure").Text = "10"
            Dim pressure = Find(Of ComboBox)(form, "cboInletPressureUOM")
            form.ActiveControl = pressure
            pressure.Text = "kg/cm2"
            form.ActiveControl = Find(Of TextBox)(form, "txtMixtureName")
            ' 10 psig × 0.0703 = 0.703 kg/cm², shown to one decimal.
            Assert.Equal("0.7", Find(Of TextBox)(form, "txtInletPressure").Text)
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub ReturnWritesTheAnalysisToBothStages()
        Dim sizingID = NewSizing()
        AddGas(sizingID, "Methane", 98)
        AddGas(sizingID, "Water Vapor", 2)
        Dim sizing As New clstblSizings
        sizing.Retrieve(sizingID)
        Dim stage2 As New clstblSizings
        stage2.Create()
        ' Setting Stage to the first SizingID links this row as the second stage, and Return
        ' writes the saturation to it as well.
        stage2.ProposalID = sizing.ProposalID : stage2.Alternate = 1 : stage2.Stage = sizingID
        stage2.Save()
        Dim form = Open(sizingID)
        Try
            Find(Of TextBox)(form, "txtMixtureName").Text = "Wet methane"
            Click(form, "btnReturn")
            ' Return hides the form instead of closing it, so the Close in Finally still runs.
            Assert.False(form.Visible)
            sizing.Retrieve(sizingID)
            Assert.Equal("Wet methane", sizing.GasDescription)
            ' SG 0.98 × 0.554 + 0.02 × 0.6221 = 0.5554, MW 16.08, k 1.310; 2 mol % of 14.7 psia is
            ' 0.294 psia, 86.69 % of 0.33915.
            Assert.Equal({0.56, 16.08, 1.31}, {sizing.SpecGravity, sizing.MolecularWeight, sizing.KValue})
            Assert.Equal({20.0, 2, 0, 1, 2}, {sizing.InletTemp, sizing.InletTempUOM, sizing.InletPres, sizing.InletPresUOM, sizing.InletPresType})
            Assert.Equal(86.69, sizing.PctSaturation)
            stage2.Retrieve2ndStage(sizingID)
            Assert.Equal(86.69, stage2.PctSaturation)
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub ReturnOffOneHundredPctLeavesWithoutTheGasesOnOK()
        Dim sizingID = NewSizing()
        AddGas(sizingID, "Methane", 50)
        Dim sizing As New clstblSizings
        sizing.Retrieve(sizingID)
        sizing.WetGas = 1 : sizing.PctSaturation = 50
        sizing.Save()
        Dim form = Open(sizingID)
        Try
            ' Methane alone totals 50, not 100; OK on the warning leaves the form, and no gases
            ' are saved for the sizing.
            Dim messages = Answering(Sub() Click(form, "btnReturn"), DialogResult.OK)
            Assert.Single(messages)
            Assert.StartsWith("Mol % does not equal 100%", messages(0))
            Assert.False(form.Visible)
            Assert.False(New clstblSizingGases().RetrieveGasBySizing(sizingID))
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub PrintPreviewsTheGasAnalysisReport()
        Dim sizingID = NewSizing()
        AddGas(sizingID, "Methane", 100)
        Dim form = Open(sizingID)
        Try
            Assert.Empty(Answering(Sub() Click(form, "btnPrint")))
            ' The preview is found among the open forms, its report is read straight from the
            ' viewer, and the window is closed by hand.
            Dim preview = Application.OpenForms.OfType(Of PrintReport).Single
            Dim report = CType(Find(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(preview, "CrystalReportViewer").ReportSource, GasAnalysis)
            Assert.Equal("Methane", report.DataSource.Rows(0)("GasName"))
            preview.Close()
        Finally
            Answering(Sub() form.Close())
        End Try
    End Sub

    <Fact>
    Public Sub UntickingGasAnalysisInTheSizingWindowDeletesTheGases()
        Dim sizingID = NewSizing()
        AddGas(sizingID, "Methane", 100)
        Dim sizing As New clstblSizings
        sizing.Retrieve(sizingID)
        Dim window As New frmSizing With {.ProposalID = sizing.ProposalID}
        Answering(Sub() window.Show())
        Try
            Dim analysis = Find(Of CheckBox)(window, "chkGasesEntered")
            Assert.True(analysis.Checked)
            ' Unticking asks for confirmation; Yes deletes the gases and makes the specific
            ' gravity box editable again.
            Dim messages = Answering(Sub() analysis.Checked = False, DialogResult.Yes)
            Assert.Equal({"This will delete any gases you have entered, are you sure?"}, messages)
            Assert.False(New clstblSizingGases().RetrieveGasBySizing(sizingID))
            Assert.False(Find(Of TextBox)(window, "txtSpecificGravity").ReadOnly)
        Finally
            Answering(Sub() window.Close())
        End Try
    End Sub

    <Fact>
    Public Sub TheSizingWindowsAnalysisButtonOpensTheWindowModallyAndTakesItsTotals()
        Dim sizingID = NewSizing()
        AddGas(sizingID, "Methane", 100)
        Dim sizing As New clstblSizings
        sizing.Retrieve(sizingID)
        Dim window As New frmSizing With {.ProposalID = sizing.ProposalID}
        Answering(Sub() window.Show())
        Dim returned As Boolean
        ' The button opens the analysis with ShowDialog, which blocks the click; a Forms timer
        ' still ticks on the UI thread during the modal loop, so it clicks Return on the modal
        ' dialog.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each dialog In Application.OpenForms.OfType(Of frmGasAnalysis).Where(Function(f) f.Modal).ToList
                                       returned = True
                                       Click(dialog, "btnReturn")
                                       ' If Return left the dialog visible, it is closed so the
                                       ' modal loop ends.
                                       If dialog.Visible Then dialog.Close()
                                   Next
                               End Sub
        Try
            timer.Start()
            Answering(Sub() Find(Of Button)(window, "btnGasAnalysisSingle").PerformClick())
            ' returned is set only when a modal frmGasAnalysis was found, so this proves the
            ' window was opened modally.
            Assert.True(returned)
            Assert.Equal("Gas Mixture", Find(Of TextBox)(window, "txtGasDescription").Text)
            ' Pure methane's specific gravity, 0.554, comes back rounded to 0.55, along with the
            ' mixture name Gas Mixture.
            Assert.Equal("0.55", Find(Of TextBox)(window, "txtSpecificGravity").Text)
        Finally
            timer.Dispose()
            Answering(Sub() window.Close())
        End Try
    End Sub

End Class
