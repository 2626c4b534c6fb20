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

    ''' <summary>A gas row on a sizing, with the gas table's properties.</summary>
    Public Sub AddGas(ByVal sizingID As Integer, ByVal name As String, ByVal amount As Single)
        Dim gas As New clstblGases
        gas.Retrieve(name)
        Dim row As New clstblSizingGases
        row.Create()
        row.SizingID = sizingID : row.ID = 99 : row.GasName = name : row.GasAmount = amount
        row.SpecificGravity = gas.SpecificGravity : row.KValue = gas.KValue : row.MolecularWeight = gas.MolecularWeight
        row.Save()
    End Sub
End Module
