''' <summary>
''' Queries and deletes the gas rows that belong to a sizing, keyed by SizingID and ordered within a
''' sizing by ID. Boolean lookups pass a WHERE text to the inherited RetrieveWhere, and DataTable
''' methods run SQL through the inherited RetrieveDTSQL. Some of those queries join tblGases for
''' formula and multiplier, or tblSizings and tblProposals for report header columns.
''' RetrieveTotalMolBySizing sums GasAmount for one sizing, and DeleteGasesBySizing removes its gas
''' rows through ExecuteSQL.
''' </summary>
Public Class clstblSizingGases
  Inherits bsetblSizingGases

  ''' <summary>
  ''' Wraps the id in a one-element array so both overloads share the IN-list builder.
  ''' </summary>
  Public Function RetrieveDTBySizing(ByVal argSizingID As Integer) As DataTable

      Dim temp(0) As Integer
      temp(0) = argSizingID
      Return RetrieveDTBySizing(temp)

  End Function
  ''' <summary>
  ''' argSizingID should hold at least one id. Each id is followed by ", " and the last two
  ''' characters are cut, so {4, 9} yields "IN ( 4, 9) ". An empty array trims the "( " itself and
  ''' gives "IN) ".
  ''' </summary>
  Public Function RetrieveDTBySizing(ByVal argSizingID() As Integer) As DataTable

      Dim sql As String
      sql = "select * from tblSizingGases where SizingID IN ( "
      Dim ID As Integer

      For Each ID In argSizingID
          sql = sql & ID & ", "
      Next
      sql = sql.Substring(0, sql.Length - 2)
      sql = sql & ") "

      Dim DT As DataTable = RetrieveDTSQL(sql)

      Return DT
  End Function

  Public Function RetrieveDTGridBySizing(ByVal argSizingID As Integer) As DataTable
      Dim sql As String
      ' The comma join on GasName keeps only sizing gases whose name also exists in tblGases, so
      ' any other gas is left out of the grid.
      sql = "select sizinggasesid, sizingid,ID, tblsizinggases.GasName, ChemicalFormula, tblsizinggases.GasAmount, tblsizinggases.MolecularWeight, tblsizinggases.SpecificGravity, tblsizinggases.Kvalue "
      sql = sql & " from tblSizingGases, tblGases "
      sql = sql & "where tblsizinggases.gasname = tblgases.gasname and SizingID = " & argSizingID
      sql = sql & " order by ID"
      Dim DT As DataTable = RetrieveDTSQL(sql)

      Return DT
  End Function

    ''' <summary>
    ''' Same report query as the single-id overload but over an IN list built with the same
    ''' trimming, giving one row per gas per listed sizing.
    ''' </summary>
    Public Function RetrieveDTGasReportBySizing(ByVal argSizingID() As Integer) As DataTable
        Dim sql As String
        sql = "select tblsizinggases.*, gasdescription, specgravity, tblsizings.kvalue, "
        sql = sql & " customername, username, destination, appl as Application, PurchaseReference, SerialNumber, tblproposals.Year, tblproposals.SalesOffice, tblproposals.ID, AlternateDescription "
        sql = sql & ", v1.SoftwareVersion"
        sql = sql & " from tblSizingGases, tblsizings, tblProposals, "
        ' The v1 subquery is cross joined, so its SoftwareVersion repeats on every row; with no
        ' SoftwareVersion parameter the whole result is empty, and with several the rows multiply.
        sql = sql & " (select Value as SoftwareVersion from tblParameter where Name = 'SoftwareVersion') as v1"
        sql = sql & " where tblproposals.proposalid = tblsizings.proposalid and tblsizinggases.sizingid = tblsizings.sizingid and tblsizinggases.SizingID IN ( "
        Dim ID As Integer
        For Each ID In argSizingID
            sql = sql & ID & ", "
        Next
        sql = sql.Substring(0, sql.Length - 2)
        sql = sql & ") "

        Dim DT As DataTable = RetrieveDTSQL(sql)

        Return DT
    End Function

    Public Function RetrieveDTGasReportBySizing(ByVal argSizingID As Integer) As DataTable
        Dim sql As String
        sql = "select tblsizinggases.*, gasdescription, specgravity, tblsizings.kvalue, "
        sql = sql & " customername, username, destination, appl as Application, PurchaseReference, SerialNumber, tblproposals.Year, tblproposals.SalesOffice, tblproposals.ID, AlternateDescription "
        sql = sql & ", v1.SoftwareVersion"
        sql = sql & " from tblSizingGases, tblsizings, tblProposals, "
        sql = sql & " (select Value as SoftwareVersion from tblParameter where Name = 'SoftwareVersion') as v1"
        sql = sql & " where tblproposals.proposalid = tblsizings.proposalid and tblsizinggases.sizingid = tblsizings.sizingid and tblsizinggases.SizingID = " & argSizingID
        Dim DT As DataTable = RetrieveDTSQL(sql)

        Return DT
    End Function

  ''' <summary>
  ''' The fixed name must equal GasName exactly as stored for a row to be found.
  ''' </summary>
  Public Function RetrieveSizingWaterVapor(ByVal argSizingID As Integer) As Boolean
      Dim Where As String
      Where = "SizingID = " & argSizingID
      Where = Where & " and GasName = " & GlobalDB.FixSql("Water Vapor", "")

      Return RetrieveWhere(Where)

  End Function

  Public Function RetrieveSizingHydrogen(ByVal argSizingID As Integer) As Boolean
      Dim Where As String
      Where = "SizingID = " & argSizingID
      Where = Where & " and GasName = " & GlobalDB.FixSql("Hydrogen", "")

      Return RetrieveWhere(Where)

  End Function

  Public Function RetrieveSizingByGas(ByVal argSizingID As Integer, ByVal argGasName As String) As Boolean
      Dim Where As String
      Where = "SizingID = " & argSizingID
      Where = Where & " and GasName = " & GlobalDB.FixSql(argGasName, "")

      Return RetrieveWhere(Where)

  End Function
  Public Function RetrieveGasBySizing(ByVal argSizingID As Integer) As Boolean
      Dim Where As String
      Where = "SizingID = " & argSizingID
      ' Descending order puts the gas with the largest GasAmount first in the result.
      Where = Where & " order by GasAmount desc"

      Return RetrieveWhere(Where)

  End Function

''' <summary>
''' SUM over no rows yields one NULL row, so both that case and an empty table give 0; amounts 0.6
''' and 0.4 give 1.0.
''' </summary>
Public Function RetrieveTotalMolBySizing(ByVal argSizingID As Integer) As Decimal
    Dim sql As String
    Dim DT As DataTable
    sql = "select sum(gasamount) from tblsizinggases Where SizingID = " & argSizingID
    DT = RetrieveDTSQL(sql)
    If DT.Rows.Count > 0 Then
      If IsDBNull(DT.Rows(0).Item(0)) Then
        Return 0D
      Else
        Return CDec(DT.Rows(0).Item(0))
      End If
    Else
      Return 0D
    End If
End Function
  ''' <summary>
  ''' Combines the sizing with the gas's ID within it to narrow the lookup to that sequence slot.
  ''' </summary>
  Public Function RetrieveGasBySizingSequence(ByVal argSizingID As Integer, ByVal argID As Integer) As Boolean
      Dim Where As String
      Where = "SizingID = " & argSizingID
      Where = Where & " and ID = " & argID

      Return RetrieveWhere(Where)

  End Function

  Public Function RetrieveAllGasBySizingSequence(ByVal argSizingID As Integer) As Boolean
      Dim Where As String
      Where = "SizingID = " & argSizingID
      Where = Where & " Order by ID"

      Return RetrieveWhere(Where)

  End Function

  Public Function DeleteGasesBySizing(ByVal argSizingID As Integer) As Integer
      Dim sql As String
      sql = "Delete from tblSizingGases where SizingID = " & argSizingID

      Return ExecuteSQL(sql)

  End Function

  ''' <summary>
  ''' Returns each gas amount paired with its Multiplier from tblGases; gases missing from tblGases
  ''' drop out of the join.
  ''' </summary>
  Public Function RetrieveDTGasesByLubeOil(ByVal argSizingID As Integer) As DataTable
      Dim sql As String
      sql = ""

      sql = "SELECT tblGases.[Multiplier], tblSizingGases.GasAmount from tblSizingGases, tblGases Where "
        sql = sql & " tblSizingGases.sizingID = " & argSizingID
        sql = sql & " and tblSizingGases.[GasName] = tblGases.[GasName] "

        Dim dt As DataTable = RetrieveDTSQL(sql)

        Return dt

    End Function

End Class
