' Keeps the proposals grid and the shared clsProposals record in step and adds new proposals.
' Entering a row loads clsProposals for that row's ProposalID. Edits to the Year, SalesOffice and
' ID columns are then validated and checked for duplicates against that loaded record. Each
' committed cell is copied into the matching property and saved straight away. Adding a proposal
' checks the three text boxes, rejects a Year/SalesOffice/ID combination that already exists,
' creates and saves the record, reloads the grid and selects the new row.
Option Explicit On

Imports SelbeBex.GardeLia

Partial Public Class frmProposals
    Inherits System.Windows.Forms.Form

#Region "Grid Events"
    ''' <summary>
    ''' Maps the column by its position, so the grid's column order must match these Case numbers.
    ''' Moving or inserting a column would write values into the wrong property.
    ''' </summary>
    Private Sub grdProposals_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdProposals.CellEndEdit
        'Updates Project object on cell change.
        Try
            ' The cell is normalised through CheckDBNull before anything else, so the ToString and
            ' Length checks below work on that result rather than on the raw cell value.
            grdProposals(e.ColumnIndex, e.RowIndex).Value = CheckDBNull(grdProposals(e.ColumnIndex, e.RowIndex).Value)
            Select Case e.ColumnIndex
                Case 1
                    clsProposals.Year = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 2
                    clsProposals.SalesOffice = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 3
                    clsProposals.ID = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 4
                    ' Text columns 4 to 17 are limited to 50 characters. A 63-character customer
                    ' name keeps characters 0 to 49, and the cell is overwritten too, so the grid
                    ' shows exactly what is stored.
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.CustomerName = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 5
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.UserName = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 6
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.Destination = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 7
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.PurchaseReference = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 8
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.Appl = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 9
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.PrimarySalesPerson = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 10
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.SecondSalesPerson = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 11
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.ThirdSalesPerson = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 12
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.PrimaryAgent = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 13
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.SecondAgent = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 14
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.ThirdAgent = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 15
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.PrimaryEngineer = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 16
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.SecondEngineer = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 17
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 50 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 50)
                    End If
                    clsProposals.ThirdEngineer = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 18
                    ' Date and agreement columns are assigned as entered, with no truncation, so
                    ' any conversion failure surfaces in the Catch below.
                    clsProposals.RFQReceivedDate = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 19
                    clsProposals.EnteredDate = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 20
                    clsProposals.QuoteDueDate = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 21
                    clsProposals.QuoteDate = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 22
                    clsProposals.LastUpdatedDate = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 23
                    clsProposals.OrderDate = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 24
                    clsProposals.SecrecyAgreement = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 25
                    ' Status is limited to 10 characters; for example, "Outstanding" (11) becomes
                    ' "Outstandin".
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 10 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 10)
                    End If
                    clsProposals.Status = grdProposals(e.ColumnIndex, e.RowIndex).Value
                Case 26
                    ' The serial number is cut to 20 characters, the same way as the other text
                    ' columns.
                    If grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Length > 20 Then
                        grdProposals(e.ColumnIndex, e.RowIndex).Value = grdProposals(e.ColumnIndex, e.RowIndex).Value.ToString.Substring(0, 20)
                    End If
                    clsProposals.SerialNumber = grdProposals(e.ColumnIndex, e.RowIndex).Value
            End Select
            ' Save runs after every committed cell, including columns outside the Select such as
            ' 0. One edit therefore means one save.
            clsProposals.Save()
        Catch ex As Exception
            ' Errors are only reported, and the grid keeps the edited value even when the property
            ' assignment or the save failed.
            MessageBox.Show("Edit Project-" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Only columns 1 to 3, the fields that together identify a proposal, are checked here. Every
    ''' other column is committed without validation.
    ''' </summary>
    Private Sub grdProposals_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles grdProposals.CellValidating
        'Validates data entered in grid.
        Try
            ' A DBNull current value skips every check, so filling an empty key cell is not
            ' validated or tested for duplicates.
            If IsDBNull(grdProposals(e.ColumnIndex, e.RowIndex).Value) Then
                Exit Sub
            End If
            ' Leaving a cell without changing it exits here. Otherwise the record's own
            ' Year/SalesOffice/ID would be found as a duplicate of itself.
            If grdProposals(e.ColumnIndex, e.RowIndex).Value = e.FormattedValue Then
                Exit Sub
            End If

            ' A separate object runs the duplicate lookup, so clsProposals keeps the record that
            ' RowEnter loaded for the current row.
            Dim clsProposalsDupe As New clstblProposals
            Dim sError, sOffError, sIDError As String
            Select Case e.ColumnIndex
                Case 1
                    sError = ValidateYear(e.FormattedValue)
                    If sError.Length > 0 Then
                        MessageBox.Show(sError)
                        e.Cancel = True
                    End If
                    ' The duplicate check runs whatever the format check returned, so one bad
                    ' entry can show two messages; e.Cancel stays True either way. The proposed
                    ' key is the new year combined with the current record's office and ID.
                    clsProposalsDupe.RetrieveDuplicate(e.FormattedValue, clsProposals.SalesOffice, clsProposals.ID)
                    ' Not EOF means the lookup returned at least one proposal with that
                    ' combination.
                    If Not clsProposalsDupe.EOF Then
                        MessageBox.Show("This Year, Type, and ID already exists, please try again.")
                        e.Cancel = True
                    End If
                Case 2
                    sOffError = ValidateSalesOffice(e.FormattedValue)
                    If sOffError.Length > 0 Then
                        MessageBox.Show(sOffError)
                        e.Cancel = True
                    End If
                    ' Same rule for the office: the current year and ID are combined with the
                    ' typed office.
                    clsProposalsDupe.RetrieveDuplicate(clsProposals.Year, e.FormattedValue, clsProposals.ID)
                    If Not clsProposalsDupe.EOF Then
                        MessageBox.Show("This Year, Type, and ID already exists, please try again.")
                        e.Cancel = True
                    End If
                Case 3
                    sIDError = ValidateID(e.FormattedValue)
                    If sIDError.Length > 0 Then
                        MessageBox.Show(sIDError)
                        e.Cancel = True
                    End If
                    ' Same rule for the ID: the current year and office are combined with the
                    ' typed ID.
                    clsProposalsDupe.RetrieveDuplicate(clsProposals.Year, clsProposals.SalesOffice, e.FormattedValue)
                    If Not clsProposalsDupe.EOF Then
                        MessageBox.Show("This Year, Type, and ID already exists, please try again.")
                        e.Cancel = True
                    End If
            End Select
        Catch ex As Exception
            ' Any exception also cancels, which keeps the user in the cell instead of committing
            ' an unchecked value.
            MessageBox.Show("Project Validate-" & ex.Message)
            e.Cancel = True
        End Try

    End Sub
#End Region

    Private Sub grdProposals_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grdProposals.ColumnWidthChanged
        ' Every column width change is saved.
        SaveWidths()
    End Sub

    Private Sub grdProposals_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdProposals.DataError
        ' Handling DataError replaces the grid's default error dialog with this message.
        MessageBox.Show("Invalid data, please check and correct.", "Error", _
           MessageBoxButtons.OK, _
           MessageBoxIcon.Hand)
    End Sub

    Private Sub grdProposals_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProposals.DoubleClick
        ' The row check avoids opening a view when no row is current; btnView_Click is called with
        ' Nothing arguments, so it must not rely on sender or e.
        If grdProposals.CurrentRow IsNot Nothing AndAlso grdProposals.CurrentRow.Index > -1 Then btnView_Click(Nothing, Nothing)
    End Sub

    Private Sub grdProposals_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdProposals.RowEnter
        ' Runs for each row entered, so clsProposals always follows the current row. CellEndEdit
        ' and CellValidating depend on this record being the one being edited.
        clsProposals.Retrieve(grdProposals.Item("ProposalID", e.RowIndex).Value)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        'Adds a row to the data grid and creates a new Project object.
        If Not ValidateInputs() Then Exit Sub
        Dim argProposalID As Integer
        Try
            ' The lookup uses clsProposals itself, replacing the record loaded for the current
            ' row. Create then starts a fresh one.
            clsProposals.RetrieveDuplicate(txtYear.Text, txtSalesOffice.Text, txtID.Text)
            If Not clsProposals.EOF Then
                MessageBox.Show("This Year, Type, and ID have already be used, please update one of the fields.")
                Exit Sub
            End If

            clsProposals.Create()
            clsProposals.Year = txtYear.Text
            clsProposals.SalesOffice = txtSalesOffice.Text
            clsProposals.ID = txtID.Text
            ' The entered date is stamped as today; the other fields are left for editing in the
            ' grid.
            clsProposals.EnteredDate = Date.Today
            clsProposals.Save()
            ' The new ProposalID is captured before LoadGrid, because reloading the grid can
            ' change the current row, and RowEnter then retrieves a different record into
            ' clsProposals.
            argProposalID = clsProposals.ProposalID
            LoadGrid()
            SetGridRow(argProposalID)
        Catch ex As Exception
            ' Every failure, including the duplicate lookup and the save, gives this same message.
            MessageBox.Show("Error in Add Proposal-please check that the database loaded correctly.")
        End Try


    End Sub

    Private Sub SetGridRow(ByVal argProposalID As Integer)
        Dim row As Integer
        ' A linear scan of the loaded rows. If the ID is not found, the selection is left
        ' unchanged and only focus moves to the grid.
        For row = 0 To grdProposals.RowCount - 1
            If grdProposals.Item("ProposalID", row).Value = argProposalID Then
                ' Setting CurrentCell moves to that row, which fires RowEnter and loads the new
                ' proposal. CustomerName is chosen so typing starts in the first editable text
                ' field.
                grdProposals.CurrentCell = grdProposals.Rows(row).Cells("CustomerName")
                ' Scrolls the matched row to the top of the visible area.
                grdProposals.FirstDisplayedScrollingRowIndex = row
                Exit For
            End If
        Next row
        grdProposals.Focus()
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, focusing the box at fault. Year and ID
    ''' must be non-empty and pass IsNumeric, which also accepts values such as "12.5". Sales Office
    ''' only has to be non-empty.
    ''' </summary>
    Private Function ValidateInputs() As Boolean
        If txtYear.TextLength = 0 Then
            MessageBox.Show("Please enter a Year.")
            txtYear.Focus()
            Return False
        End If
        If Not IsNumeric(txtYear.Text) Then
            MessageBox.Show("Year must be numeric.")
            txtYear.Focus()
            Return False
        End If
        If txtSalesOffice.TextLength = 0 Then
            MessageBox.Show("Please enter a Sales Office.")
            txtSalesOffice.Focus()
            Return False
        End If
        If txtID.TextLength = 0 Then
            MessageBox.Show("Please enter an ID.")
            txtID.Focus()
            Return False
        End If
        If Not IsNumeric(txtID.Text) Then
            MessageBox.Show("ID must be numeric.")
            txtID.Focus()
            Return False
        End If

        Return True
    End Function
End Class
