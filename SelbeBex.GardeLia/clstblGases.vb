''' <summary>
''' Builds read-only queries over tblGases for a grid, a combo box and a search, each sorted by
''' GasName and returned as the table from the inherited RetrieveDTSQL. Rows with Hide set are
''' filtered out unless the admin argument is exactly "Yes".
''' </summary>
Public Class clstblGases
    Inherits bsetblGases


    Public Function RetreiveDTGasGrid() As DataTable
        Dim sql As String
        sql = "Select GasName,ChemicalFormula,LubeOilType, Multiplier from tblGases order by GasName"
        Dim DT As DataTable = RetrieveDTSQL(sql)


        Return DT
    End Function

    Public Function RetreiveDTForCombo(ByVal argAdmin As String) As DataTable

        Dim sql As String
        sql = "Select * from tblGases"
        ' Any value other than "Yes", including Nothing, counts as non-admin and adds the Hide
        ' filter.
        If argAdmin <> "Yes" Then
            sql = sql & " Where Hide = " & GlobalDB.FixSql(False, "")
        End If
        sql = sql & " order by GasName"
        Dim DT As DataTable = RetrieveDTSQL(sql)


        Return DT
    End Function

    Public Function RetreiveDTGasSearch(ByVal argName As String, ByVal argAdmin As String) As DataTable

        Dim sql As String
        sql = "Select GasName,[Synonym], Abbreviation, ChemicalFormula from tblGases "
        ' The same %argName% pattern is tested against four columns, so "CH4" matches a gas whose
        ' formula contains it even when its name does not.
        sql = sql & " where (gasname like " & GlobalDB.FixSql("%" & argName & "%", "")
        sql = sql & " OR [Synonym] like " & GlobalDB.FixSql("%" & argName & "%", "")
        sql = sql & " OR ChemicalFormula like " & GlobalDB.FixSql("%" & argName & "%", "")
        sql = sql & " OR Abbreviation like " & GlobalDB.FixSql("%" & argName & "%", "")
        sql = sql & ")"
        If argAdmin <> "Yes" Then
            sql = sql & " and Hide = " & GlobalDB.FixSql(False, "")
        End If
        sql = sql & "  order by GasName"
        Dim DT As DataTable = RetrieveDTSQL(sql)


        Return DT
    End Function

End Class
