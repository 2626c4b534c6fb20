' Exports the selected proposal to a user-chosen file. It loads the proposal, then gathers its
' row, its sizings, their warnings and gases, and the performance-curve table into one DataSet,
' writes it as XML with schema to a temp file, passes that to Compress and copies the result out.
' Retrieve must run first because the file name and all queries read its properties.
Option Explicit On

Imports SelbeBex.GardeLia

Partial Public Class frmProposals
	Inherits System.Windows.Forms.Form

	Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
		If grdProposals.CurrentRow Is Nothing Then
			MessageBox.Show("Please select a performance to Export.")
			Exit Sub
		End If

		clsProposals.Retrieve(CInt(grdProposals.Item("ProposalID", grdProposals.CurrentRow.Index).Value))

		SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
		' For example Year 2020, office "North", ID 7 and customer "Acme" give
		' "2020-North-7-Acme.telvirex".
		SaveFileDialog1.FileName = CStr(clsProposals.Year) & "-" & clsProposals.SalesOffice & "-" & clsProposals.ID & "-" & clsProposals.CustomerName & ".telvirex"

		If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
			Dim ds As New DataSet
			Dim dtProposal As DataTable
			Dim dtSizings As DataTable
			Dim dtSizingWarnings As Object
			Dim dtSizingGases As DataTable
			Dim dtSizingCurve As DataTable

			dtProposal = clsProposals.RetrieveDTByProposal(clsProposals.ProposalID)
			dtProposal.TableName = "tblProposals"
			ds.Tables.Add(dtProposal)

			dtSizings = clsSizings.RetrieveDTSizingsByProposal(clsProposals.ProposalID)
			dtSizings.TableName = "tblSizings"
			ds.Tables.Add(dtSizings)

			' VB array bounds are inclusive, so this holds Rows.Count + 1 entries and the last one
			' stays 0.
			Dim sizingIDs(dtSizings.Rows.Count) As Integer
			Dim intLoop1 As Int16 = 0
			For Each dr As DataRow In dtSizings.Rows
				sizingIDs(intLoop1) = CInt(dr("SizingID"))
				intLoop1 += 1S
			Next

			dtSizingWarnings = clsSizingWarnings.RetrieveDTSizingWarnings(sizingIDs)
			dtSizingWarnings.TableName = "tblSizingWarnings"
			ds.Tables.Add(dtSizingWarnings)

			dtSizingGases = clsSizingGases.RetrieveDTBySizing(sizingIDs)
			dtSizingGases.TableName = "tblSizingGases"
			ds.Tables.Add(dtSizingGases)

			dtSizingCurve = clsSizingCurves.RetrieveDT
			dtSizingCurve.TableName = "tblSizingPerformanceCurve"
			ds.Tables.Add(dtSizingCurve)

			'now compress it
			Dim strTempDir As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\"
			Dim sourceFile As String = IO.Path.GetFileName(SaveFileDialog1.FileName)
			' WriteSchema keeps the column types, so the file can be read back into typed tables.
			ds.WriteXml(strTempDir & sourceFile & ".tmp", XmlWriteMode.WriteSchema)
			Dim fi As New System.IO.FileInfo(strTempDir & sourceFile & ".tmp")
			Compress(fi)

			' The copy reads the temp path without ".tmp", so it relies on Compress writing that
			' file.
			System.IO.File.Copy(strTempDir & sourceFile, SaveFileDialog1.FileName, True)

			' Both temp files are removed only after the copy succeeds.
			fi.Delete()
			System.IO.File.Delete(strTempDir & sourceFile)

			MessageBox.Show("Export Complete!")
		End If
	End Sub

End Class
