''' <summary>
''' Adds a lookup by the Name column, passed to the inherited RetrieveWhere.
''' </summary>
Public Class clstblParameter
  Inherits bsetblParameter
	
  Public Function RetrieveByName(ByVal argName As String) As Boolean

      Dim Where As String
      Where = "Name = " & GlobalDB.FixSql(argName, "")
      Return RetrieveWhere(Where)

  End Function

End Class
