''' <summary>
''' Adds model queries ordered by SelectionSequence. Two of them return tables through the inherited
''' RetrieveDTSQL, and two pass a WHERE text to the inherited RetrieveWhere. FindModel then scans
''' the loaded records for a model name. The non-admin paths exclude models with ResizeOnly set.
''' </summary>
Public Class clstblModels
  Inherits bsetblModels

  Public Function RetreiveDTBySequence() As DataTable

      Dim sql As String
      sql = "Select * from tblModels where ResizeOnly = " & GlobalDB.FixSql(False, "") & " order by SelectionSequence"
      Dim DT As DataTable = RetrieveDTSQL(sql)


      Return DT
  End Function

  Public Function RetreiveDTBySequenceAdmin() As DataTable

      Dim sql As String
      sql = "Select * from tblModels order by SelectionSequence"
      Dim DT As DataTable = RetrieveDTSQL(sql)


      Return DT
  End Function

  Public Function RetreiveBySelectSequence(ByVal argAdmin As String) As Boolean
      Dim Where As String
      Where = ""
      If argAdmin <> "Yes" Then
          Where = Where & " ResizeOnly = " & GlobalDB.FixSql(False, "") & " AND "
      End If
      ' The trailing 1=1 gives the optional ResizeOnly condition something to join with its AND,
      ' and the ORDER BY rides along in the WHERE text.
      Where = Where & " 1=1 order by SelectionSequence"

      Return RetrieveWhere(Where)
  End Function

    Public Function RetreiveModelsForSizing(ByVal argModelType As String, ByVal argMinSpeed As Integer, ByVal argMaxSpeed As Integer, ByVal argAdmin As String) As Boolean
        Dim Where As String
        Where = "ModelType = " & GlobalDB.FixSql(argModelType, "")
        ' The speed filter applies only when argMinSpeed is positive and keeps models whose range
        ' overlaps the request. For 1000 to 3000, a model with MinSpd 2500 and MaxSpd 5000 passes,
        ' since 2500 < 3000 and 5000 > 1000.
        If argMinSpeed > 0 Then
            Where = Where & " and MinSpd < " & argMaxSpeed
            Where = Where & " and MaxSpd > " & argMinSpeed
        End If
        If argAdmin <> "Yes" Then
            Where = Where & " AND resizeonly = " & GlobalDB.FixSql(False, "")
        End If
        Where = Where & " order by selectionsequence"

        Return RetrieveWhere(Where)
    End Function

    Public Function FindModel(ByVal argModel As String) As Boolean
        ' Rewinds first so the whole last result is searched, and stops on the first match without
        ' moving further.
        MoveFirst()
        While Not EOF
            If argModel = Model Then Return True
            MoveNext()
        End While
        Return False
    End Function

End Class
