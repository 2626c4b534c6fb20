''' <summary>
''' Adds proposal queries: a filtered grid and a single-proposal table through the inherited
''' RetrieveDTSQL, and a duplicate check on year, sales office and id through RetrieveWhere.
''' </summary>
Public Class clstblProposals
  Inherits bsetblProposals

  Public Function RetrieveDTGrid(ByVal argFilters As String) As DataTable

      Dim sql As String
      sql = "Select * from tblProposals"
      ' argFilters must be a non-empty condition, since WHERE is always emitted before it.
      sql = sql & " Where " & argFilters
      sql = sql & " order by year, salesoffice, id"
      Dim DT As DataTable = RetrieveDTSQL(sql)

      Return DT
  End Function

  Public Function RetrieveDTByProposal(ByVal argProposalID As Integer) As DataTable

      Dim sql As String
      sql = "Select * from tblProposals"
      sql = sql & " Where ProposalID = " & argProposalID
      Dim DT As DataTable = RetrieveDTSQL(sql)


      Return DT
  End Function

  Public Function RetrieveDuplicate(ByVal argYear As Integer, ByVal argType As String, ByVal argID As Integer) As Boolean

      Dim Where As String
      ' argType is matched against the salesoffice column.
      Where = "Year = " & argYear & " and salesoffice = " & GlobalDB.FixSql(argType, "") & " and id = " & argID

        Return RetrieveWhere(Where)
    End Function

End Class
