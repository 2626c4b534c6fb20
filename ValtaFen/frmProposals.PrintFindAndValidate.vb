' Handles the proposals form's delete, search-filter, field-validation and sizing-print actions.
' Most filter boxes call LoadGrid on every keystroke, and GetFilters turns the filter boxes into
' one condition string. The Validating handlers pass text to the Validate functions, which return
' an empty string when the text is acceptable and a message otherwise. For printing, btnPrint
' loads the current proposal's sizings into grdPrint. btnPrintSizing then takes the selected
' sizings, splits them by stage count, adds unit-of-measure text from lookup tables, and passes
' the tables to a report.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports SelbeBex.GardeLia
Imports System.Drawing.Printing


Partial Public Class frmProposals
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the proposal in the current grid row after the user confirms, then reloads the grid
    ''' so the deleted row disappears.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' With no current row there is nothing to read a ProposalID from, so the user is told and
        ' the handler stops.
        If grdProposals.CurrentRow Is Nothing Then
            MessageBox.Show("Please select a Project to delete first.")
            Exit Sub
        End If
        If grdProposals.CurrentRow.Index > -1 Then
            If MessageBox.Show("This will delete the current Project and all its sizings, are you sure?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
                ' Loads the record by the ProposalID cell of the current row so that the following
                ' Delete acts on that record and not on whatever clsProposals held before.
                clsProposals.Retrieve(CInt(grdProposals.Item("ProposalID", grdProposals.CurrentRow.Index).Value))
                clsProposals.Delete()
                ' Reloads the grid so it reflects the deletion.
                LoadGrid()
            End If
        End If
     End Sub

    ''' <summary>
    ''' Every change to a filter box reloads the grid at once, so typing one character re-queries
    ''' with the partial text.
    ''' </summary>
    Private Sub txtFindType_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFindType.TextChanged
         LoadGrid()
     End Sub

    Private Sub txtFindYear_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFindYear.TextChanged
        LoadGrid()
    End Sub

    ''' <summary>
    ''' Builds a condition string from the filter boxes, appending one clause per non-empty box.
    ''' Text boxes use LIKE with % on both sides, so they match anywhere in the column. For example,
    ''' a customer box holding Al's gives " AND CustomerName like '%Al''s%'".
    ''' </summary>
    Private Function GetFilters() As String
        ' Starting with the always-true 1=1 lets every clause begin with AND, and the string is
        ' still valid when no box is filled in.
        Dim strResult As String = "1=1 "
        If txtFindYear.TextLength > 0 Then
            ' Each single quote is doubled so the typed text stays inside one quoted literal.
            strResult = strResult & " AND Year like '%" & txtFindYear.Text.Replace("'", "''") & "%'"
        End If
        If txtFindType.TextLength > 0 Then
            strResult = strResult & " AND SalesOffice like '%" & txtFindType.Text.Replace("'", "''") & "%'"
        End If
        If txtFindID.TextLength > 0 Then
            strResult = strResult & " AND ID like '%" & txtFindID.Text.Replace("'", "''") & "%'"
        End If
        If txtFindCustomer.TextLength > 0 Then
            strResult = strResult & " AND CustomerName like '%" & txtFindCustomer.Text.Replace("'", "''") & "%'"
        End If
        If txtFindUser.TextLength > 0 Then
            strResult = strResult & " AND UserName like '%" & txtFindUser.Text.Replace("'", "''") & "%'"
        End If
        If txtFindDestination.TextLength > 0 Then
            strResult = strResult & " AND Destination like '%" & txtFindDestination.Text.Replace("'", "''") & "%'"
        End If
        If txtFindReference.TextLength > 0 Then
            strResult = strResult & " AND PurchaseReference like '%" & txtFindReference.Text.Replace("'", "''") & "%'"
        End If
        If txtFindApplication.TextLength > 0 Then
            strResult = strResult & " AND Appl like '%" & txtFindApplication.Text.Replace("'", "''") & "%'"
        End If
        ' A date clause is added only when the text parses as a date, so a half-typed date adds no
        ' clause. The From and To boxes give an inclusive range on EnteredDate.
        If IsDate(txtFindDateEntered.Text) Then
            ' The date is written as MM/dd/yy with the invariant culture, so the text does not
            ' depend on the machine's regional settings.
            strResult = strResult & " AND EnteredDate >= '" & CDate(txtFindDateEntered.Text).ToString("MM/dd/yy", System.Globalization.CultureInfo.InvariantCulture) & "'"
        End If
        If IsDate(txtFindDateEnteredTo.Text) Then
            strResult = strResult & " AND EnteredDate <= '" & CDate(txtFindDateEnteredTo.Text).ToString("MM/dd/yy", System.Globalization.CultureInfo.InvariantCulture) & "'"
        End If
        If txtFindSerialNumber.TextLength > 0 Then
            strResult = strResult & " AND SerialNumber like '%" & txtFindSerialNumber.Text.Replace("'", "''") & "%'"
        End If
        Return strResult
    End Function

    Private Sub txtFindApplication_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFindApplication.TextChanged
        LoadGrid()
    End Sub

    Private Sub txtFindCustomer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFindCustomer.TextChanged
        LoadGrid()
    End Sub

    Private Sub txtFindDestination_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFindDestination.TextChanged
        LoadGrid()
    End Sub

    Private Sub txtFindID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFindID.TextChanged
        LoadGrid()
    End Sub

    Private Sub txtFindReference_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFindReference.TextChanged
        LoadGrid()
    End Sub

    Private Sub txtFindSerialNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFindSerialNumber.TextChanged
        LoadGrid()
    End Sub

    Private Sub txtFindUser_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFindUser.TextChanged
        LoadGrid()
    End Sub

    ''' <summary>
    ''' In this file the date boxes have no TextChanged handler. They refresh the grid only when
    ''' Enter (character 13) is pressed, and an unparseable date produces a prompt instead of a
    ''' reload.
    ''' </summary>
    Private Sub txtFindDateEntered_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFindDateEntered.KeyPress
        If e.KeyChar = Chr(13) Then
            If IsDate(txtFindDateEntered.Text) Then
                LoadGrid()
            Else
                MessageBox.Show("Please enter a valid date.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the filter panel and puts the cursor in the Year box when the panel is shown.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        grpFilter.Visible = Not grpFilter.Visible
        If grpFilter.Visible Then
            txtFindYear.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Only hides the panel. The filter text stays, so the grid remains filtered.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        grpFilter.Visible = False
    End Sub

    ''' <summary>
    ''' Empties every filter box and reloads the grid. Each box that changes already fires its own
    ''' TextChanged reload. The final LoadGrid still matters because the date boxes have no such
    ''' handler here, and a reload is needed even when no box changed.
    ''' </summary>
    Private Sub btnClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearFilter.Click
        txtFindApplication.Text = ""
        txtFindCustomer.Text = ""
        txtFindDateEntered.Text = ""
        txtFindDateEnteredTo.Text = ""
        txtFindDestination.Text = ""
        txtFindReference.Text = ""
        txtFindSerialNumber.Text = ""
        txtFindType.Text = ""
        txtFindUser.Text = ""
        txtFindYear.Text = ""
        txtFindID.Text = ""
        LoadGrid()
    End Sub

    Private Sub txtFindDateEnteredTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFindDateEnteredTo.KeyPress
        If e.KeyChar = Chr(13) Then
            If IsDate(txtFindDateEnteredTo.Text) Then
                LoadGrid()
            Else
                MessageBox.Show("Please enter a valid date.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps focus in the box until the ID passes ValidateID. An empty box passes.
    ''' </summary>
    Private Sub txtID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtID.Validating
        Dim strMessage As String = ValidateID(txtID.Text)
        If strMessage.Length > 0 Then
            MessageBox.Show(strMessage)
            e.Cancel = True
        End If
    End Sub

    Private Sub txtYear_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtYear.Validating
        Dim strMessage As String = ValidateYear(txtYear.Text)
        If strMessage.Length > 0 Then
            MessageBox.Show(strMessage)
            e.Cancel = True
        End If
    End Sub

    Private Sub txtSalesOffice_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSalesOffice.Validating
        Dim strMessage As String = ValidateSalesOffice(txtSalesOffice.Text)
        If strMessage.Length > 0 Then
            MessageBox.Show(strMessage)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string for empty or acceptable input, otherwise the message to show. For
    ''' example, "40000" exceeds 32767, the largest 16-bit signed integer, and gets the size
    ''' message. "12a" gets the numeric message. Negative numbers are not rejected.
    ''' </summary>
    Private Function ValidateID(ByVal argID As String) As String
        Dim strReturn As String = ""
        If argID.Length > 0 Then
            If IsNumeric(argID) Then
                If CDbl(argID) > 32767 Then
                    strReturn = "ID cannot be larger than 32767."
                End If
            Else
                strReturn = "ID must be numeric."
            End If
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Only length is checked: 50 characters pass and 51 fail. The message refers to the field as
    ''' Type.
    ''' </summary>
    Private Function ValidateSalesOffice(ByVal argSalesOffice As String) As String
        Dim strReturn As String = ""
        If argSalesOffice.Length > 0 Then
            If argSalesOffice.Length > 50 Then
                strReturn = "Type cannot be longer than 50 characters."
            End If
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' "3000" passes because only values strictly greater than 3000 are rejected. Non-numeric text
    ''' such as "20x" gets the numeric message.
    ''' </summary>
    Private Function ValidateYear(ByVal argYear As String) As String
        Dim strReturn As String = ""
        If argYear.Length > 0 Then
            If IsNumeric(argYear) Then
                If CDbl(argYear) > 3000 Then
                    strReturn = "Year must be less than 3000."
                End If
            Else
                strReturn = "Year must be numeric."
            End If
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Toggles the print panel. The sizing list is reloaded each time the panel opens, so it always
    ''' belongs to the proposal that is current at that moment.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If grdProposals.CurrentRow Is Nothing Then
            Exit Sub
        End If
        If Not grpPrint.Visible Then
            LoadPrintGrid()
            grpPrint.Visible = True
        Else
            grpPrint.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Fills grdPrint with the sizings of the current proposal. Any failure, including a missing
    ''' current row or column, is shown in a message box instead of being raised.
    ''' </summary>
    Private Sub LoadPrintGrid()
        Try
            grdPrint.DataSource = clsSizings.RetrieveDTSizingsByProposalGrid(CInt(grdProposals.Item("ProposalID", grdProposals.CurrentRow.Index).Value))
            ' SizingID is hidden from view but stays in the data, and btnPrintSizing reads it from
            ' each selected row.
            grdPrint.Columns("SizingID").Visible = False
            grdPrint.Refresh()
        Catch ex As Exception
            MessageBox.Show("LoadPringGrid-" & ex.Message)
        End Try
    End Sub

    Private Sub btnClosePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClosePrint.Click
        grpPrint.Visible = False
    End Sub

    ''' <summary>
    ''' Prints the selected sizings in two passes. Pass 1 takes rows whose Stages value is 1, and
    ''' pass 2 takes rows whose value is 2. Each pass that finds at least one match previews its own
    ''' report, so a mixed selection gives two reports.
    ''' </summary>
    Private Sub btnPrintSizing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintSizing.Click
        If grdPrint.SelectedRows.Count = 0 Then Exit Sub
        For intPass As Int16 = 1 To 2
            ' Both arrays have one slot per selected row. Rows that do not match the pass keep a
            ' 0, so slot positions stay aligned with the selection.
            Dim aSizingIDs(grdPrint.SelectedRows.Count - 1) As Int32
            Dim a2SizingIDs(grdPrint.SelectedRows.Count - 1) As Int32
            Dim intCount As Integer = 0
            For Each row As DataGridViewRow In grdPrint.SelectedRows
                ' Option Strict Off lets the cell's Object value be compared directly with the
                ' pass number.
                If row.Cells("Stages").Value = intPass Then
                    aSizingIDs(intCount) = CInt(row.Cells("SizingID").Value)
                    ' Only in pass 2 is the linked second-stage sizing looked up. Its SizingID
                    ' goes into the same slot of a2SizingIDs, so both arrays line up. In pass 1,
                    ' a2SizingIDs stays all zeros.
                    If intPass = 2 Then
                        clsSizing2.Retrieve2ndStage(aSizingIDs(intCount))
                        a2SizingIDs(intCount) = clsSizing2.SizingID
                    End If
                Else
                    ' Example: selected rows with Stages 1, 2, 1 and IDs 10, 20, 30 give {10,0,30}
                    ' in pass 1 and {0,20,0} in pass 2.
                    aSizingIDs(intCount) = 0
                    a2SizingIDs(intCount) = 0
                End If
                intCount = intCount + 1
            Next
            ' The first non-zero slot is used to load one sizing. Its Stage value decides which
            ' report query, extra columns and report layout this pass uses.
            Dim intSizing1StageID As Integer = 0
            For Each intID As Integer In aSizingIDs
                If intID > 0 Then
                    intSizing1StageID = intID
                    Exit For
                End If
            Next

            ' If no selected row matched this pass, every slot is 0 and the pass prints nothing.
            If intSizing1StageID > 0 Then
                Dim dtSizings As DataTable
                clsSizings.Retrieve(intSizing1StageID)
                If clsSizings.Stage = 0 Then
                    dtSizings = clsSizings.RetrieveDTSizingReport(aSizingIDs)
                Else
                    dtSizings = clsSizings.RetrieveDTSizing2StageReport(aSizingIDs)
                End If

                ' Columns.Add with only a name creates string columns. They start as DBNull and
                ' are filled in below with unit text looked up from the numeric UOM IDs in each
                ' report row.
                dtSizings.Columns.Add("InletP1UOM")
                dtSizings.Columns.Add("DischgP2UOM")
                dtSizings.Columns.Add("InletT1UOM")
                dtSizings.Columns.Add("ActVolumeV2UOM")
                dtSizings.Columns.Add("RequiredPowerUOM")
                dtSizings.Columns.Add("VolumeV1UOM")
                dtSizings.Columns.Add("DischgT2UOM")
                dtSizings.Columns.Add("CoolingWaterT1UOM")
                dtSizings.Columns.Add("CoolingWaterOutT1UOM")
                dtSizings.Columns.Add("CoolingWaterFlowUOM")
                dtSizings.Columns.Add("JacketHeatH1UOM")
                dtSizings.Columns.Add("ElevationE1UOM")
                dtSizings.Columns.Add("AtmPressUOM")
                dtSizings.Columns.Add("Torque1UOM")

                ' The two-stage report also needs unit columns for its second-stage values, so
                ' these are added only when Stage is greater than 0.
                If clsSizings.Stage > 0 Then
                    dtSizings.Columns.Add("InletP3UOM")
                    dtSizings.Columns.Add("InletT3UOM")
                    dtSizings.Columns.Add("DischgP4UOM")
                    dtSizings.Columns.Add("VolumeV2UOM")
                    dtSizings.Columns.Add("ActVolumeV4UOM")
                    dtSizings.Columns.Add("DischgT4UOM")
                    dtSizings.Columns.Add("RequiredPowerS2UOM")
                    dtSizings.Columns.Add("CoolingWaterT2UOM")
                    dtSizings.Columns.Add("CoolingWaterOutT2UOM")
                    dtSizings.Columns.Add("CoolingWaterFlowS2UOM")
                    dtSizings.Columns.Add("JacketHeatH2UOM")
                    dtSizings.Columns.Add("IntercoolerPressureUOM")
                End If
                Dim dtPressUOM, dtTempUOM, dtHPUOM, dtVolUOM, dtCWFlowUOM, dtJHUOM, dtElevUOM, dtTorqueUOM As DataTable
                dtPressUOM = GetPressureUOMDT()
                dtTempUOM = GetTempuratureUOMDT()
                dtHPUOM = GetHPUOMDT()
                dtVolUOM = GetVolumeUOMDT()
                dtCWFlowUOM = GetCoolingWaterFlowUOMDT()
                dtJHUOM = GetJacketHeatUOMDT()
                dtElevUOM = GetElevationUOMDT()
                dtTorqueUOM = GetTorqueUOMDT()

                ' For each report row, every lookup table is scanned and each UOM ID is matched
                ' against the ID column. If no lookup row matches, the added text column stays
                ' DBNull.
                For Each rowRep As DataRow In dtSizings.Rows
                    For Each rowPres As DataRow In dtPressUOM.Rows
                        If rowRep("InletpresUOM") = rowPres("ID") Then
                            rowRep("InletP1UOM") = rowPres("UOM")
                            ' A pressure type of 1 appends A and any other value appends G. For
                            ' example, matched unit text U becomes UA or UG.
                            If rowRep("InletPresType") = 1 Then
                                rowRep("InletP1UOM") &= "A"
                            Else
                                rowRep("InletP1UOM") &= "G"
                            End If
                        End If

                        If rowRep("DischgpresUOM") = rowPres("ID") Then
                            rowRep("DischgP2UOM") = rowPres("UOM")
                            If rowRep("DischgPresType") = 1 Then
                                rowRep("DischgP2UOM") &= "A"
                            Else
                                rowRep("DischgP2UOM") &= "G"
                            End If
                        End If

                        ' The atmospheric pressure unit gets no A or G suffix.
                        If rowRep("AtmPresUOM") = rowPres("ID") Then
                            rowRep("AtmPressUOM") = rowPres("UOM")
                        End If
                    Next

                    For Each rowTemp As DataRow In dtTempUOM.rows
                        If rowTemp("ID") = rowRep("InletTempUOM") Then rowRep("InletT1UOM") = rowTemp("UOM")
                        If rowTemp("ID") = rowRep("DischargeTempUOM") Then rowRep("DischgT2UOM") = rowTemp("UOM")
                        If rowTemp("ID") = rowRep("CoolingWaterTempUOM") Then rowRep("CoolingWaterT1UOM") = rowTemp("UOM")
                        If rowTemp("ID") = rowRep("CoolingWaterTempOutUOM") Then rowRep("CoolingWaterOutT1UOM") = rowTemp("UOM")
                    Next
                    For Each rowVol As DataRow In dtVolUOM.Rows
                        If rowVol("ID") = rowRep("VolumeUOM") Then rowRep("VolumeV1UOM") = rowVol("UOM")
                        If rowVol("ID") = rowRep("ActInletVolumeUOM") Then rowRep("ActVolumeV2UOM") = rowVol("UOM")
                    Next
                    For Each rowHP As DataRow In dtHPUOM.Rows
                        If rowHP("ID") = rowRep("RequiredHPUOM") Then rowRep("RequiredPowerUOM") = rowHP("UOM")
                    Next
                    For Each rowCWF As DataRow In dtCWFlowUOM.Rows
                        If rowCWF("ID") = rowRep("CoolingWaterUOM") Then rowRep("CoolingWaterFlowUOM") = rowCWF("UOM")
                    Next
                    For Each rowJH As DataRow In dtJHUOM.Rows
                        If rowJH("ID") = rowRep("JacketHeatUOM") Then rowRep("JacketHeatH1UOM") = rowJH("UOM")
                    Next
                    For Each rowElev As DataRow In dtElevUOM.Rows
                        If rowElev("ID") = rowRep("ElevationUOM") Then rowRep("ElevationE1UOM") = rowElev("UOM")
                    Next

                    ' The second-stage fields use the same lookups as the first stage but read the
                    ' ...1-suffixed UOM columns. The intercooler pressure unit gets no suffix.
                    If clsSizings.Stage > 0 Then
                        For Each rowPres As DataRow In dtPressUOM.Rows
                            If rowRep("InletpresUOM1") = rowPres("ID") Then
                                rowRep("InletP3UOM") = rowPres("UOM")
                                If rowRep("InletPresType1") = 1 Then
                                    rowRep("InletP3UOM") &= "A"
                                Else
                                    rowRep("InletP3UOM") &= "G"
                                End If
                            End If

                            If rowRep("DischgpresUOM1") = rowPres("ID") Then
                                rowRep("DischgP4UOM") = rowPres("UOM")
                                If rowRep("DischgPresType1") = 1 Then
                                    rowRep("DischgP4UOM") &= "A"
                                Else
                                    rowRep("DischgP4UOM") &= "G"
                                End If
                            End If

                            If rowRep("ICDischargePRessureUOM") = rowPres("ID") Then
                                rowRep("IntercoolerPressureUOM") = rowPres("UOM")
                            End If
                        Next

                        For Each rowTemp As DataRow In dtTempUOM.rows
                            If rowTemp("ID") = rowRep("InletTempUOM1") Then rowRep("InletT3UOM") = rowTemp("UOM")
                            If rowTemp("ID") = rowRep("DischargeTempUOM1") Then rowRep("DischgT4UOM") = rowTemp("UOM")
                            If rowTemp("ID") = rowRep("CoolingWaterTempUOM1") Then rowRep("CoolingWaterT2UOM") = rowTemp("UOM")
                            If rowTemp("ID") = rowRep("CoolingWaterTempOutUOM1") Then rowRep("CoolingWaterOutT2UOM") = rowTemp("UOM")
                        Next

                        For Each rowVol As DataRow In dtVolUOM.Rows
                            If rowVol("ID") = rowRep("VolumeUOM1") Then rowRep("VolumeV2UOM") = rowVol("UOM")
                            If rowVol("ID") = rowRep("ActInletVolumeUOM1") Then rowRep("ActVolumeV4UOM") = rowVol("UOM")
                        Next

                        For Each rowHP As DataRow In dtHPUOM.Rows
                            If rowHP("ID") = rowRep("RequiredHPUOM1") Then rowRep("RequiredPowerS2UOM") = rowHP("UOM")
                        Next

                        For Each rowCWF As DataRow In dtCWFlowUOM.Rows
                            If rowCWF("ID") = rowRep("CoolingWaterUOM1") Then rowRep("CoolingWaterFlowS2UOM") = rowCWF("UOM")
                        Next

                        For Each rowJH As DataRow In dtJHUOM.Rows
                            If rowJH("ID") = rowRep("JacketHeatUOM1") Then rowRep("JacketHeatH2UOM") = rowJH("UOM")
                        Next
                    End If
                    ' The torque unit is filled in for both single-stage and two-stage reports.
                    For Each rowTorque As DataRow In dtTorqueUOM.Rows
                        If rowTorque("ID") = rowRep("OperatingTorqueUOM") Then rowRep("Torque1UOM") = rowTorque("UOM")
                    Next
                Next
                ' Commits the filled-in unit text, so every row is marked Unchanged before the
                ' table goes to the report.
                dtSizings.AcceptChanges()
                ' Warnings are fetched twice: once for the first-stage IDs and once for the
                ' aligned second-stage IDs. The second set is used only by the two-stage report.
                Dim dtWarn1 As DataTable = clsSizingWarnings.RetrieveDTSizingWarnings(aSizingIDs)
                Dim dtWarn2 As DataTable = clsSizingWarnings.RetrieveDTSizingWarnings(a2SizingIDs)
                ' Gas rows are fetched for the same ID array as the sizings.
                Dim dtGases As DataTable = clsSizingGases.RetrieveDTGasReportBySizing(aSizingIDs)

                Dim myCrystalReport As CrystalDecisions.CrystalReports.Engine.ReportClass
                If clsSizings.Stage = 0 Then
                    myCrystalReport = New SizingSpecSheet
                    ' Each DataTable is passed with the name the report layout expects for it. The
                    ' single-stage layout takes no second warnings table, so an empty name and
                    ' Nothing fill that slot.
                    GenerateCrystalReports(myCrystalReport, "Sizing", dtSizings, "SizingGases", dtGases, "Warnings", dtWarn1, "", Nothing, "Preview")
                Else
                    myCrystalReport = New SizingSpecSheet2Stage
                    ' The two-stage layout receives the sizings under Sizing2Stage and both
                    ' warning sets.
                    GenerateCrystalReports(myCrystalReport, "Sizing2Stage", dtSizings, "SizingGases", dtGases, "Warnings", dtWarn1, "Warnings2", dtWarn2, "Preview")
                End If
            End If
        Next
    End Sub


End Class
