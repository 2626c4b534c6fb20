' Stand-in for SQL Server Compact (System.Data.SqlServerCe), which is not served here.
' Only the members clsCEDb calls; each hands on to SQLite through Mono.Data.Sqlite, so
' clsCEDb runs against a SQLite database file.
Imports System.Data
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Enum ResultSetOptions
        None = 0
        Updatable = 2
    End Enum

    Public Class SqlCeConnection
        Friend ReadOnly Inner As SqliteConnection

        ' The Password part of a Compact connection string has no meaning to SQLite and is left out.
        Public Sub New(ByVal connectionString As String)
            Dim parts = connectionString.Split(";"c).Where(Function(p) Not p.Trim.StartsWith("Password", StringComparison.OrdinalIgnoreCase))
            Inner = New SqliteConnection(String.Join(";", parts))
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class SqlCeParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New(ByVal parameterName As String, ByVal value As Object)
            Me.ParameterName = parameterName
            Me.Value = value
        End Sub
    End Class

    Public Class SqlCeParameterCollection
        Private ReadOnly _Command As SqliteCommand

        Friend Sub New(ByVal command As SqliteCommand)
            _Command = command
        End Sub

        Public Sub Add(ByVal parameter As SqlCeParameter)
            _Command.Parameters.Add(New SqliteParameter(parameter.ParameterName, parameter.Value))
        End Sub
    End Class

    Public Class SqlCeCommand
        Friend ReadOnly Inner As SqliteCommand

        ' @@IDENTITY is SQLite's last_insert_rowid() on the same connection.
        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            Inner = New SqliteCommand(Regex.Replace(commandText, "@@IDENTITY", "last_insert_rowid()", RegexOptions.IgnoreCase), connection.Inner)
            Parameters = New SqlCeParameterCollection(Inner)
        End Sub

        Public ReadOnly Property Parameters As SqlCeParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return Inner.ExecuteScalar()
        End Function

        Public Function ExecuteResultSet(ByVal options As ResultSetOptions) As SqlCeResultSet
            Return New SqlCeResultSet(Inner.ExecuteReader())
        End Function
    End Class

    ' The rows of a query, read forward from the open connection.
    Public Class SqlCeResultSet
        Private ReadOnly _Reader As IDataReader

        Friend Sub New(ByVal reader As IDataReader)
            _Reader = reader
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Public Property SelectCommand As SqlCeCommand

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return New SqliteDataAdapter(SelectCommand.Inner).Fill(dataTable)
        End Function
    End Class

End Namespace
