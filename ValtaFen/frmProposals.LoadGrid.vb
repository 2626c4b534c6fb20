' Fills the proposals grid from clsProposals.RetrieveDTGrid using the current filters, hides
' detail columns and restores column widths saved as XML in the user's local application data
' folder. SaveWidths writes that file with one row per grid column, and SetWidths reads it back by
' column name, so the two must agree on its layout. The View and Copy buttons act on the grid's
' current row, using the hidden ProposalID to open a sizing form as an MDI child or to copy the
' project after confirmation.
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Partial Public Class frmProposals
    Inherits System.Windows.Forms.Form

	Private Sub frmProposals_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		LoadGrid()
	End Sub

	Private Sub LoadGrid()
		Try
			grdProposals.DataSource = clsProposals.RetrieveDTGrid(GetFilters())
			' Columns are hidden rather than removed so their values stay on each row;
			' btnView_Click reads ProposalID from this hidden column.
			grdProposals.Columns("ProposalID").Visible = False
			grdProposals.Columns("SalesOffice").HeaderText = "Type"
			grdProposals.Columns("PrimarySalesPerson").Visible = False
			grdProposals.Columns("SecondSalesPerson").Visible = False
			grdProposals.Columns("ThirdSalesPerson").Visible = False
			grdProposals.Columns("PrimaryAgent").Visible = False
			grdProposals.Columns("SecondAgent").Visible = False
			grdProposals.Columns("ThirdAgent").Visible = False
			grdProposals.Columns("PrimaryEngineer").Visible = False
			grdProposals.Columns("SecondEngineer").Visible = False
			grdProposals.Columns("ThirdEngineer").Visible = False
			grdProposals.Columns("RFQReceivedDate").Visible = False
			grdProposals.Columns("QuoteDueDate").Visible = False
			grdProposals.Columns("QuoteDate").Visible = False
			grdProposals.Columns("LastUpdatedDate").Visible = False
			grdProposals.Columns("OrderDate").Visible = False
			grdProposals.Columns("SecrecyAgreement").Visible = False
			grdProposals.Columns("Status").Visible = False


			grdProposals.Refresh()
			SetWidths()
		Catch ex As Exception
			' A missing column name throws here, so later columns stay visible and saved widths
			' are not applied.
			MessageBox.Show("Error loading Projects, please check that the database installed properly." & ex.Message)
		End Try
	End Sub

	

	Private Sub SetWidths()
		Try
			Dim dt As DataTable
			Dim row As DataRow
			' Without a saved file the grid keeps its default widths.
			If System.IO.File.Exists(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "gridWidth.xml")) = True Then
				dt = New DataTable
				dt.ReadXml(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "gridWidth.xml"))
				For Each row In dt.Rows
					' A saved name the grid lacks throws, which is reported and stops the
					' remaining rows from being applied.
					grdProposals.Columns.Item(row("Name")).width = row("Width")
				Next
			End If

		Catch ex As Exception
			MessageBox.Show(ex.Message)
		End Try
	End Sub

	Private Sub SaveWidths()
		Dim row As DataRow
		Dim dt As New DataTable
		Dim i As Integer

		' DataTable.WriteXml needs a table name, and the schema written at the end lets ReadXml in
		' SetWidths rebuild the typed Name and Width columns.
		dt.TableName = "GridWidths"
		dt.Columns.Add("Name")
		dt.Columns.Add("Width", GetType(Integer))

		row = dt.NewRow


		For i = 0 To grdProposals.Columns.Count - 1
			row("Name") = grdProposals.Columns.Item(i).Name
			row("Width") = grdProposals.Columns.Item(i).Width
			dt.Rows.Add(row)
			' Each column needs a fresh row because a DataRow already added to the table cannot be
			' added again.
			row = dt.NewRow
		Next

		dt.AcceptChanges()

		dt.WriteXml(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "gridWidth.xml"), XmlWriteMode.WriteSchema)
	End Sub


	Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
		If grdProposals.CurrentRow Is Nothing Then
			MessageBox.Show("Please select a Project before trying to view Performance.")
		Else
			Dim SizingID As Integer = CInt(grdProposals.Item("ProposalID", grdProposals.CurrentRow.Index).Value)
			' True means this project is already open, so the user may open a second, read-only
			' sizing form or cancel.
			If CType(MdiParent, mdiParent).CheckChildForms(SizingID) = True Then
				If MessageBox.Show("This Project is already being viewed, do you want to open it Read Only?", "Confirm", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
					Dim sizing As New frmSizing

					sizing.MdiParent = MdiParent
					sizing.ProposalID = SizingID
					sizing.MakeReadOnly()
					sizing.Show()
				End If
			Else
				Dim sizing As New frmSizing

				sizing.MdiParent = MdiParent
				sizing.ProposalID = SizingID
				sizing.Show()
			End If
		End If
	End Sub

	Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
		' When validation fails, nothing further happens here.
		If ValidateInputs() = False Then
		Else

			If grdProposals.CurrentRow Is Nothing Then
				MessageBox.Show("Please select a Project before trying to copy.")
			Else
				If MessageBox.Show("This will copy the selected Project and all its sizings, do you want to continue?", "Confirm", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
					CopyProposal()
				End If
			End If
		End If
	End Sub

End Class
