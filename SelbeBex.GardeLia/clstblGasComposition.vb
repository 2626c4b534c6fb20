''' <summary>
''' Adds two gas-name queries: one passes a GasCompName equality to the inherited RetrieveWhere, the
''' other returns a table of the distinct GasCompName values in tblGasComposition.
''' </summary>
Public Class clstblGasComposition
  Inherits bsetblGasComposition

  Public Function RetrieveByGasName(ByVal argGasName As String) As Boolean
      Dim Where As String
      Where = "GasCompName = " & GlobalDB.FixSql(argGasName, "")
      Return RetrieveWhere(Where)
  End Function

  Public Function RetrieveDTDistinctGasNames() As DataTable
      Dim sql As String
      sql = "select distinct GasCompName from tblGasComposition "
      Dim DT As DataTable = RetrieveDTSQL(sql)

      Return DT
  End Function

End Class
