' Reads, copies, exports, imports and deletes sizing rows, where each row is one stage of an
' alternate within a proposal. A first stage has a Stage of 1 or less. A second stage stores its
' first stage's SizingID in Stage, and the grid, the two-stage reports and the import all pair
' stages by that link. SQL is built as text from the arguments and handed to the inherited
' RetrieveDTSql, RetrieveWhere or ExecuteSQL. Import reads back exactly the XML that Export
' writes, including its table names.
Partial Public Class clstblSizings
    Inherits bsetblSizings

    Public Function CopySizing(ByVal argFromProposalID As Integer, ByVal argToProposalID As Integer) _
                                                As Integer

        Dim sSQL As String = ""
        Dim dt As DataTable
        Dim iRows As Integer = 0

        ' The source rows are read first; each one then drives a separate INSERT ... SELECT that
        ' copies that single row under the target proposal.
        sSQL = "Select * from tblSizings where ProposalID = " & argFromProposalID
        dt = RetrieveDTSql(sSQL)


        For Each dr As DataRow In dt.Rows
            ' SizingID is not in the column list, so each copy gets its own key rather than the
            ' source row's. All other listed columns are copied across unchanged.
            sSQL = "INSERT INTO tblSizings ( ProposalID, Year, [Sales Office], ID, Alternate, Stage, Volume, [Volume UOM], [Inlet Temp], [Inlet Temp UOM], [Cooling Water Temp], [Cooling Water Temp UOM], [Inlet Pres], [Inlet Pres UOM], [Inlet Pres Type], [Dischg Pres], [Dischg Pres UOM], [Dischg Pres Type], [Gas Description], [Spec Gravity], KValue, [Wet Gas], PctSaturation, Elevation, [Elevation UOM], [Atm Pres], [Atm Pres UOM], [Drive Type], [Sheave Diameter], [Belt Drive Side], [Hub Width], [Sheave to End Distance], Model, [Model Locked], Speed, [Speed Locked], [Port Angle], [Port Angle Locked], [Model Type], [Pres Ratio], [Act Inlet Volume], [Act Inlet Volume UOM], [Required HP], [Required HP UOM], [Discharge Temp], [Discharge Temp UOM], [Jacket Heat], [Jacket Heat UOM], [Cooling Water], [Cooling Water UOM], [Warning Msg], [Blade Stress], [Blade Tangential Force], [Rotor Stress], [Shaft Stress], [Bearing Life], EAP, PAC, PABHP, AIRACFM, AIRBHP, PVFS, PV, [Volume Adjustment] ) "
            ' The target ProposalID is placed as a literal in the first select position, replacing
            ' the source row's proposal.
            sSQL &= "SELECT " & argToProposalID & ", Year, SalesOffice , ID, "
            sSQL &= "Alternate, Stage, Volume, [Volume UOM], [Inlet Temp], [Inlet Temp UOM], [Cooling Water Temp], [Cooling Water Temp UOM], [Inlet Pres], [Inlet Pres UOM], [Inlet Pres Type], [Dischg Pres], [Dischg Pres UOM], [Dischg Pres Type], "
            sSQL &= "[Gas Description], [Spec Gravity], KValue, [Wet Gas], PctSaturation, Elevation, [Elevation UOM], [Atm Pres], [Atm Pres UOM], [Drive Type], [Sheave Diameter], [Belt Drive Side], [Hub Width], [Sheave to End Distance], Model, [Model Locked], Speed, [Speed Locked], "
            sSQL &= "[Port Angle], [Port Angle Locked], [Model Type], [Pres Ratio], [Act Inlet Volume], [Act Inlet Volume UOM], [Required HP], [Required HP UOM], [Discharge Temp], [Discharge Temp UOM], [Jacket Heat], [Jacket Heat UOM], [Cooling Water], [Cooling Water UOM], [Warning Msg], [Blade Stress], "
            sSQL &= "[Blade Tangential Force], [Rotor Stress], [Shaft Stress], [Bearing Life], EAP, PAC, PABHP, AIRACFM, AIRBHP, PVFS, PV, [Volume Adjustment] "
            sSQL &= "FROM tblSizings "
            sSQL &= "Where "
            sSQL &= "SizingID = " & dr("SizingID")
            ' The function returns the sum of ExecuteSQL's results over every source row, and 0
            ' when the source proposal has no sizings.
            iRows += ExecuteSQL(sSQL)
        Next

        Return iRows

    End Function

    Public Function RetrieveDTSizingsByProposal(ByVal argProposalID As Integer) As DataTable
        Dim sSQL As String = "Select * from tblSizings where ProposalID = " & argProposalID
        sSQL &= " order by alternate, stage"
        Return RetrieveDTSql(sSQL)
    End Function

    Public Function RetrieveDTSizingsByProposalGrid(ByVal argProposalID As Integer) As DataTable
        ' This query takes only first-stage rows. Stages turns Stage 0 into 1 and Stage 1 into 2.
        ' Model2 starts as an empty string and is filled below for alternates that have a second
        ' stage.
        Dim sSQL As String = "Select SizingID, Alternate, AlternateDescription, stage + 1 as Stages, Model, '' as Model2 from tblSizings where ProposalID = " & argProposalID
        sSQL &= " and stage <= 1"
        sSQL &= " order by alternate "
        Dim dt1 As DataTable = RetrieveDTSql(sSQL)

        Dim pk(0) As DataColumn
        ' Column 0 is SizingID, so it becomes the key used by Rows.Find below.
        pk(0) = dt1.Columns(0)
        dt1.PrimaryKey = pk

        sSQL = "Select SizingID, Alternate, AlternateDescription, stage, Model from tblSizings where ProposalID = " & argProposalID
        sSQL &= " and stage > 1"
        sSQL &= " order by alternate "
        Dim dt2 As DataTable = RetrieveDTSql(sSQL)

        Dim findRow As DataRow

        For Each dr As DataRow In dt2.Rows
            ' A second-stage row's Stage holds its first stage's SizingID, so it finds the
            ' matching grid row. For example, a row with Stage 42 and Model "X" sets Model2 to "X"
            ' on the grid row whose SizingID is 42. Second-stage rows with no match are ignored.
            findRow = dt1.Rows.Find(dr("Stage"))
            If findRow IsNot Nothing Then
                findRow("Model2") = dr("Model")
            End If
            ' Accepting changes after each edit means the returned table carries no pending
            ' modifications from the Model2 fill-in.
            dt1.AcceptChanges()
        Next

        Return dt1

    End Function

    Public Function RetrieveSizingsByProposal(ByVal argProposalID As Integer) As Boolean
        Dim sWhere As String = "ProposalID = " & argProposalID
        Return RetrieveWhere(sWhere)
    End Function

    Public Function RetrieveAlternateCount(ByVal argProposalID As Integer) As Integer
        Dim sSQL As String = "Select alternate from tblSizings where ProposalID = " & argProposalID
        ' This counts only first-stage rows, so an alternate that has a second stage is still
        ' counted once.
        sSQL &= " and Stage <= 1"

        Dim dt As DataTable = RetrieveDTSql(sSQL)
        Return dt.Rows.Count

    End Function

    Public Function RetrieveNewAlternate(ByVal argProposalID As Integer) As Integer
        Dim sSQL As String = "Select alternate from tblSizings where ProposalID = " & argProposalID
        sSQL &= " order by Alternate desc"
        Dim dt As DataTable = RetrieveDTSql(sSQL)
        If dt.Rows.Count = 0 Then
            Return 1
        Else
            ' The first row holds the highest alternate because of the descending sort. For
            ' alternates 1, 2 and 4 this returns 5; a proposal with no sizings returns 1.
            Return dt.Rows(0).Item(0) + 1
        End If
    End Function

    Public Function RetrieveNextAlternate(ByVal argProposalID As Integer, ByVal argAlternate As Integer) As Boolean
        Dim sWhere As String = "ProposalID = " & argProposalID
        sWhere &= " and alternate > " & argAlternate
        ' The ORDER BY travels inside the where text, so the nearest higher alternate is listed
        ' first.
        sWhere &= " order by Alternate "
        Return RetrieveWhere(sWhere)
    End Function

    Public Function RetrievePrevAlternate(ByVal argProposalID As Integer, ByVal argAlternate As Integer) As Boolean
        Dim sWhere As String = "ProposalID = " & argProposalID
        sWhere &= " and alternate < " & argAlternate
        ' The descending order puts the nearest lower alternate first.
        sWhere &= " order by Alternate desc "
        Return RetrieveWhere(sWhere)
    End Function

    Public Function RetrieveDTByAlternate(ByVal argProposalID As Integer, ByVal argAlternate As Integer) As DataTable
        Dim sSQL As String = "Select * from tblSizings Where ProposalID = " & argProposalID
        sSQL &= " and Alternate = " & argAlternate
        sSQL &= " ORDER By Stage"
        Return RetrieveDTSql(sSQL)
    End Function

    Public Function RetrieveByAlternate(ByVal argProposalID As Integer, ByVal argAlternate As Integer) As Boolean
        Dim sWhere As String = "ProposalID = " & argProposalID
        sWhere &= " and Alternate = " & argAlternate
        sWhere &= " ORDER By Stage"
        Return RetrieveWhere(sWhere)
    End Function

    Public Function Retrieve2ndStage(ByVal argSizingID As Integer) As Boolean
        ' The argument is a first stage's SizingID. Matching it against Stage selects the second
        ' stage that points back at it.
        Dim sWhere As String = "Stage = " & argSizingID
        Return RetrieveWhere(sWhere)
    End Function

    ' retrieve the datatable for sizing report
    Public Function RetrieveDTSizingReport(ByVal argSizingID() As Integer) As DataTable

        Dim sSQL As String = "select tblsizings.*, customername, username, destination, appl as Application, PurchaseReference, SerialNumber,"
        ' Each correlated subquery picks one gas amount by name for the current sizing, giving
        ' null when that gas was not entered.
        sSQL &= " T1.GasAnalysisEntered, T2.WaterVaporEntered, (select GasAmount from tblSizingGases where tblSizingGases.SizingID = tblSizings.SizingID and tblSizingGases.GasName = 'Hydrogen') as HydrogenValue, "
        sSQL &= " (select GasAmount from tblSizingGases where tblSizingGases.SizingID = tblSizings.SizingID and tblSizingGases.GasName = 'Hydrogen Sulfide') as HydrogenSulfideValue, "
        sSQL &= " (select GasAmount from tblSizingGases where tblSizingGases.SizingID = tblSizings.SizingID and tblSizingGases.GasName = 'Carbon Dioxide') as CarbonDioxideValue, "
        sSQL &= " (select GasAmount from tblSizingGases where tblSizingGases.SizingID = tblSizings.SizingID and tblSizingGases.GasName = 'Water Vapor') as WaterVaporValue, "
        sSQL &= " tblproposals.Year, tblproposals.SalesOffice, tblproposals.ID"
        sSQL &= ", NumberOfFeeds, FRNumberofFeeds"
        sSQL &= ", T3.SoftwareVersion"
        sSQL &= "  from tblproposals inner join tblsizings on tblproposals.proposalid = tblsizings.proposalid "
        sSQL &= " inner join tblModels on tblsizings.model = tblmodels.model"
        ' The joined subquery holds the SoftwareVersion parameter row, and ON 1=1 attaches it to
        ' every result row.
        sSQL &= " inner join  (select Value as SoftwareVersion from tblParameter where Name = 'SoftwareVersion') as T3 ON 1=1"
        ' T1 and T2 are left joins. A sizing with no gas rows still appears, with null counts
        ' instead of being dropped.
        sSQL &= " left join (select sizingid, count(*) as GasAnalysisEntered from tblsizinggases group by sizingid) as T1 on tblsizings.sizingid = t1.sizingid "
        sSQL &= " left join (select sizingid, count(*) as WaterVaporEntered from tblsizinggases where GasName = 'Water Vapor' group by sizingid) as T2 on tblsizings.sizingid = t2.sizingid "
        sSQL &= " Where tblsizings.SizingID in ( "
        For Each id As Integer In argSizingID
            sSQL &= id & ", "
        Next
        ' The list is trimmed and closed in the same way as in the warnings query.
        sSQL = sSQL.Substring(0, sSQL.Length - 2)
        sSQL &= ") "

        Return RetrieveDTSql(sSQL)

    End Function

    ' retrieve the datatable for sizing 2stage report
    Public Function RetrieveDTSizing2StageReport(ByVal argSizingID() As Integer) As DataTable

        Dim sSQL As String

        sSQL = "select Stage1.*, Stage2.*, customername, username, destination, appl as Application, PurchaseReference, SerialNumber, " & _
                " T1.GasAnalysisEntered , T2.WaterVaporEntered, tblproposals.Year, tblproposals.SalesOffice, tblproposals.ID"

        sSQL &= ", m1.numberoffeeds, m1. frnumberoffeeds, m2.numberoffeeds, m2.frnumberoffeeds "
        sSQL &= ", T3.SoftwareVersion, "
        sSQL &= " (select GasAmount from tblSizingGases where tblSizingGases.SizingID = Stage1.SizingID and tblSizingGases.GasName = 'Hydrogen') as HydrogenValue, "
        sSQL &= " (select GasAmount from tblSizingGases where tblSizingGases.SizingID = Stage1.SizingID and tblSizingGases.GasName = 'Hydrogen Sulfide') as HydrogenSulfideValue, "
        sSQL &= " (select GasAmount from tblSizingGases where tblSizingGases.SizingID = Stage1.SizingID and tblSizingGases.GasName = 'Carbon Dioxide') as CarbonDioxideValue, "
        sSQL &= " (select GasAmount from tblSizingGases where tblSizingGases.SizingID = Stage1.SizingID and tblSizingGases.GasName = 'Water Vapor') as WaterVaporValue, "
        sSQL &= " tblproposals.Year, tblproposals.SalesOffice, tblproposals.ID"
        sSQL &= " from tblproposals inner join tblsizings as Stage1 on tblproposals.proposalid = Stage1.proposalid "
        ' Stage2 is the row whose Stage holds Stage1's SizingID, so only first stages that have a
        ' second stage produce rows.
        sSQL &= " inner join tblSizings as Stage2 on Stage1.sizingid = Stage2.Stage "
        sSQL &= " inner join tblModels as M1 on Stage1.Model = M1.Model"
        sSQL &= " inner join tblModels as M2 on Stage2.Model = M2.Model "
        sSQL &= " inner join  (select Value as SoftwareVersion from tblParameter where Name = 'SoftwareVersion') as T3 on 1=1"
        ' The gas counts and gas amounts all come from the first stage only.
        sSQL &= " left join (select sizingid, count(*) as GasAnalysisEntered from tblsizinggases group by sizingid) as T1 on Stage1.sizingid = T1.sizingid "
        sSQL &= " left join (select sizingid, count(*) as WaterVaporEntered from tblsizinggases where GasName = 'Water Vapor' group by sizingid) as T2 on Stage1.sizingid = T2.sizingid "
        sSQL &= " Where Stage1.SizingID in ( "
        For Each id As Integer In argSizingID
            sSQL &= id & ", "
        Next
        sSQL = sSQL.Substring(0, sSQL.Length - 2)
        sSQL &= ") "

        Return RetrieveDTSql(sSQL)

    End Function

    ' retrieve the datatable for sizing lube report
    Public Function RetrieveDTSizingLubeReport(ByVal argSizingID As Integer) As DataTable

        Dim sSQL As String
        ' The comma joins with WHERE conditions act as inner joins. The sizing must have a
        ' matching proposal, model and lube oil type to return any row.
        sSQL = "select tblsizings.*, customername, username, destination, appl as Application, PurchaseReference, SerialNumber, tblproposals.Year, tblproposals.SalesOffice, tblproposals.ID, NumberOfFeeds, FRNumberOfFeeds, tbllubeoils.Description, tbllubeoils.suggestedbrands from tblsizings, tblproposals, tblModels, tblLubeOils "
        sSQL &= " Where tblsizings.SizingID = " & argSizingID
        sSQL &= " and tblsizings.proposalid = tblproposals.proposalid"
        sSQL &= " and tblsizings.model = tblmodels.model"
        sSQL &= " and tblsizings.oiltype = tbllubeoils.oiltype"

        Return RetrieveDTSql(sSQL)

    End Function

    ' retrieve the datatable for sizing lube 2 stage report
    Public Function RetrieveDTSizingLubeReport2Stage(ByVal argSizingID As Integer) As DataTable

        Dim sSQL As String
        sSQL = "select tblsizings.*, customername, username, destination, appl as Application, PurchaseReference, SerialNumber, tblproposals.Year, tblproposals.SalesOffice, tblproposals.ID, tblmodels.NumberOfFeeds, tblmodels.FRNumberOfFeeds, tbllubeoils.Description, tbllubeoils.suggestedbrands, t2.*, t3.NumberOfFeeds, t3.FRNumberOfFeeds from tblsizings, tblproposals, tblModels, tblLubeOils, tblsizings as t2, tblmodels as t3 "
        sSQL &= " Where tblsizings.SizingID = " & argSizingID
        sSQL &= " and tblsizings.proposalid = tblproposals.proposalid"
        sSQL &= " and tblsizings.model = tblmodels.model"
        sSQL &= " and tblsizings.oiltype = tbllubeoils.oiltype"
        ' t2 is the second stage linked back to this sizing, and t3 is that second stage's model
        ' row.
        sSQL &= " and tblsizings.sizingid = t2.stage"
        sSQL &= " and t2.model = t3.model"

        Return RetrieveDTSql(sSQL)

    End Function

    ' retrieve the datatable for sizing detail report
    Public Function RetrieveDTSizingDetailReport(ByVal argSizingID As Integer) As DataTable

        ' This returns the sizing with its proposal's Year, SalesOffice and ID, and is empty when
        ' the proposal row is missing.
        Dim sSQL As String = "Select tblsizings.*, tblproposals.Year, tblproposals.SalesOffice, tblproposals.ID  from tblSizings, tblproposals Where tblproposals.proposalid = tblsizings.proposalid and SizingID = " & argSizingID
        Return RetrieveDTSql(sSQL)

    End Function


    ' retrieve the datatable for sizing torque curve report
    Public Function RetrieveDTSizingTorqueCurveReport(ByVal argSizingID As Integer) As DataTable

        ' This query is identical to the detail report's query.
        Dim sSQL As String = "Select tblsizings.*, tblproposals.Year, tblproposals.SalesOffice, tblproposals.ID  from tblSizings, tblproposals Where tblproposals.proposalid = tblsizings.proposalid and SizingID = " & argSizingID
        Return RetrieveDTSql(sSQL)

    End Function

    ' retrieve the datatable for sizing 2stage detail report
    Public Function RetrieveDTSizingDetail2StageReport(ByVal argSizingID As Integer) As DataTable

        Dim sSQL As String
        sSQL = "Select t1.year, t1.salesoffice, t1.id, t1.alternate, t1.eap, t1.pac, t1.pabhp, t1.airacfm, t1.airbhp, t1.pvfs, t1.pv, t1.volumeadjustment, t1.bladestress, t1. bladetangentialforce, t1.rotorstress, t1.shaftstress, t1.bearinglife, t1.bearinglife2"
        sSQL &= ", t2.eap, t2.pac, t2.pabhp, t2.airacfm, t2.airbhp, t2.pvfs, t2.pv, t2.volumeadjustment, t2.bladestress, t2. bladetangentialforce, t2.rotorstress, t2.shaftstress, t2.bearinglife, t2.bearinglife2 "
        sSQL &= ", tblproposals.Year, tblproposals.SalesOffice, tblproposals.ID"

        sSQL &= " from tblSizings as t1, tblsizings as t2, tblproposals Where t1.SizingID = " & argSizingID
        ' The first stage comes from the argument; t2 is its second stage, and both must belong to
        ' the same proposal.
        sSQL &= " and t2.stage = t1.sizingid"
        sSQL &= " and tblproposals.proposalid = t1.proposalid and tblproposals.proposalid = t2.proposalid"

        Return RetrieveDTSql(sSQL)

    End Function

    Public Function Export(ByVal argXMLPath As String) As Boolean
        Try
            Dim o_clstblSizingGases As New clstblSizingGases
            Dim ds As New DataSet
            Dim dt As DataTable


            ' ProposalID, Alternate and SizingID are the current record's properties, so a sizing
            ' must be loaded before exporting. All stages of that alternate are written.
            dt = RetrieveDTByAlternate(ProposalID, Alternate)
            dt.TableName = "Sizing"
            ds.Tables.Add(dt)

            ' Only the gases of the current SizingID are exported.
            dt = o_clstblSizingGases.RetrieveDTBySizing(SizingID)
            dt.TableName = "SizingGases"
            ds.Tables.Add(dt)

            ' The schema is written with the data so the columns keep their types when Import
            ' reads the file back.
            ds.WriteXml(argXMLPath, XmlWriteMode.WriteSchema)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Import(ByVal argXMLPath As String) As Boolean
        Dim adp As New SqlClient.SqlDataAdapter
        Dim ds As New DataSet

        Dim sSQL As String = "Select * from tblSizing Where 1=0"

        ' Reads back what Export wrote: its stages become a new alternate of the loaded record's
        ' proposal, under that record's keys, and its gases go to the new first stage. The loaded
        ' record itself is left as it is. Any exception gives False and no rethrow.
        Try
            Dim o_clstblSizings As New clstblSizings
            Dim o_clstblSizingGases As New clstblSizingGases
            ' The new alternate number is computed once, so every imported stage shares it.
            Dim iAlternate As Integer = RetrieveNewAlternate(ProposalID)
            Dim iFirstStageID As Integer = 0

            ds.ReadXml(argXMLPath)

            ' Rows come in stage order, so the first stage is saved before a second stage that
            ' points at its SizingID.
            For Each dr As DataRow In ds.Tables("Sizing").Rows
                o_clstblSizings.Create()
                For Each dc As DataColumn In dr.Table.Columns
                    ' Each non-null column is assigned to the property of the same name through
                    ' CallByName. A column with no such property raises an exception, and Import
                    ' then returns False. SizingID is skipped so the exported key is not reused.
                    If dc.ColumnName <> "SizingID" AndAlso Not IsDBNull(dr(dc)) Then CallByName(o_clstblSizings, dc.ColumnName, CallType.Let, dr(dc))
                Next
                o_clstblSizings.ProposalID = ProposalID
                o_clstblSizings.Year = Year
                o_clstblSizings.SalesOffice = SalesOffice
                o_clstblSizings.ID = ID
                o_clstblSizings.Alternate = iAlternate
                ' An exported second stage still points at the old first stage's SizingID, so it
                ' is relinked. For example, if the old first stage was 42 and the new one saves as
                ' 90, Stage 42 becomes 90.
                If o_clstblSizings.Stage > 1 Then o_clstblSizings.Stage = iFirstStageID
                o_clstblSizings.Save()
                ' Only the first saved row sets this value, and it is read back after Save.
                If iFirstStageID = 0 Then iFirstStageID = o_clstblSizings.SizingID
            Next

            For Each dr As DataRow In ds.Tables("SizingGases").Rows
                o_clstblSizingGases.Create()
                For Each dc As DataColumn In dr.Table.Columns
                    If dc.ColumnName <> "SizingGasesID" AndAlso Not IsDBNull(dr(dc)) Then CallByName(o_clstblSizingGases, dc.ColumnName, CallType.Let, dr(dc))
                Next
                ' Every imported gas is attached to the new first stage; this is 0 if the file had
                ' no Sizing rows.
                o_clstblSizingGases.SizingID = iFirstStageID
                o_clstblSizingGases.Year = Year
                o_clstblSizingGases.SalesOffice = SalesOffice
                o_clstblSizingGases.Alternate = iAlternate
                o_clstblSizingGases.Save()
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function DeleteByAlternate(ByVal argProposalID As Integer, ByVal argAlternate As Integer) As Integer
        ' This deletes every stage of the alternate in one statement and returns ExecuteSQL's
        ' result.
        Dim sSQL As String = "Delete from tblSizings where ProposalID = " & argProposalID
        sSQL &= " and Alternate = " & argAlternate
        Return ExecuteSQL(sSQL)
    End Function

End Class
