''' <summary>
''' Reads and prunes the performance-curve points stored for a sizing in tblSizingPerformanceCurve.
''' Each row carries SizingID, an ID that separates curve sets, a sequence and a speed, and the
''' speed-ordered lookups fix ID at 0. Boolean methods pass a WHERE text with an ORDER BY appended
''' to the inherited RetrieveWhere, DataTable methods use RetrieveDTSQL, and deletes go through
''' ExecuteSQL. The report queries join the sizing, the proposal and a SoftwareVersion parameter so
''' that every point row carries those header fields.
''' </summary>
Public Class clstblSizingPerformanceCurve
    Inherits bsetblSizingPerformanceCurve
    ''' <summary>
    ''' Loads the points of one curve set in sequence order, unlike the speed-ordered overload that
    ''' follows.
    ''' </summary>
    Public Function RetrieveBySizing(ByVal argSizingID As Integer, ByVal argID As Integer) As Boolean
        Dim Where As String
        Where = "SizingID = " & argSizingID
        Where = Where & " and ID = " & argID
        Where = Where & " order by sequence"

        Return RetrieveWhere(Where)

    End Function

    ''' <summary>
    ''' Fixes ID at 0; argDescending only flips the speed order.
    ''' </summary>
    Public Function RetrieveBySizing(ByVal argSizingID As Integer, ByVal argDescending As Boolean) As Boolean
        Dim Where As String
        Where = "SizingID = " & argSizingID
        Where = Where & " and ID = 0"
        If argDescending Then
            Where = Where & " Order by Speed desc"
        Else
            Where = Where & " Order by Speed "
        End If

        Return RetrieveWhere(Where)

    End Function
  
  ''' <summary>
  ''' Walks from a sequence point toward one end. Descending keeps sequence at or below argSequence,
  ''' fastest first, and ascending keeps sequence at or above it, slowest first. With argSequence 10
  ''' and descending, the points with sequence &lt;= 10 come back ordered by Speed desc.
  ''' </summary>
  Public Function RetrieveBySizingSequence(ByVal argSizingID As Integer, ByVal argSequence As Int16, ByVal argDescending As Boolean) As Boolean
      Dim Where As String
      Where = "SizingID = " & argSizingID
      Where = Where & " and ID = 0"
      If argDescending Then
          Where = Where & " and sequence <= " & argSequence
      Else
          Where = Where & " and sequence >= " & argSequence
      End If
      If argDescending Then
          Where = Where & " Order by Speed desc"
      Else
          Where = Where & " Order by Speed "
      End If

      Return RetrieveWhere(Where)

  End Function

  ''' <summary>
  ''' Removes every point of one curve set for the sizing; other IDs are untouched.
  ''' </summary>
  Public Function DeleteBySizing(ByVal argSizingID As Integer, ByVal argID As Integer) As Integer
      Dim sql As String
      sql = "Delete from tblSizingPerformanceCurve Where SizingID = " & argSizingID
      sql = sql & " and ID = " & argID

      Return ExecuteSQL(sql)
  End Function

  ''' <summary>
  ''' Removes ID-0 Alternate points faster than argSpeed, but only those with sequence below 50.
  ''' With argSpeed 3600, a point at 4000 with sequence 12 is deleted and one at 4000 with sequence
  ''' 50 is kept.
  ''' </summary>
  Public Function DeleteBySizingExtraWarningPoints(ByVal argSizingID As Integer, ByVal argSpeed As Decimal) As Integer
        Dim sql As String
        sql = "Delete from tblSizingPerformanceCurve Where SizingID = " & argSizingID
        sql = sql & " and ID = 0"
        sql = sql & " and Alternate = 1"
        sql = sql & " and Speed > " & argSpeed
        sql = sql & " and sequence < 50"

        Return ExecuteSQL(sql)
    End Function

    ''' <summary>
    ''' Mirror of the high-side delete: ID-0 Alternate points slower than argSpeed go, except
    ''' sequence 0. With argSpeed 1200, a point at 900 with sequence 3 is deleted and one at 900
    ''' with sequence 0 is kept.
    ''' </summary>
    Public Function DeleteBySizingExtraLowWarningPoints(ByVal argSizingID As Integer, ByVal argSpeed As Decimal) As Integer
        Dim sql As String
        sql = "Delete from tblSizingPerformanceCurve Where SizingID = " & argSizingID
        sql = sql & " and ID = 0"
        sql = sql & " and Alternate = 1"
        sql = sql & " and Speed < " & argSpeed
        sql = sql & " and sequence > 0"

        Return ExecuteSQL(sql)
    End Function

    ''' <summary>
    ''' Returns one row per UOM with that unit's power and volume extremes, so a set that mixes
    ''' units gives several rows and an empty set gives none.
    ''' </summary>
    Public Function RetrieveDTMinMaxPowerVolume(ByVal argSizingID As Integer, ByVal argID As Integer) As DataTable
        Dim sql As String
        sql = "select min(power) as minp, max(power) as maxp, min(Volume) as minf, max(Volume) as maxf, UOM from tblSizingPerformanceCurve where SizingID = " & argSizingID & " and ID = " & argID & " Group by UOM"
        Dim DT As DataTable = RetrieveDTSQL(sql)


        Return DT
    End Function

    ''' <summary>
    ''' Widens each curve point with its sizing's inputs, aliased as P1, P2, SG, MW and T1, and with
    ''' its proposal's header. The T3 subquery is cross joined, so with no SoftwareVersion parameter
    ''' the result is empty.
    ''' </summary>
    Public Function RetrieveDTBySizing(ByVal argSizingID As Integer, ByVal argID As Integer) As DataTable
        Dim sql As String

        sql = "select tblsizingperformancecurve.*, customername, username, destination, appl as Application, PurchaseReference, SerialNumber, tblproposals.Year, tblproposals.SalesOffice, tblproposals.ID, S1.Alternate, S1.AlternateDescription, "
        sql = sql & " S1.model, S1.speed, portangle, inletpres as P1, S1.inletprestype, Dischgpres as P2, dischgprestype, SpecGravity as SG, molecularweight as MW, S1.KValue, InletTemp as T1, S1.PctSaturation, S1.InletPresUom, DischgPresUOM as DischgPresUOM, S1.InletTempUOM, S1.modelusage, S1.actinletvolume, S1.actinletvolumeuom, RequiredHP, RequiredHPUom, S1.CoolingWaterTemp, S1.CoolingWaterTempUOM, S1.Elevation, S1.ElevationUOM, S1.AtmPres, S1.AtmPresUOM,"
        sql = sql & " T3.SoftwareVersion"
        sql = sql & " from tblSizingPerformanceCurve, tblsizings as S1, tblproposals "
        sql = sql & " , (select Value as SoftwareVersion from tblParameter where Name = 'SoftwareVersion') as T3"
        sql = sql & " Where tblsizingperformancecurve.SizingID = " & argSizingID
        sql = sql & " and tblsizingperformancecurve.id = " & argID
        sql = sql & " and tblsizingperformancecurve.sizingid = S1.sizingid"
        sql = sql & " and S1.proposalid = tblproposals.proposalid"


        Dim DT As DataTable = RetrieveDTSQL(sql)


        Return DT
    End Function

    ''' <summary>
    ''' Two-stage variant of RetrieveDTBySizing. Inlet pressure, temperature and gas properties come
    ''' from s1, the given sizing, and discharge pressure comes from s2. Model, port angle and
    ''' RequiredHP combine both stages, so models A and B give "A - B".
    ''' </summary>
    Public Function RetrieveDTBySizing2Stage(ByVal argSizingID As Integer, ByVal argID As Integer) As DataTable
        Dim sql As String

        sql = "select tblsizingperformancecurve.*, customername, username, destination, appl as Application, PurchaseReference, SerialNumber, tblproposals.Year, tblproposals.SalesOffice, tblproposals.ID, s1.Alternate, s1.AlternateDescription, "
        sql = sql & " s1.model + ' - ' + s2.model as model, s1.speed, cast(s1.portangle as nvarchar(10)) + ' / ' + cast(s2.portangle as nvarchar(10)) as portangle, s1.inletpres as P1, s1.inletprestype as inletprestype, s2.Dischgpres as P2, s2.dischgprestype as DischgPresType, s1.SpecGravity as SG, s1.molecularweight as MW, s1.KValue, s1.InletTemp as T1, s1.PctSaturation, s1.InletPresUom as InletPresUom, s2.DischgPresUOM as DischgPresUOM, s1.InletTempUOM, s1.modelusage, s1.actinletvolume, s1.actinletvolumeuom, s1.RequiredHP + s2.RequiredHP as RequiredHP, s1.RequiredHPUom as RequiredHPUom, s1.CoolingWaterTemp, s1.CoolingWaterTempUOM, s1.Elevation, s1.ElevationUOM, s1.AtmPres, s1.AtmPresUOM as atmpresuom,"
        sql = sql & "  T3.SoftwareVersion"
        sql = sql & " from tblSizingPerformanceCurve, tblsizings as S1, tblproposals "
        sql = sql & " , tblsizings as s2"
        sql = sql & ", (select Value as SoftwareVersion from tblParameter where Name = 'SoftwareVersion') as T3"
        sql = sql & " Where tblsizingperformancecurve.SizingID = " & argSizingID
        sql = sql & " and tblsizingperformancecurve.id = " & argID
        sql = sql & " and tblsizingperformancecurve.sizingid = s1.sizingid"
        sql = sql & " and s1.proposalid = tblproposals.proposalid"
        ' Pairs the sizing with each sizing whose stage equals its SizingID; if there is none, no
        ' rows come back.
        sql = sql & " and s1.sizingid = s2.stage"


        Dim DT As DataTable = RetrieveDTSQL(sql)


        Return DT
    End Function


End Class
