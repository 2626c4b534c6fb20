' Edits the gas makeup of one sizing record. Load reads the sizing and its proposal, fills the
' combos and inlet fields, adds a default gas list when the sizing has none, then shows the rows
' with their totals. Each change to the rows is saved through clsSizingGas, then RefreshGases
' renumbers the sequence and reloads dtGases, which feeds both the grid and CalcTotals. The inlet
' and saturation handlers keep the water vapor row and % saturation in step, and chkWaterVapor
' picks which of the two is derived from the other. Return copies the totals and inlet fields back
' onto the sizing, and the record classes' Retrieve, Create and MoveNext calls set the record that
' the next Save writes.
Imports SelbeBex
Imports SelbeBex.GardeLia
Imports CrystalDecisions.CrystalReports.Engine


Public Class frmGasAnalysis

    ''' <summary>
    ''' Zero means no sizing was assigned through SizingID, and Load then closes the form at once.
    ''' </summary>
    Private mintSizingID As Integer = 0
    ''' <summary>
    ''' One cursor shared by most handlers, so its current record is whichever one was retrieved or
    ''' created last; code that saves it must retrieve the intended row just before.
    ''' </summary>
    Private clsSizingGas As New clstblSizingGases
    Private clsSizing As New clstblSizings
    Private clsProposal As New clstblProposals
    Private clsGases As New clstblGases
    Private clsGasComp As New clstblGasComposition
    ''' <summary>
    ''' Holds the gas rows of the sizing in sequence order. It is replaced on every RefreshGases,
    ''' and the grid, CalcTotals, NormalizeGases and the "row count + 1" ID rule all read it.
    ''' </summary>
    Private dtGases As DataTable

    ''' <summary>
    ''' Drag state: clsfromIndex is the row pressed in MouseDown, clsdragIndex is the drop row that
    ''' DragDrop steps toward clsfromIndex, and clsdragRect is the box the pointer must leave before
    ''' a drag starts.
    ''' </summary>
    Private clsfromIndex As Integer
    Private clsdragIndex As Integer
    Private clsdragRect As Rectangle

    ''' <summary>
    ''' Set by NormalizeGases when the mol % total is zero, so the repeat loop in btnNormalize_Click
    ''' stops instead of calling it again and again.
    ''' </summary>
    Private gBolZeroMolPct As Boolean = False


    Public WriteOnly Property SizingID() As Integer
        Set(ByVal Value As Integer)
            mintSizingID = Value
        End Set
    End Property

    ''' <summary>
    ''' The order matters: the sizing must be read before the proposal because it supplies
    ''' ProposalID, and LoadCombo must bind the lists before any SelectedValue is assigned, or there
    ''' would be nothing to match.
    ''' </summary>
    Private Sub frmGasAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If mintSizingID = 0 Then
            MessageBox.Show("Sizing not found, exiting...")
            Me.Close()
            Exit Sub
        End If

        clsSizing.Retrieve(mintSizingID)

        clsProposal.Retrieve(clsSizing.ProposalID)

        LoadCombo()

        Me.Text = "Performance " & clsProposal.Year & " " & clsProposal.SalesOffice & " " & clsProposal.ID & "-" & clsSizing.Alternate & " " & clsSizing.AlternateDescription
        txtMixtureName.Text = clsSizing.GasDescription
        txtInletTemp.Text = clsSizing.InletTemp
        ' CInt makes the stored unit match the integer ID value member of the bound list.
        cboInletTempUOM.SelectedValue = CInt(clsSizing.InletTempUOM)

        txtInletPressure.Text = clsSizing.InletPres
        cboInletPressureUOM.SelectedValue = CInt(clsSizing.InletPresUOM)
        If clsSizing.InletPresType = UOMPresType.Ablsolute Then
            rdoInletPressureAbs.Checked = True
        Else
            rdoInletPressureGauge.Checked = True
        End If

        txtPctSaturation.Text = clsSizing.PctSaturation
        chkWaterVapor.Checked = clsSizing.WetGas
        ' The handler is called directly so it runs once on load even when setting Checked raised
        ' no change event. It syncs the vapor row or the saturation and enables txtPctSaturation
        ' to match.
        chkWaterVapor_CheckedChanged(Nothing, Nothing)

        ' A sizing with no gas rows gets the default list before the first display.
        clsSizingGas.RetrieveGasBySizing(mintSizingID)
        If clsSizingGas.EOF Then

            LoadDefaultGases()

        End If

        UpdateGases()

    End Sub

    ''' <summary>
    ''' Each list gets its display and value members before its DataSource, then SelectedIndex is
    ''' set to -1 so nothing starts selected. The gas list depends on gAdminMode, and the unit lists
    ''' use ID as the value so they match the integer units stored on the sizing.
    ''' </summary>
    Private Sub LoadCombo()

        Me.cboGasDescription.DisplayMember = "GasName"
        Me.cboGasDescription.ValueMember = "GasName"
        Me.cboGasDescription.DataSource = clsGases.RetreiveDTForCombo(gAdminMode)
        Me.cboGasDescription.Refresh()
        cboGasDescription.SelectedIndex = -1
        cboGasDescription.SelectedIndex = -1


        Me.cboCommonMixtures.DisplayMember = "GasCompName"
        Me.cboCommonMixtures.ValueMember = "GasCompName"
        Me.cboCommonMixtures.DataSource = clsGasComp.RetrieveDTDistinctGasNames
        Me.cboCommonMixtures.Refresh()
        cboCommonMixtures.SelectedIndex = -1
        cboCommonMixtures.SelectedIndex = -1


        Me.cboInletTempUOM.DisplayMember = "UOM"
        Me.cboInletTempUOM.ValueMember = "ID"
        Me.cboInletTempUOM.DataSource = Conversions.GetTempuratureUOMDT()
        Me.cboInletTempUOM.Refresh()
        cboInletTempUOM.SelectedIndex = -1


        Me.cboInletPressureUOM.DisplayMember = "UOM"
        Me.cboInletPressureUOM.ValueMember = "ID"
        Me.cboInletPressureUOM.DataSource = Conversions.GetPressureUOMDT()
        Me.cboInletPressureUOM.Refresh()
        cboInletPressureUOM.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Does the full refresh used after changes made outside the grid: renumber and reload, rebind
    ''' the grid, then recompute the totals.
    ''' </summary>
    Private Sub UpdateGases()

        RefreshGases()
        LoadGrid()
        CalcTotals()

    End Sub

    ''' <summary>
    ''' Only runs when dtGases has no rows. It adds sixteen gases with IDs 1 to 16 in the order
    ''' listed here, then reloads dtGases so later code sees them.
    ''' </summary>
    Private Sub LoadDefaultGases()
        'LOAD DEFUALT GASES

        If dtGases.Rows.Count = 0 Then

            AddDefaultGas("Methane", 1)
            AddDefaultGas("Ethane", 2)
            AddDefaultGas("Propane", 3)
            AddDefaultGas("Isobutane", 4)
            AddDefaultGas("Butane", 5)
            AddDefaultGas("Isopentane", 6)
            AddDefaultGas("Pentane", 7)
            AddDefaultGas("Hexane", 8)
            AddDefaultGas("Heptane", 9)
            AddDefaultGas("Octane", 10)
            AddDefaultGas("Nonane", 11)
            AddDefaultGas("Decane", 12)
            AddDefaultGas("Carbon Dioxide", 13)
            AddDefaultGas("Hydrogen", 14)
            AddDefaultGas("Hydrogen Sulfide", 15)
            AddDefaultGas("Nitrogen", 16)

            RefreshGases()

        End If


    End Sub

    ''' <summary>
    ''' Creates one sizing gas row at position argID and copies name, k, molecular weight and
    ''' specific gravity from the gas table record found by argGasName; no amount is set here.
    ''' </summary>
    Private Sub AddDefaultGas(ByVal argGasName As String, ByVal argID As Integer)

        clsSizingGas.Create()

        clsSizingGas.SizingID = clsSizing.SizingID
        clsSizingGas.SizingID = clsSizing.SizingID
        clsSizingGas.Alternate = clsSizing.Alternate
        clsSizingGas.ID = argID

        clsGases.Retrieve(argGasName)
        clsSizingGas.GasName = clsGases.GasName
        clsSizingGas.KValue = clsGases.KValue
        clsSizingGas.MolecularWeight = clsGases.MolecularWeight
        clsSizingGas.SpecificGravity = clsGases.SpecificGravity

        clsSizingGas.Save()

    End Sub

    ''' <summary>
    ''' Walks the sizing's gases in their current sequence and rewrites the IDs as 1, 2, 3 and so
    ''' on, closing gaps. For example, IDs 1, 2, 4, 7 become 1, 2, 3, 4. Adding at "row count + 1"
    ''' and the lower bound check in btnDown_Click both depend on this.
    ''' </summary>
    Private Sub ResequenceGases()

        Dim intID As Short
        clsSizingGas.RetrieveAllGasBySizingSequence(mintSizingID)

        intID = 1

        Do While Not clsSizingGas.EOF

            clsSizingGas.ID = intID

            clsSizingGas.Save()
            clsSizingGas.MoveNext()

            intID = intID + 1

        Loop

    End Sub

    ''' <summary>
    ''' Renumbers before reading, so every dtGases this form loads has contiguous IDs.
    ''' </summary>
    Private Sub RefreshGases()

        ResequenceGases()

        dtGases = clsSizingGas.RetrieveDTGridBySizing(clsSizing.SizingID)

    End Sub

    ''' <summary>
    ''' Rebinds the grid to the current dtGases and hides the key and physical property columns.
    ''' Only Mol % stays open for editing among the visible labeled columns. Any missing column
    ''' raises an error that is caught and reported rather than stopping the form.
    ''' </summary>
    Private Sub LoadGrid()
        Try

            grdGases.DataSource = dtGases
            grdGases.Refresh()

            grdGases.Columns("SizingGasesID").Visible = False
            grdGases.Columns("SizingID").Visible = False
            grdGases.Columns("ID").Visible = False
            grdGases.Columns("MolecularWeight").Visible = False
            grdGases.Columns("SpecificGravity").Visible = False
            grdGases.Columns("KValue").Visible = False

            grdGases.Columns("GasName").HeaderText = "Gas Name"
            grdGases.Columns("GasName").Width = 220
            grdGases.Columns("ChemicalFormula").HeaderText = "Chemical Formula"
            grdGases.Columns("GasAmount").HeaderText = "Mol %"
            grdGases.Columns("MolecularWeight").HeaderText = "Molecular Weight"
            grdGases.Columns("SpecificGravity").HeaderText = "Specific Gravity"
            grdGases.Columns("KValue").HeaderText = "K Value"

            grdGases.Columns("GasName").ReadOnly = True
            grdGases.Columns("ChemicalFormula").ReadOnly = True

            grdGases.Columns("GasName").DefaultCellStyle.BackColor = Color.LightGray
            grdGases.Columns("ChemicalFormula").DefaultCellStyle.BackColor = Color.LightGray

        Catch ex As Exception
            MessageBox.Show("Error loading grid-" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Specific gravity is the mol-fraction-weighted sum of each gas's value, and molecular weight
    ''' is that sum times 28.96. For k, each gas adds k*1.99/(k-1) weighted by its fraction, and the
    ''' mixture k is T/(T-1.99). A single gas at 100% with k=1.4 gives T=6.965 and k=6.965/4.975=1.4
    ''' back. Gases at 50% each with gravities 0.6 and 1.0 give 0.8 and a weight of 23.17. With no
    ''' rows, every total shows 0. A gas with k of exactly 1 makes its divisor zero.
    ''' </summary>
    Private Sub CalcTotals()

        Dim decTotMolPct As Decimal = 0
        Dim decTotMolWeight As Decimal = 0
        Dim decTotSpecGrav As Decimal = 0
        Dim decK As Decimal = 0

        Dim decTotKValue As Decimal = 0

        For Each drRow As DataRow In dtGases.Rows

            decTotMolPct = decTotMolPct + drRow("GasAmount")
            decTotSpecGrav = decTotSpecGrav + (drRow("SpecificGravity") * (drRow("GasAmount") / 100))

            decTotKValue = decTotKValue + ((drRow("KValue") * 1.99) / (drRow("KValue") - 1) * (drRow("GasAmount") / 100))

        Next

        decTotMolWeight = RoundIt(decTotSpecGrav * 28.96, 2)
        decK = RoundIt(decTotKValue / (decTotKValue - 1.99), 3)

        lblTotalMolPct.Text = RoundIt(decTotMolPct, 2)
        lblTotalMolecularWeight.Text = RoundIt(decTotMolWeight, 2)
        lblTotalSpecGravity.Text = RoundIt(decTotSpecGrav, 2)
        lblTotalKValue.Text = RoundIt(decK, 3)

    End Sub

    ''' <summary>
    ''' Works in two modes: one gas from cboGasDescription is added to the list, or the gas combo is
    ''' empty and a common mixture from cboCommonMixtures replaces the whole list. Nothing happens
    ''' while the search grid is showing. A gas already on the sizing, matched by name, is refused.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        If grdSearch.Visible Then

            Exit Sub

        End If

        If cboGasDescription.SelectedIndex > -1 Then

            clsGases.Retrieve(cboGasDescription.SelectedValue)


            clsSizingGas.RetrieveSizingByGas(clsSizing.SizingID, clsGases.GasName)

            If Not clsSizingGas.EOF Then
                MessageBox.Show("Gas is already entered for this sizing.")
                Exit Sub
            End If

            clsSizingGas.Create()

            clsSizingGas.SizingID = clsSizing.SizingID
            ' The new gas goes last, which relies on the IDs running 1..n.
            clsSizingGas.ID = dtGases.Rows.Count + 1
            clsSizingGas.Alternate = clsSizing.Alternate
            clsSizingGas.GasName = cboGasDescription.SelectedValue

            clsSizingGas.MolecularWeight = clsGases.MolecularWeight
            clsSizingGas.SpecificGravity = clsGases.SpecificGravity
            ' A missing molecular weight is taken as specific gravity times 28.96. A missing k is
            ' then estimated from the weight and rounded to 3 places; for example, a weight of 16
            ' gives 2.1494*1.0292*0.5830, about 1.290. When both the weight and the gravity are
            ' zero, k stays 0.
            If clsSizingGas.MolecularWeight = 0 Then
                clsSizingGas.MolecularWeight = clsSizingGas.SpecificGravity * 28.96
            End If

            If clsGases.KValue = 0 Then
                If clsSizingGas.MolecularWeight > 0 Then
                    clsSizingGas.KValue = RoundIt((2.1494 * (1.0018 ^ clsSizingGas.MolecularWeight) * clsSizingGas.MolecularWeight ^ -0.1946), 3)
                Else
                    clsSizingGas.KValue = 0
                End If
            Else
                clsSizingGas.KValue = clsGases.KValue
            End If

            clsSizingGas.Save()

            RefreshGases()
            LoadGrid()
            CalcTotals()

        ElseIf cboCommonMixtures.SelectedIndex > -1 Then

            ' All existing gases of the sizing are deleted first, so the mixture replaces the list
            ' instead of adding to it. The mixture name is only copied into the description when
            ' that box is blank.
            clsSizingGas.DeleteGasesBySizing(clsSizing.SizingID)

            If txtMixtureName.Text = "" Then
                txtMixtureName.Text = cboCommonMixtures.Text
            End If

            clsGasComp.RetrieveByGasName(cboCommonMixtures.Text)


            Do While Not clsGasComp.EOF


                clsGases.Retrieve(clsGasComp.GasName)

                clsSizingGas.Create()

                clsSizingGas.SizingID = clsSizing.SizingID
                ' The ID only has to place the row after the others, because the RefreshGases call
                ' in each pass renumbers from 1 and reloads dtGases, so the next component counts
                ' this one.
                clsSizingGas.ID = dtGases.Rows.Count + 1
                clsSizingGas.Alternate = clsSizing.Alternate
                clsSizingGas.GasName = clsGasComp.GasName

                clsSizingGas.MolecularWeight = clsGases.MolecularWeight
                clsSizingGas.SpecificGravity = clsGases.SpecificGravity
                If clsSizingGas.MolecularWeight = 0 Then
                    clsSizingGas.MolecularWeight = clsSizingGas.SpecificGravity * 28.96
                End If

                If clsGases.KValue = 0 Then
                    If clsSizingGas.MolecularWeight > 0 Then
                        clsSizingGas.KValue = RoundIt((2.1494 * (1.0018 ^ clsSizingGas.MolecularWeight) * clsSizingGas.MolecularWeight ^ -0.1946), 3)
                    Else
                        clsSizingGas.KValue = 0
                    End If
                Else
                    clsSizingGas.KValue = clsGases.KValue
                End If
                ' Unlike a single added gas, a mixture component arrives with its stored mol %
                ' already filled in.
                clsSizingGas.GasAmount = clsGasComp.MolPct

                clsSizingGas.Save()

                RefreshGases()

                clsGasComp.MoveNext()

            Loop

            LoadGrid()
            CalcTotals()

        End If

    End Sub

    ''' <summary>
    ''' Only an edit in column index 5 is stored. The row is loaded by the key of the current row,
    ''' and a blank cell is turned into 0 before it is used.
    ''' </summary>
    Private Sub grdGases_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdGases.CellEndEdit

        clsSizingGas.Retrieve(grdGases("SizingGasesID", grdGases.CurrentRow.Index).Value)

        Select Case e.ColumnIndex

            Case 5
                If IsDBNull(grdGases(e.ColumnIndex, e.RowIndex).Value) Then
                    grdGases(e.ColumnIndex, e.RowIndex).Value = 0
                End If

                ' While Apply Relative Humidity is checked, the water vapor amount is derived from
                ' % saturation, so a typed value is put back to the stored amount. Otherwise the
                ' new amount is saved and % saturation is worked out again from it.
                If grdGases("GasName", e.RowIndex).Value = "Water Vapor" Then
                    If chkWaterVapor.Checked = True Then
                        MessageBox.Show("You cannot update Mol % when Apply Relative Humidity is checked, change % Saturation instead.")
                        grdGases(e.ColumnIndex, e.RowIndex).Value = clsSizingGas.GasAmount
                    Else
                        clsSizingGas.GasAmount = CType(grdGases(e.ColumnIndex, e.RowIndex).Value, Single)
                        clsSizingGas.Save()

                        RefreshGases()
                        CalcTotals()
                        txtPctSaturation.Text = CalcPctSatFromMolPct(mintSizingID, txtInletTemp.Text, cboInletTempUOM.SelectedValue, _
                              txtInletPressure.Text, cboInletPressureUOM.SelectedValue, IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), _
                              clsSizing.AtmPres, clsSizing.AtmPresUOM)

                    End If
                Else

                    clsSizingGas.GasAmount = grdGases(e.ColumnIndex, e.RowIndex).Value
                    clsSizingGas.Save()

                    RefreshGases()
                    CalcTotals()

                End If

        End Select
    End Sub

    ''' <summary>
    ''' For each Gas Name cell that is formatted, it looks up that gas and sets a tooltip of
    ''' synonym, abbreviation and formula joined by spaces. This moves the shared clsGases record
    ''' whenever the grid repaints.
    ''' </summary>
    Private Sub grdGases_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles grdGases.CellFormatting

        If e.ColumnIndex = grdGases.Columns("GasName").Index Then

            If e.Value IsNot Nothing Then

                clsGases.Retrieve(grdGases.Rows(e.RowIndex).Cells("GasName").Value)

                'Set information into ToolTip
                grdGases.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = clsGases.Synonym & _
                        " " & clsGases.Abbreviation & " " & clsGases.ChemicalFormula

            End If

        End If

    End Sub

    ''' <summary>
    ''' Any grid data error shows the Mol % message and nothing more.
    ''' </summary>
    Private Sub grdGases_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdGases.DataError
        MessageBox.Show("Mol% must be numeric.")
    End Sub

    ''' <summary>
    ''' Converts the screen drop point to grid coordinates to find the target row, and a drop
    ''' outside the rows is ignored. Rows from the target up to the source shift one place toward
    ''' the source, and the dragged row takes the target's old ID. For example, dragging index 4
    ''' onto index 1 (IDs 2 to 5) moves IDs 2, 3, 4 to 3, 4, 5 and gives the dragged row 2. Dragging
    ''' the other way uses -1.
    ''' </summary>
    Private Sub grdGases_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdGases.DragDrop

        Dim p As Point = CType(grdGases, DataGridView).PointToClient(New Point(e.X, e.Y))
        Dim indexFromDragDrop As Integer = grdGases.HitTest(p.X, p.Y).RowIndex
        clsdragIndex = indexFromDragDrop

        Dim swapID As Short = clsdragIndex
        If clsdragIndex = -1 Then

            Exit Sub

        End If


        If e.Effect = DragDropEffects.Move Then

            Dim dirID As Int16 = 0

            If clsfromIndex > clsdragIndex Then
                dirID = 1
            Else
                dirID = -1
            End If

            clsSizingGas.Retrieve(grdGases("SizingGasesID", clsdragIndex).Value)

            Dim dragID As Integer = clsSizingGas.ID

            Dim clsItemToSwap As New clstblSizingGases

            ' Rows are found by grid index, so the grid must still show dtGases in sequence order
            ' when the drop happens.
            Do While clsdragIndex <> clsfromIndex
                clsItemToSwap.Retrieve(grdGases("SizingGasesID", clsdragIndex).Value)

                clsItemToSwap.ID = clsItemToSwap.ID + dirID

                clsItemToSwap.Save()

                clsdragIndex = clsdragIndex + dirID

            Loop

            clsSizingGas.Retrieve(grdGases("SizingGasesID", clsfromIndex).Value)
            clsSizingGas.ID = dragID
            clsSizingGas.Save()

            RefreshGases()
            LoadGrid()

            grdGases.Refresh()

            ' swapID keeps the drop index, because clsdragIndex was stepped to the source during
            ' the loop.
            grdGases.CurrentCell = grdGases.Rows(swapID).Cells(3)

        End If
    End Sub

    ''' <summary>
    ''' Every drag over the grid is accepted as a move, and that is the effect DragDrop checks.
    ''' </summary>
    Private Sub grdGases_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdGases.DragOver

        e.Effect = DragDropEffects.Move

    End Sub

    Private Sub grdGases_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdGases.MouseDown

        ' Starts a drag: the pressed row, and a drag-size box around the press that MouseMove must
        ' leave before the drag begins. A press outside the rows starts none.
        clsfromIndex = grdGases.HitTest(e.X, e.Y).RowIndex
        If clsfromIndex > -1 Then
            clsdragRect = New Rectangle(New Point(e.X - SystemInformation.DragSize.Width \ 2, e.Y - SystemInformation.DragSize.Height \ 2), SystemInformation.DragSize)
        Else
            clsdragRect = Rectangle.Empty
        End If

    End Sub

    ''' <summary>
    ''' A drag starts only while the left button is held and the pointer has left the box from
    ''' MouseDown. An empty box, from a press outside the rows, never starts one.
    ''' </summary>
    Private Sub grdGases_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdGases.MouseMove

        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then

            If clsdragRect <> Rectangle.Empty AndAlso Not clsdragRect.Contains(e.X, e.Y) Then

                grdGases.DoDragDrop(grdGases.Rows(clsfromIndex), DragDropEffects.Move)

            End If

        End If

    End Sub

    Private Sub grdGases_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdGases.RowEnter

        If grdGases.CurrentRow Is Nothing Then

        Else

        End If

    End Sub

    ''' <summary>
    ''' Refuses to leave a row whose gravity and weight are both zero, since the totals and k
    ''' estimate need one of them. Otherwise it saves the record clsSizingGas already holds; it does
    ''' not read this row.
    ''' </summary>
    Private Sub grdGases_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles grdGases.RowValidating

        If grdGases("SpecificGravity", grdGases.CurrentRow.Index).Value = 0 And grdGases("MolecularWeight", grdGases.CurrentRow.Index).Value = 0 Then

            MessageBox.Show("You must enter Specific Gravity or Molecular Weight to perform a Gas Analysis.")

            e.Cancel = True

            Exit Sub

        End If


        clsSizingGas.Save()

    End Sub

    ''' <summary>
    ''' Requires a current row but deletes every selected row after confirmation, then UpdateGases
    ''' closes the ID gaps and recomputes the totals.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If grdSearch.Visible Then

            Exit Sub

        End If

        If grdGases.CurrentRow Is Nothing Then
            Exit Sub
        End If

        If MessageBox.Show("This will delete the selected gas(es) from the sizing, are you sure?", "Confirm", MessageBoxButtons.YesNo, _
          MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            For Each row As DataGridViewRow In grdGases.SelectedRows

                clsSizingGas.Retrieve(row.Cells("SizingGasesID").Value)
                clsSizingGas.Delete()
            Next

            UpdateGases()

        End If


    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click

        If grdSearch.Visible Then

            Exit Sub

        End If

        ' Re-reading starts from the stored sizing, so only the fields copied below change.
        clsSizing.Retrieve(mintSizingID)

        If txtMixtureName.Text = "" Then
            txtMixtureName.Text = "Gas Mixture"
        End If

        ' The description is cut to 50 characters, and a blank one becomes "Gas Mixture".
        If txtMixtureName.TextLength > 50 Then
            txtMixtureName.Text = txtMixtureName.Text.Substring(0, 50)
        End If

        clsSizing.WetGas = chkWaterVapor.Checked

        clsSizing.GasDescription = txtMixtureName.Text

        clsSizing.InletPres = txtInletPressure.Text
        clsSizing.InletPresUOM = cboInletPressureUOM.SelectedValue

        If rdoInletPressureAbs.Checked Then

            clsSizing.InletPresType = UOMPresType.Ablsolute
        Else
            clsSizing.InletPresType = UOMPresType.Gauge
        End If

        clsSizing.InletTemp = txtInletTemp.Text
        clsSizing.InletTempUOM = cboInletTempUOM.SelectedValue

        ' With no water vapor row, the saturation is stored as 0. Otherwise it is worked out again
        ' from the current vapor mol % before saving.
        clsSizingGas.RetrieveSizingWaterVapor(mintSizingID)

        If clsSizingGas.EOF Then
            clsSizing.PctSaturation = 0
        Else
            txtPctSaturation.Text = CalcPctSatFromMolPct(mintSizingID, txtInletTemp.Text, cboInletTempUOM.SelectedValue, _
                  txtInletPressure.Text, cboInletPressureUOM.SelectedValue, IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), _
                  clsSizing.AtmPres, clsSizing.AtmPresUOM)
            clsSizing.PctSaturation = CheckDecimal(txtPctSaturation.Text)
        End If

        ' The inlet fields and description are saved before the total check, so they are kept even
        ' if the user then exits without updating.
        clsSizing.Save()

        ' The total is accepted from 99.99 to 100.01, so 99.995 passes and 99.98 does not. Cancel
        ' keeps the form open, while OK closes it and deletes every gas row of the sizing, leaving
        ' the stored gravity, k and weight unchanged.
        If CheckDecimal(lblTotalMolPct.Text) < 99.99 Or CheckDecimal(lblTotalMolPct.Text) > 100.01 Then

            If MessageBox.Show("Mol % does not equal 100%, click Cancel to fix it manually or use the Normalize button, click OK to exit without updating the sizing.", _
              "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                ' Closed first: closing validates the inlet boxes, whose handlers can write the
                ' vapor row back.
                Me.Close()
                clsSizingGas.DeleteGasesBySizing(mintSizingID)
            End If

        Else

            ' The totals are copied from the labels, so they reflect the last CalcTotals run.
            clsSizing.SpecGravity = lblTotalSpecGravity.Text
            clsSizing.KValue = lblTotalKValue.Text
            clsSizing.MolecularWeight = lblTotalMolecularWeight.Text

            clsSizing.Save()

            ' Retrieve2ndStage moves clsSizing to the record it finds for this sizing. When there
            ' is one, it gets the saturation and wet flag from this form, and clsSizingGas still
            ' holds the water vapor lookup from above.
            clsSizing.Retrieve2ndStage(clsSizing.SizingID)

            If Not clsSizing.EOF Then

                If Not clsSizingGas.EOF Then
                    clsSizing.PctSaturation = CheckDecimal(txtPctSaturation.Text)
                    clsSizing.WetGas = chkWaterVapor.Checked
                Else
                    clsSizing.WetGas = False
                End If

                clsSizing.Save()

            End If

            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Builds the report table for this sizing's gases and opens the GasAnalysis report in preview
    ''' through GenerateCrystalReports.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        If grdSearch.Visible Then

            Exit Sub

        End If

        Dim dt As DataTable

        dt = clsSizingGas.RetrieveDTGasReportBySizing(clsSizing.SizingID)

        Dim report As ReportClass

        report = New GasAnalysis

        GenerateCrystalReports(report, "SizingGases", dt, "", Nothing, "", Nothing, "", Nothing, "Preview")


    End Sub

    ''' <summary>
    ''' Any text shows the search grid filtered by that text and gAdminMode. While the grid is
    ''' visible, the Add, Delete, Return, Print, Clear and Normalize buttons do nothing, and
    ''' clearing the text hides it again.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged

        If txtSearch.TextLength > 0 Then

            grdSearch.Visible = True
            grdSearch.DataSource = clsGases.RetreiveDTGasSearch(txtSearch.Text, gAdminMode)
            grdSearch.Refresh()

        Else
            grdSearch.Visible = False

        End If

    End Sub

    Private Sub grdSearch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearch.DoubleClick

        If grdSearch.CurrentRow Is Nothing Then
            Exit Sub
        End If

        ' The combo is set first, and the search text is cleared so TextChanged hides the search
        ' grid. Without that, btnAdd_Click would exit straight away.
        cboGasDescription.SelectedValue = grdSearch("GasName", grdSearch.CurrentRow.Index).Value
        txtSearch.Text = ""

        btnAdd_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Scales the gases so they total 100, or 100 minus the vapor share while chkWaterVapor is
    ''' checked; in that case the vapor row is left alone. For example, with vapor at 2 and others
    ''' at 30 and 60, the fractions 0.3333 and 0.6667 times 98 give 32.6667 and 65.3333. When
    ''' unchecked, vapor is scaled with the rest.
    ''' </summary>
    Private Sub NormalizeGases()

        'This will set everything proportionally to equal 100%

        Dim decTotMolPct As Decimal = 0
        Dim intCount As Short = dtGases.Rows.Count

        If chkWaterVapor.Checked Then
            intCount = intCount - 1
        End If

        ' A VB array bound is the upper index, so this holds one slot per gas being scaled plus
        ' one.
        Dim dblMolPct(intCount) As Decimal
        Dim decIdealPct As Decimal = 0

        'LOOP THROUGH TO GET TOTAL
        Dim drRow As DataRow
        Dim intID As Integer

        For Each drRow In dtGases.Rows

            If drRow("GasName") = "Water Vapor" Then
                If chkWaterVapor.Checked Then
                    decIdealPct = drRow("GasAmount")
                Else
                    decTotMolPct = decTotMolPct + drRow("GasAmount")
                End If
            Else
                decTotMolPct = decTotMolPct + drRow("GasAmount")
            End If

        Next

        ' A zero total can't be scaled, so it reports the problem and raises the flag that stops
        ' the caller's loop, with nothing saved.
        If decTotMolPct = 0 Then

            MessageBox.Show("No Pct's entered, aborting normalize...")
            gBolZeroMolPct = True
            Exit Sub

        End If

        intID = 0

        For Each drRow In dtGases.Rows

            If chkWaterVapor.Checked Then
                If drRow("GasName") = "Water Vapor" Then
                    Continue For
                Else

                    dblMolPct(intID) = dblMolPct(intID) + drRow("GasAmount") / decTotMolPct
                    intID = intID + 1

                End If
            Else

                dblMolPct(intID) = dblMolPct(intID) + drRow("GasAmount") / decTotMolPct

                intID = intID + 1


            End If

        Next


        intID = 0

        Dim decTotPctWihoutVapor As Decimal = 100

        If chkWaterVapor.Checked Then
            decTotPctWihoutVapor = 100 - decIdealPct
        End If

        ' Results are written by SizingGasesID and rounded to 4 places. dtGases keeps the old
        ' amounts until the caller calls RefreshGases.
        For Each drRow In dtGases.Rows

            If chkWaterVapor.Checked Then
                If drRow("GasName") = "Water Vapor" Then
                    Continue For
                Else

                    clsSizingGas.Retrieve(drRow("SizingGasesID"))
                    clsSizingGas.GasAmount = RoundIt(dblMolPct(intID) * decTotPctWihoutVapor, 4)
                    clsSizingGas.Save()

                    intID = intID + 1

                End If
            Else

                clsSizingGas.Retrieve(drRow("SizingGasesID"))
                clsSizingGas.GasAmount = RoundIt(dblMolPct(intID) * decTotPctWihoutVapor, 4)
                clsSizingGas.Save()

                intID = intID + 1


            End If

        Next

    End Sub

    ''' <summary>
    ''' Deletes each of the sizing's gases with a zero amount, then renumbers and rebinds. Such rows
    ''' add nothing to the sums in CalcTotals, so the totals are not recomputed.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        If grdSearch.Visible Then

            Exit Sub

        End If

        If MessageBox.Show("This will remove all gases with zero MOL %, are you sure?", "Confirm", MessageBoxButtons.YesNo, _
        MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

            clsSizingGas.RetrieveGasBySizing(mintSizingID)

            Do While Not clsSizingGas.EOF

                If clsSizingGas.GasAmount = 0 Then
                    clsSizingGas.Delete()
                End If

                clsSizingGas.MoveNext()

            Loop

            RefreshGases()
            LoadGrid()

        End If

    End Sub

    Private Sub btnNormalize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNormalize.Click

        If grdSearch.Visible Then

            Exit Sub

        End If

        If CheckDecimal(lblTotalMolPct.Text) = 0 Then

            MessageBox.Show("Please enter Mol% before trying to Normalize.")
            Exit Sub
        End If

        gBolZeroMolPct = False

        ' Normalizing repeats because rounding each amount to 4 places can leave the total just
        ' outside 99.99 to 100.01. It stops early when NormalizeGases reports a zero total.
        Do While CheckDecimal(lblTotalMolPct.Text) < 99.99 Or CheckDecimal(lblTotalMolPct.Text) > 100.01

            If gBolZeroMolPct Then
                Exit Do
            End If

            NormalizeGases()
            RefreshGases()
            CalcTotals()

        Loop

        'UPDATE SO % CHANGES WITH NEW MOL %
        clsSizingGas.RetrieveSizingWaterVapor(clsSizing.SizingID)

        ' When unchecked, the vapor amount was scaled with the rest, so the saturation is worked
        ' out again from it. When checked, the vapor share was held fixed.
        If Not clsSizingGas.EOF Then
            If chkWaterVapor.Checked = False Then
                txtPctSaturation.Text = CalcPctSatFromMolPct(mintSizingID, txtInletTemp.Text, cboInletTempUOM.SelectedValue, _
                      txtInletPressure.Text, cboInletPressureUOM.SelectedValue, IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), _
                      clsSizing.AtmPres, clsSizing.AtmPresUOM)
            End If

        End If


        LoadGrid()
        CalcTotals()

    End Sub

    Private Sub btnClearSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSearch.Click

        txtSearch.Text = ""

    End Sub

    ''' <summary>
    ''' Swaps sequence IDs with the row above: the row with ID-1 takes this ID, and this row takes
    ''' ID-1. For example, IDs 3 and 2 trade places, and the top row (ID 1) does not move. The moved
    ''' row is then scrolled to and reselected at cell 3, so repeated clicks keep moving it.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click


        If grdGases.CurrentRow Is Nothing Then
            Exit Sub
        End If

        Dim intCurrRow As Integer = grdGases.CurrentRow.Index

        clsSizingGas.Retrieve(grdGases("SizingGasesID", grdGases.CurrentRow.Index).Value)

        Dim intID As Integer = clsSizingGas.ID
        Dim clsItemToMove As New clstblSizingGases

        If intID > 1 Then

            clsItemToMove.RetrieveGasBySizingSequence(clsSizingGas.SizingID, intID - 1)

            clsItemToMove.ID = intID
            clsItemToMove.Save()

            clsSizingGas.ID = clsSizingGas.ID - 1

            clsSizingGas.Save()

            RefreshGases()
            LoadGrid()

            grdGases.FirstDisplayedScrollingRowIndex = intCurrRow - 1
            grdGases.Refresh()

            grdGases.CurrentCell = grdGases.Rows(intCurrRow - 1).Cells(3)

        End If

    End Sub

    ''' <summary>
    ''' Works like btnUp_Click in the other direction. The row count is a valid upper bound only
    ''' because the IDs run 1..n.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click

        If grdGases.CurrentRow Is Nothing Then
            Exit Sub
        End If


        Dim intCurrRow As Integer = grdGases.CurrentRow.Index

        clsSizingGas.Retrieve(grdGases("SizingGasesID", grdGases.CurrentRow.Index).Value)

        Dim intID As Integer = clsSizingGas.ID

        Dim clsItemToMove As New clstblSizingGases

        If intID < dtGases.Rows.Count Then

            clsItemToMove.RetrieveGasBySizingSequence(clsSizingGas.SizingID, intID + 1)

            clsItemToMove.ID = intID
            clsItemToMove.Save()

            clsSizingGas.ID = clsSizingGas.ID + 1

            clsSizingGas.Save()

            RefreshGases()
            LoadGrid()

            grdGases.FirstDisplayedScrollingRowIndex = intCurrRow + 1
            grdGases.Refresh()

            grdGases.CurrentCell = grdGases.Rows(intCurrRow + 1).Cells(3)

        End If

    End Sub


    ''' <summary>
    ''' Opening one list clears the other, because btnAdd_Click uses the single gas whenever one is
    ''' selected and only falls back to the mixture when none is.
    ''' </summary>
    Private Sub cboCommonMixtures_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCommonMixtures.DropDown

        cboGasDescription.SelectedIndex = -1
        cboGasDescription.SelectedIndex = -1

    End Sub

    Private Sub cboGasDescription_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGasDescription.DropDown

        cboCommonMixtures.SelectedIndex = -1

    End Sub


    ''' <summary>
    ''' Remembers the unit before any change, so the commit handler knows which unit to convert
    ''' from.
    ''' </summary>
    Private Sub cboInletPressureUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOM.Enter

        intOldInletPresUOM = cboInletPressureUOM.SelectedValue

    End Sub

    ''' <summary>
    ''' When ComboTextSelect returns True, the typed choice is handled as if it had been picked from
    ''' the list.
    ''' </summary>
    Private Sub cboInletPressureUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOM.LostFocus

        If ComboTextSelect(cboInletPressureUOM) Then
            cboInletPressureUOM_SelectionChangeCommitted(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Clearing the unit sets the pressure to 0. Otherwise the value is converted from the
    ''' remembered unit to the new one and rounded to 2 places; the conversion is skipped while no
    ''' earlier unit was remembered. When the box is checked, the vapor amount follows the new
    ''' pressure.
    ''' </summary>
    Private Sub cboInletPressureUOM_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletPressureUOM.SelectionChangeCommitted

        If cboInletPressureUOM.SelectedIndex = -1 Then

            txtInletPressure.Text = 0

        Else

            If intOldInletPresUOM > 0 Then

                txtInletPressure.Text = RoundIt(PressureConvert(txtInletPressure.Text, intOldInletPresUOM, cboInletPressureUOM.SelectedValue), 2)

                intOldInletPresUOM = cboInletPressureUOM.SelectedValue

            End If

        End If

        If chkWaterVapor.Checked Then
            CalcMolFromPctSat(mintSizingID, txtInletTemp.Text, cboInletTempUOM.SelectedValue, txtInletPressure.Text, cboInletPressureUOM.SelectedValue, IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), clsSizing.AtmPres, clsSizing.AtmPresUOM, txtPctSaturation.Text)
            UpdateGases()
        End If

    End Sub

    Private Sub cboInletTempUOM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOM.Enter

        intOldInletTempUOM = cboInletTempUOM.SelectedValue

    End Sub

    Private Sub cboInletTempUOM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOM.LostFocus

        If ComboTextSelect(cboInletTempUOM) Then
            cboInletTempUOM_SelectionChangeCommitted(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Works like the pressure unit handler, but rounds the converted temperature to 2 places away
    ''' from zero.
    ''' </summary>
    Private Sub cboInletTempUOM_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInletTempUOM.SelectionChangeCommitted

        If cboInletTempUOM.SelectedIndex = -1 Then

            txtInletTemp.Text = 0

        Else

            If intOldInletTempUOM > 0 Then

                txtInletTemp.Text = Math.Round(TemperatureConvert(txtInletTemp.Text, intOldInletTempUOM, cboInletTempUOM.SelectedValue), 2, MidpointRounding.AwayFromZero)

                intOldInletTempUOM = cboInletTempUOM.SelectedValue

            End If

        End If

        If chkWaterVapor.Checked Then
            CalcMolFromPctSat(mintSizingID, txtInletTemp.Text, cboInletTempUOM.SelectedValue, txtInletPressure.Text, cboInletPressureUOM.SelectedValue, IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), clsSizing.AtmPres, clsSizing.AtmPresUOM, txtPctSaturation.Text)
            UpdateGases()
        End If

    End Sub

    ''' <summary>
    ''' Only the absolute button's event is handled, but it fires both when that button is checked
    ''' and when it is unchecked, so switching to gauge is covered too. Without a remembered type or
    ''' a value, nothing is converted. Results are rounded to 1 place and the new type is remembered
    ''' for the next switch.
    ''' </summary>
    Private Sub rdoInletPressureAbs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoInletPressureAbs.CheckedChanged

        If intOldInletPresType = 0 Then
            'RadioButton was set from retrieve DB, not user
            Exit Sub
        End If
        If txtInletPressure.TextLength = 0 Then Exit Sub

        If rdoInletPressureAbs.Checked Then

            'THEY CHECKED ABSOLUTE
            txtInletPressure.Text = RoundIt(PresTypeConvert(txtInletPressure.Text, cboInletPressureUOM.SelectedValue, intOldInletPresType, UOMPresType.Ablsolute, clsSizing.AtmPres, clsSizing.AtmPresUOM), 1)
            intOldInletPresType = UOMPresType.Ablsolute

        Else

            'THEY CHECKED GAUGE
            txtInletPressure.Text = RoundIt(PresTypeConvert(txtInletPressure.Text, cboInletPressureUOM.SelectedValue, intOldInletPresType, UOMPresType.Gauge, clsSizing.AtmPres, clsSizing.AtmPresUOM), 1)
            intOldInletPresType = UOMPresType.Gauge

        End If

        If chkWaterVapor.Checked Then
            CalcMolFromPctSat(mintSizingID, txtInletTemp.Text, cboInletTempUOM.SelectedValue, txtInletPressure.Text, cboInletPressureUOM.SelectedValue, IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), clsSizing.AtmPres, clsSizing.AtmPresUOM, txtPctSaturation.Text)
            UpdateGases()
        End If

    End Sub

    ''' <summary>
    ''' When checked, the vapor mol % is worked out from % saturation and the saturation box becomes
    ''' editable. When unchecked, the saturation is worked out from the stored vapor mol % and the
    ''' box is locked, since it then only reports a value.
    ''' </summary>
    Private Sub chkWaterVapor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWaterVapor.CheckedChanged

        If chkWaterVapor.Checked Then
            CalcMolFromPctSat(mintSizingID, txtInletTemp.Text, cboInletTempUOM.SelectedValue, txtInletPressure.Text, _
                  cboInletPressureUOM.SelectedValue, IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), _
                  clsSizing.AtmPres, clsSizing.AtmPresUOM, txtPctSaturation.Text)
            UpdateGases()
            txtPctSaturation.Enabled = True
        Else
            txtPctSaturation.Text = CalcPctSatFromMolPct(mintSizingID, txtInletTemp.Text, cboInletTempUOM.SelectedValue, _
                  txtInletPressure.Text, cboInletPressureUOM.SelectedValue, IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), _
                  clsSizing.AtmPres, clsSizing.AtmPresUOM)
            txtPctSaturation.Enabled = False
        End If

        UpdateGases()

    End Sub

    ''' <summary>
    ''' After a pressure edit, whichever of the vapor amount or the saturation is the derived one,
    ''' as set by chkWaterVapor, is worked out again from the new inlet conditions.
    ''' </summary>
    Private Sub txtInletPressure_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInletPressure.Validated

        If chkWaterVapor.Checked Then
            CalcMolFromPctSat(mintSizingID, txtInletTemp.Text, cboInletTempUOM.SelectedValue, txtInletPressure.Text, cboInletPressureUOM.SelectedValue, IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), clsSizing.AtmPres, clsSizing.AtmPresUOM, txtPctSaturation.Text)
            UpdateGases()
        Else
            txtPctSaturation.Text = CalcPctSatFromMolPct(mintSizingID, txtInletTemp.Text, cboInletTempUOM.SelectedValue, txtInletPressure.Text, cboInletPressureUOM.SelectedValue, IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), clsSizing.AtmPres, clsSizing.AtmPresUOM)

        End If
    End Sub

    ''' <summary>
    ''' Works like txtInletPressure_Validated, but for a temperature edit.
    ''' </summary>
    Private Sub txtInletTemp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInletTemp.Validated

        If chkWaterVapor.Checked Then
            CalcMolFromPctSat(mintSizingID, txtInletTemp.Text, cboInletTempUOM.SelectedValue, txtInletPressure.Text, cboInletPressureUOM.SelectedValue, IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), clsSizing.AtmPres, clsSizing.AtmPresUOM, txtPctSaturation.Text)
            UpdateGases()
        Else
            txtPctSaturation.Text = CalcPctSatFromMolPct(mintSizingID, txtInletTemp.Text, cboInletTempUOM.SelectedValue, txtInletPressure.Text, cboInletPressureUOM.SelectedValue, IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), clsSizing.AtmPres, clsSizing.AtmPresUOM)

        End If


    End Sub

    ''' <summary>
    ''' Only matters while the box is checked, since the saturation box is locked otherwise.
    ''' </summary>
    Private Sub txtPctSaturation_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPctSaturation.Validated

        If chkWaterVapor.Checked Then
            CalcMolFromPctSat(mintSizingID, txtInletTemp.Text, cboInletTempUOM.SelectedValue, txtInletPressure.Text, cboInletPressureUOM.SelectedValue, IIf(rdoInletPressureAbs.Checked, UOMPresType.Ablsolute, UOMPresType.Gauge), clsSizing.AtmPres, clsSizing.AtmPresUOM, txtPctSaturation.Text)
            UpdateGases()
        End If

    End Sub
End Class
