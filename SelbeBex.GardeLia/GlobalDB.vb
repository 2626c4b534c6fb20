''' <summary>
''' The connection settings clsConnection sets and the db helper classes read, and the SQL literal
''' formatting the table classes call.
''' </summary>
Public Module GlobalDB
    Public gHost As String = ""
    Public gDatabase As String = ""
    Public gUsername As String = ""
    Public gPassword As String = ""
    Public gProvider As String = ""

    Public Function FixSql(ByVal theValue As Object, Optional ByVal DataType As String = "") As String
        Return New clsLocalDb().FixSql(theValue, DataType)
    End Function
End Module
