' Queries and deletes the warning rows recorded against sizings. Each method builds its SQL text
' from its arguments and passes it to the inherited RetrieveDTSql, ExecuteSQL or RetrieveWhere.
' The single-ID retrieval wraps its argument in a one-element array and calls the array overload,
' so both run the same query.
Partial Public Class clstblSizingWarnings
    Inherits bsetblSizingWarnings

    Public Function RetrieveDTSizingWarnings(ByVal argSizingID As Integer) As DataTable
        Dim ArraySizingID(0) As Integer
        ArraySizingID(0) = argSizingID
        Return RetrieveDTSizingWarnings(ArraySizingID)
    End Function

    Public Function RetrieveDTSizingWarnings(ByVal argSizingID() As Integer) As DataTable


        Dim sSQL As String
        sSQL = "Select * from tblSizingWarnings where sizingID in ("
        For Each id As Integer In argSizingID
            sSQL &= id & ", "
        Next
        ' Every id is followed by ", ", so the last two characters are cut off. For ids {3, 7},
        ' "in (3, 7, " becomes "in (3, 7" before ") order by warningnumber" closes the list.
        sSQL = sSQL.Substring(0, sSQL.Length - 2)
        sSQL &= ") "
        sSQL &= " order by warningnumber"

        Return RetrieveDTSql(sSQL)

    End Function

    Public Function DeleteWarningsBySizingID(ByVal argSizingID As Integer) As Integer
        Dim sSql As String = "Delete from tblSizingWarnings where SizingID = " & argSizingID
        Return ExecuteSQL(sSql)

    End Function

    Public Function RetrieveSizingWarningByName(ByVal argSizingID As Integer, _
        ByVal argWarning As String) _
        As Boolean

        Dim sWhere As String = "SizingID = " & argSizingID
        ' The text is wrapped in % on both sides and passed through FixSql before being appended.
        ' The LIKE therefore matches any warning that contains argWarning anywhere, not only an
        ' exact match.
        sWhere &= " And Warning like " & FixSql("%" & argWarning & "%", "")
        Return RetrieveWhere(sWhere)

    End Function

    Public Function RetrieveSizingWarningByFatal(ByVal argSizingID As Integer) _
        As Boolean

        Dim sWhere As String = "SizingID = " & argSizingID
        ' Any non-zero FatalWarning counts as fatal, not just 1.
        sWhere &= " And FatalWarning <> 0 "
        Return RetrieveWhere(sWhere)

    End Function

End Class
