' Builds and previews the printed spec sheet for the sizing point currently open on the form. The
' single click handler first brings the sizing up to date by recalculating and saving it. It then
' loads a single-stage or two-stage report table and adds text columns for unit labels, filling
' them by matching each stored unit ID against lookup tables. Next it rewrites warning text into
' the language checked in the menu. Finally it passes the tables to a Crystal report class chosen
' by stage and language. It relies on shared form state: clsSizing, clsSizing2, clsWarningText and
' the four language menu items.
Imports SelbeBex.GardeLia
Imports TelviRexSBHR
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports system.IO
Imports System.Runtime.InteropServices
Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form
#Region " Print Pup Events"

    ''' <summary>
    ''' Runs the whole print path in order: refresh and save, load data, resolve unit labels,
    ''' localize warnings, then preview.
    ''' </summary>
    Private Sub btnPrintPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPoint.Click
        Try
            Dim crViewer As ReportClass
            ' A Recalc button caption of "*Recalc*" marks pending input changes, so the handler is
            ' run first and the report does not print stale results.
            If btnRecalc.Text = "*Recalc*" Then
                btnRecalc_Click(Nothing, Nothing)
            End If
            ' The sizing is saved only while Recalc is enabled, so the report queries below read
            ' the stored values rather than older ones.
            If btnRecalc.Enabled Then
                SaveSizing()
            End If
            ' The report retrieval methods take a list of IDs, so the single current point is
            ' wrapped in a one-element array.
            Dim PointList() As Integer = {clsSizing.SizingID}
            Dim dt As DataTable
            ' Stage 0 selects the single-stage query. Any other stage uses the two-stage query,
            ' whose rows also carry the "1"-suffixed unit columns read later.
            If clsSizing.Stage = 0 Then
                dt = clsSizing.RetrieveDTSizingReport(PointList)
            Else
                dt = clsSizing.RetrieveDTSizing2StageReport(PointList)
            End If

            ' Adding a column by name alone creates a String column, and each starts as DBNull
            ' until a matching unit row fills it.
            dt.Columns.Add("InletP1UOM")
            dt.Columns.Add("DischgP2UOM")
            dt.Columns.Add("InletT1UOM")
            dt.Columns.Add("ActVolumeV2UOM")
            dt.Columns.Add("RequiredPowerUOM")
            dt.Columns.Add("VolumeV1UOM")
            dt.Columns.Add("DischgT2UOM")
            dt.Columns.Add("CoolingWaterT1UOM")
            dt.Columns.Add("CoolingWaterOutT1UOM")
            dt.Columns.Add("CoolingWaterFlowUOM")
            dt.Columns.Add("JacketHeatH1UOM")
            dt.Columns.Add("ElevationE1UOM")
            dt.Columns.Add("AtmPressUOM")
            dt.Columns.Add("Torque1UOM")
            ' Second-stage label columns exist only for two-stage sizings. The fill block below is
            ' guarded by the same condition, so it never writes to a missing column.
            If clsSizing.Stage > 0 Then
                dt.Columns.Add("InletP3UOM")
                dt.Columns.Add("InletT3UOM")
                dt.Columns.Add("DischgP4UOM")
                dt.Columns.Add("VolumeV2UOM")
                dt.Columns.Add("ActVolumeV4UOM")
                dt.Columns.Add("DischgT4UOM")
                dt.Columns.Add("RequiredPowerS2UOM")
                dt.Columns.Add("CoolingWaterT2UOM")
                dt.Columns.Add("CoolingWaterOutT2UOM")
                dt.Columns.Add("CoolingWaterFlowS2UOM")
                dt.Columns.Add("JacketHeatH2UOM")
                dt.Columns.Add("IntercoolerPressureUOM")
            End If

            ' The unit lookup tables are fetched once, before the row loop, and then rescanned for
            ' every report row.
            Dim dtStaticPressure As DataTable = GetPressureUOMDT()
            Dim dtStaticTemperatureUOM As DataTable = GetTempuratureUOMDT()
            Dim dtStaticHP As DataTable = GetHPUOMDT()
            Dim dtStaticVolume As DataTable = GetVolumeUOMDT()
            Dim dtCoolingWaterFlowUOM As DataTable = GetCoolingWaterFlowUOMDT()
            Dim dtJacketHeatUOM As DataTable = GetJacketHeatUOMDT()
            Dim DtStaticElevationUOM As DataTable = GetElevationUOMDT()
            Dim DTStaticTorqueUOM As DataTable = GetTorqueUOMDT()
            ' For each report row, every lookup table is scanned in full and a label is copied
            ' wherever the row's stored unit ID equals the lookup ID. If no lookup row matches,
            ' the label stays DBNull. If several lookup rows share an ID, the last match wins.
            For Each dr As DataRow In dt.Rows
                For Each dc As DataRow In dtStaticPressure.Rows
                    ' Pressure labels get a suffix from the pressure type: with UOM "psi", type 1
                    ' gives "psiA" and any other type gives "psiG".
                    If dr("InletpresUOM") = dc("ID") Then
                        dr("InletP1UOM") = dc("UOM")
                        If dr("InletPresType") = 1 Then
                            dr("InletP1UOM") &= "A"
                        Else
                            dr("InletP1UOM") &= "G"
                        End If
                    End If
                    If dr("DischgpresUOM") = dc("ID") Then
                        dr("DischgP2UOM") = dc("UOM")
                        If dr("DischgPresType") = 1 Then
                            dr("DischgP2UOM") &= "A"
                        Else
                            dr("DischgP2UOM") &= "G"
                        End If
                    End If
                    ' Atmospheric pressure uses the same lookup table but gets no suffix appended.
                    If dr("AtmPresUOM") = dc("ID") Then
                        dr("AtmPressUOM") = dc("UOM")
                    End If
                Next
                ' Temperature labels are resolved the same way for inlet, discharge, and cooling
                ' water in and out.
                For Each dc As DataRow In dtStaticTemperatureUOM.Rows
                    If dc("ID") = dr("InletTempUOM") Then
                        dr("InletT1UOM") = dc("UOM")
                    End If
                    If dc("ID") = dr("DischargeTempUOM") Then
                        dr("DischgT2UOM") = dc("UOM")
                    End If
                    If dc("ID") = dr("CoolingWaterTempUOM") Then
                        dr("CoolingWaterT1UOM") = dc("UOM")
                    End If
                    If dc("ID") = dr("CoolingWaterTempOutUOM") Then
                        dr("CoolingWaterOutT1UOM") = dc("UOM")
                    End If
                Next
                ' One volume lookup table serves both the standard volume and the actual inlet
                ' volume labels.
                For Each dc As DataRow In dtStaticVolume.Rows
                    If dc("ID") = dr("VolumeUOM") Then
                        dr("VolumeV1UOM") = dc("UOM")
                    End If
                    If dc("ID") = dr("ActInletVolumeUOM") Then
                        dr("ActVolumeV2UOM") = dc("UOM")
                    End If
                Next
                For Each dc As DataRow In dtStaticHP.Rows
                    If dc("ID") = dr("RequiredHPUOM") Then
                        dr("RequiredPowerUOM") = dc("UOM")
                    End If
                Next
                For Each dc As DataRow In dtCoolingWaterFlowUOM.Rows
                    If dc("ID") = dr("CoolingWaterUOM") Then
                        dr("CoolingWaterFlowUOM") = dc("UOM")
                    End If
                Next
                For Each dc As DataRow In dtJacketHeatUOM.Rows
                    If dc("ID") = dr("JacketHeatUOM") Then
                        dr("JacketHeatH1UOM") = dc("UOM")
                    End If
                Next
                For Each dc As DataRow In DtStaticElevationUOM.Rows
                    If dc("ID") = dr("ElevationUOM") Then
                        dr("ElevationE1UOM") = dc("UOM")
                    End If
                Next
                ' Second-stage labels read the "1"-suffixed source columns, which come only from
                ' the two-stage query.
                If clsSizing.Stage > 0 Then
                    For Each dc As DataRow In dtStaticPressure.Rows
                        ' Stage-two pressures follow the same suffix rule as stage one.
                        If dr("InletpresUOM1") = dc("ID") Then
                            dr("InletP3UOM") = dc("UOM")
                            If dr("InletPresType1") = 1 Then
                                dr("InletP3UOM") &= "A"
                            Else
                                dr("InletP3UOM") &= "G"
                            End If
                        End If
                        If dr("DischgpresUOM1") = dc("ID") Then
                            dr("DischgP4UOM") = dc("UOM")
                            If dr("DischgPresType1") = 1 Then
                                dr("DischgP4UOM") &= "A"
                            Else
                                dr("DischgP4UOM") &= "G"
                            End If
                        End If
                        ' The intercooler pressure label gets no suffix, like atmospheric
                        ' pressure.
                        If dr("ICDischargePRessureUOM") = dc("ID") Then
                            dr("IntercoolerPressureUOM") = dc("UOM")
                        End If
                    Next
                    For Each dc As DataRow In dtStaticTemperatureUOM.Rows
                        If dc("ID") = dr("InletTempUOM1") Then
                            dr("InletT3UOM") = dc("UOM")
                        End If
                        If dc("ID") = dr("DischargeTempUOM1") Then
                            dr("DischgT4UOM") = dc("UOM")
                        End If
                        If dc("ID") = dr("CoolingWaterTempUOM1") Then
                            dr("CoolingWaterT2UOM") = dc("UOM")
                        End If
                        If dc("ID") = dr("CoolingWaterTempOutUOM1") Then
                            dr("CoolingWaterOutT2UOM") = dc("UOM")
                        End If
                    Next
                    For Each dc As DataRow In dtStaticVolume.Rows
                        If dc("ID") = dr("VolumeUOM1") Then
                            dr("VolumeV2UOM") = dc("UOM")
                        End If
                        If dc("ID") = dr("ActInletVolumeUOM1") Then
                            dr("ActVolumeV4UOM") = dc("UOM")
                        End If
                    Next
                    For Each dc As DataRow In dtStaticHP.Rows
                        If dc("ID") = dr("RequiredHPUOM1") Then
                            dr("RequiredPowerS2UOM") = dc("UOM")
                        End If
                    Next
                    For Each dc As DataRow In dtCoolingWaterFlowUOM.Rows
                        If dc("ID") = dr("CoolingWaterUOM1") Then
                            dr("CoolingWaterFlowS2UOM") = dc("UOM")
                        End If
                    Next
                    For Each dc As DataRow In dtJacketHeatUOM.Rows
                        If dc("ID") = dr("JacketHeatUOM1") Then
                            dr("JacketHeatH2UOM") = dc("UOM")
                        End If
                    Next
                End If
                ' Torque is resolved outside the stage check, so it is filled for both single- and
                ' two-stage reports.
                For Each dc As DataRow In DTStaticTorqueUOM.Rows
                    If dc("ID") = dr("OperatingTorqueUOM") Then
                        dr("Torque1UOM") = dc("UOM")
                    End If
                Next
            Next
            ' AcceptChanges marks the edited rows as unchanged. The label values stay in place for
            ' the report.
            dt.AcceptChanges()

            ' Warnings are loaded for both sizing objects. The second table is passed only to the
            ' two-stage report.
            Dim dtWarnings As DataTable = clsSizingWarnings.RetrieveDTSizingWarnings(clsSizing.SizingID)
            Dim dtWarnings2 As DataTable = clsSizingWarnings.RetrieveDTSizingWarnings(clsSizing2.SizingID)

            Dim dtGases As DataTable = clsSizingGases.RetrieveDTGasReportBySizing(clsSizing.SizingID)
            ' The language name drives which translated warning text is substituted. If no
            ' language item is checked, it stays empty and no Select case runs.
            Dim report As String = ""
            If EnglishToolStripMenuItem.Checked Then
                report = "English"
            ElseIf SpanishToolStripMenuItem.Checked Then
                report = "Spanish"
            ElseIf RussianToolStripMenuItem.Checked Then
                report = "Russian"
            ElseIf ChineseToolStripMenuItem.Checked Then
                report = "Chinese"
            End If
            ' Rows without a warning number are skipped and keep the Warning text that came back
            ' from the query.
            For Each dr As DataRow In dtWarnings.Rows
                If Not IsDBNull(dr("SizeWarningNumber")) Then
                    ' The warning template is loaded into the shared clsWarningText before each
                    ' row. Substitution results are written back into its language properties, so
                    ' the load must come first for every row.
                    clsWarningText.Retrieve(dr("SizeWarningNumber"))
                    ' The English case does nothing, so English reports print the Warning column
                    ' exactly as retrieved.
                    Select Case report
                        Case "English"
                        Case "Spanish"
                            ' Placeholders Parm1 through Parm4 are replaced in order with the
                            ' row's parameter values. For example, a template "limit Parm1
                            ' exceeded" with Parm1 = "120" becomes "limit 120 exceeded".
                            clsWarningText.SpanishWarning = clsWarningText.SpanishWarning.Replace("Parm1", dr("Parm1"))
                            clsWarningText.SpanishWarning = clsWarningText.SpanishWarning.Replace("Parm2", dr("Parm2"))
                            clsWarningText.SpanishWarning = clsWarningText.SpanishWarning.Replace("Parm3", dr("Parm3"))
                            clsWarningText.SpanishWarning = clsWarningText.SpanishWarning.Replace("Parm4", dr("Parm4"))
                            dr("Warning") = clsWarningText.SpanishWarning
                        Case "Russian"
                            clsWarningText.RussianWarning = clsWarningText.RussianWarning.Replace("Parm1", dr("Parm1"))
                            clsWarningText.RussianWarning = clsWarningText.RussianWarning.Replace("Parm2", dr("Parm2"))
                            clsWarningText.RussianWarning = clsWarningText.RussianWarning.Replace("Parm3", dr("Parm3"))
                            clsWarningText.RussianWarning = clsWarningText.RussianWarning.Replace("Parm4", dr("Parm4"))
                            dr("Warning") = clsWarningText.RussianWarning
                        Case "Chinese"
                            clsWarningText.ChineseWarning = clsWarningText.ChineseWarning.Replace("Parm1", dr("Parm1"))
                            clsWarningText.ChineseWarning = clsWarningText.ChineseWarning.Replace("Parm2", dr("Parm2"))
                            clsWarningText.ChineseWarning = clsWarningText.ChineseWarning.Replace("Parm3", dr("Parm3"))
                            clsWarningText.ChineseWarning = clsWarningText.ChineseWarning.Replace("Parm4", dr("Parm4"))
                            dr("Warning") = clsWarningText.ChineseWarning
                    End Select
                End If
            Next
            ' The localized warning text stays in the rows after accepting the changes.
            dtWarnings.AcceptChanges()

            ' This loop repeats the same localization for the second sizing's warnings, which feed
            ' the "Warnings2" section.
            For Each dr As DataRow In dtWarnings2.Rows
                If Not IsDBNull(dr("SizeWarningNumber")) Then
                    clsWarningText.Retrieve(dr("SizeWarningNumber"))
                    Select Case report
                        Case "English"
                        Case "Spanish"
                            clsWarningText.SpanishWarning = clsWarningText.SpanishWarning.Replace("Parm1", dr("Parm1"))
                            clsWarningText.SpanishWarning = clsWarningText.SpanishWarning.Replace("Parm2", dr("Parm2"))
                            clsWarningText.SpanishWarning = clsWarningText.SpanishWarning.Replace("Parm3", dr("Parm3"))
                            clsWarningText.SpanishWarning = clsWarningText.SpanishWarning.Replace("Parm4", dr("Parm4"))
                            dr("Warning") = clsWarningText.SpanishWarning
                        Case "Russian"
                            clsWarningText.RussianWarning = clsWarningText.RussianWarning.Replace("Parm1", dr("Parm1"))
                            clsWarningText.RussianWarning = clsWarningText.RussianWarning.Replace("Parm2", dr("Parm2"))
                            clsWarningText.RussianWarning = clsWarningText.RussianWarning.Replace("Parm3", dr("Parm3"))
                            clsWarningText.RussianWarning = clsWarningText.RussianWarning.Replace("Parm4", dr("Parm4"))
                            dr("Warning") = clsWarningText.RussianWarning
                        Case "Chinese"
                            clsWarningText.ChineseWarning = clsWarningText.ChineseWarning.Replace("Parm1", dr("Parm1"))
                            clsWarningText.ChineseWarning = clsWarningText.ChineseWarning.Replace("Parm2", dr("Parm2"))
                            clsWarningText.ChineseWarning = clsWarningText.ChineseWarning.Replace("Parm3", dr("Parm3"))
                            clsWarningText.ChineseWarning = clsWarningText.ChineseWarning.Replace("Parm4", dr("Parm4"))
                            dr("Warning") = clsWarningText.ChineseWarning
                    End Select
                End If
            Next
            dtWarnings2.AcceptChanges()
            ' The report class is chosen from the stage first and the checked language second, so
            ' each stage has its own four language layouts.
            If clsSizing.Stage = 0 Then
                If EnglishToolStripMenuItem.Checked Then
                    crViewer = New SizingSpecSheet
                ElseIf SpanishToolStripMenuItem.Checked Then
                    crViewer = New SizingSpecSheetSpanish
                ElseIf RussianToolStripMenuItem.Checked Then
                    crViewer = New SizingSpecSheetRussian
                ElseIf ChineseToolStripMenuItem.Checked Then
                    crViewer = New SizingSpecSheetChinese
                End If
                ' Data is passed as name and table pairs for the report's sections. The unused
                ' fourth slot gets an empty name and Nothing, and "Preview" sets the output mode.
                Call CrystalReportsCode.GenerateCrystalReports(crViewer, "Sizing", dt, "SizingGases", dtGases, "Warnings", dtWarnings, "", Nothing, "Preview")
            Else
                If EnglishToolStripMenuItem.Checked Then
                    ' Two-stage layouts receive the "Sizing2Stage" table name and both warning
                    ' tables below.
                    crViewer = New SizingSpecSheet2Stage
                ElseIf SpanishToolStripMenuItem.Checked Then
                    crViewer = New SizingSpecSheet2StageSpanish
                ElseIf RussianToolStripMenuItem.Checked Then
                    crViewer = New SizingSpecSheet2StageRussian
                ElseIf ChineseToolStripMenuItem.Checked Then
                    crViewer = New SizingSpecSheet2StageChinese
                End If
                ' This call fills all four slots: the main table, gases, first-stage warnings, and
                ' second-stage warnings.
                Call CrystalReportsCode.GenerateCrystalReports(crViewer, "Sizing2Stage", dt, "SizingGases", dtGases, "Warnings", dtWarnings, "Warnings2", dtWarnings2, "Preview")
            End If
        Catch ex As Exception
            ' Any exception from the steps above is shown in a message box. A save already done
            ' earlier in the handler stays in place.
            MessageBox.Show("Error in generating report--" & ex.Message)
        End Try
    End Sub

#End Region


End Class
