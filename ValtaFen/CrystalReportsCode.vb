''' <summary>
''' Binds up to four DataTables to a Crystal report and its first three subreports, then either
''' shows it in a PrintReport viewer or sends it to the printer. Any exception is shown in a message
''' box instead of being raised to the caller.
''' </summary>
Module CrystalReportsCode
    Sub GenerateCrystalReports(ByVal argCrystalReport As CrystalDecisions.CrystalReports.Engine.ReportClass, ByVal argTableName As String, ByVal argDT As DataTable, ByVal argTableName2 As String, ByVal argDT2 As DataTable, ByVal argTableName3 As String, ByVal argDT3 As DataTable, ByVal argTableName4 As String, ByVal argDT4 As DataTable, ByVal argPrintPreview As String)
        Dim data_set As New DataSet
        Try

            ' The first table is required, and the index lookups below assume the optional tables
            ' are supplied in order, second before third before fourth.
            data_set.Tables.Add(argDT)
            data_set.Tables(0).TableName = argTableName
            If argDT2 IsNot Nothing Then
                data_set.Tables.Add(argDT2)
                data_set.Tables(1).TableName = argTableName2
            End If
            If argDT3 IsNot Nothing Then
                data_set.Tables.Add(argDT3)
                data_set.Tables(2).TableName = argTableName3
            End If
            If argDT4 IsNot Nothing Then
                data_set.Tables.Add(argDT4)
                data_set.Tables(3).TableName = argTableName4
            End If

            ' Writes the schema to a file named after the first table, overwriting the file on
            ' each call.
            data_set.WriteXmlSchema(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & argTableName & ".xml")

            argCrystalReport.SetDataSource(data_set.Tables(0))

            ' Table n feeds subreport n-1.
            If argDT2 IsNot Nothing Then
                argCrystalReport.Subreports(0).SetDataSource(data_set.Tables(1))
            End If
            If argDT3 IsNot Nothing Then
                argCrystalReport.Subreports(1).SetDataSource(data_set.Tables(2))
            End If
            If argDT4 IsNot Nothing Then
                argCrystalReport.Subreports(2).SetDataSource(data_set.Tables(3))
            End If

            argCrystalReport.Refresh()

            ' Any value other than "Preview" prints directly.
            If argPrintPreview = "Preview" Then
                Dim PrintForm As New PrintReport
                PrintForm.CrystalReportViewer.ReportSource = argCrystalReport
                PrintForm.CrystalReportViewer.AllowedExportFormats = CType(15, CrystalDecisions.Shared.ViewerExportFormats)
                PrintForm.Show()
            Else
                ' Prints one uncollated copy, pages 0 through 999.
                argCrystalReport.PrintToPrinter(1, False, 0, 999)
            End If

            argCrystalReport = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' A DataTable can belong to only one DataSet, so clearing frees the caller's tables
            ' for reuse.
            data_set.Tables.Clear()
            data_set = Nothing
        End Try
    End Sub
End Module
