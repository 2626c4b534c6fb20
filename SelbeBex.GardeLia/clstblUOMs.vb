' Lists every unit-of-measure row, sorted by description.
Partial Public Class clstblUOMs
    Inherits bsetblUOMs

    Public Function RetrieveDTByDescription() As DataTable
        Dim sSQL As String = "Select * from tblUoms order by description"
        Return RetrieveDTSql(sSQL)
    End Function

End Class
