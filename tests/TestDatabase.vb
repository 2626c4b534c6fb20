''' <summary>
''' Points the library at a fresh database on the SQL Server stand-in that test.sh starts
''' (port SQLSERVER_PORT, default 14330); the stand-in creates it from the program's schema and seed.
''' </summary>
Public Module TestDatabase
    Public ReadOnly Property Server As String
        Get
            Return "127.0.0.1," & If(Environment.GetEnvironmentVariable("SQLSERVER_PORT"), "14330")
        End Get
    End Property

    Public Function UseNewDatabase() As String
        Dim name As String = "test-" & Guid.NewGuid.ToString("N") & ".db"
        Call New clsConnection().Connect(Server, name, "", "")
        Return name
    End Function
End Module
