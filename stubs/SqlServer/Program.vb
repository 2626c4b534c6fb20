' Stand-in for SQL Server: a small server on a loopback TCP port that speaks the TDS protocol
' System.Data.SqlClient uses (TDS 7.x) and hands every statement to SQLite (Mono.Data.Sqlite),
' one SQLite connection per client connection. The database file is the one the client names
' (AttachDBFileName, else initial catalog); a missing one is created from the schema script.
'
' Command line: mono SqlServerStandIn.exe <port> <schema-and-seed.sql>
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Friend SchemaScript As String

    Function Main(ByVal args() As String) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: mono SqlServerStandIn.exe <port> <schema-and-seed.sql>")
            Return 2
        End If
        SchemaScript = Path.GetFullPath(args(1))
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & args(0))
        Do
            Dim s As New Session(listener.AcceptTcpClient())
            Dim t As New Thread(AddressOf s.Run)
            t.IsBackground = True
            t.Start()
        Loop
    End Function
End Module
