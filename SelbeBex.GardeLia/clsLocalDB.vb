Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

''' <summary>
''' Helper for a SQL Server database. Every query method opens the shared connection if needed and
''' closes it again in its Finally block, unless a transaction is still active on it.
''' </summary>
Public Class clsLocalDb
    Private _Host As String = "DEVLAPTOP\MITATIX"
    Private _Database As String = "mitatix"
    Private _Username As String = "appuser"
    Private _Password As String = "<password>"
    Private _HostSet As Boolean
    Private _DatabaseSet As Boolean

    Private _Connection As IDbConnection
    Private _Transaction As IDbTransaction

    Private _AffectedRows As Integer
    Private _LastSqlStatement As String
    Private _Identity As Integer

    'This is for when we want to enlist in a global transaction passed from a calling routine.
    Public Sub SetDatabaseConnection(ByRef myConnection As IDbConnection)
        ' The caller's connection object is stored as is, so the Finally blocks below also close
        ' the caller's connection after each call, unless a DatabaseTransaction is still active.
        _Connection = myConnection
    End Sub

    Public Sub SetDatabaseConnection(ByVal myConnectionString As String)
        _Connection = CreateDatabaseConnection(myConnectionString)
    End Sub
    Public Property DatabaseTransaction As IDbTransaction
        Get
            Return _Transaction
        End Get
        Set(value As IDbTransaction)
            _Transaction = value
        End Set
    End Property
    Public Function CreateDatabaseConnection(ByVal argConnectionString As String) As IDbConnection
        'used to create a database connection.
        Return New SqlConnection(argConnectionString)
    End Function
    Public Function CreateDatabaseConnection() As IDbConnection
        ' This uses the Host and Database properties once set, otherwise the gHost and gDatabase globals.
        ' AttachDBFileName expects a database file path, and Integrated Security signs in with the
        ' current Windows account.
        Return CreateDatabaseConnection("Data Source=" & If(_HostSet, _Host, gHost) & ";AttachDBFileName=" & _
                                        If(_DatabaseSet, _Database, gDatabase) & ";Integrated Security=true;")
    End Function

    Public Function CreateDataAdapter() As IDbDataAdapter
        Return New SqlDataAdapter
    End Function
    Public Function CreateDatabaseCommand(ByVal argSQLString As String, ByRef argConnection As IDbConnection, _
                                          ByRef argTransaction As IDbTransaction) As Object
        If argTransaction Is Nothing Then
            ' The connection must be a SqlConnection (and the transaction a SqlTransaction), or
            ' the CType throws InvalidCastException.
            Return New SqlClient.SqlCommand(argSQLString, CType(argConnection, SqlClient.SqlConnection))
        Else
            Return New SqlClient.SqlCommand(argSQLString, CType(argConnection, SqlClient.SqlConnection), CType(argTransaction, SqlClient.SqlTransaction))
        End If

    End Function

    Public Function CreateDatabaseCommand(ByVal argSQLString As String, ByRef argConnection As IDbConnection) As IDbCommand
        Return CreateDatabaseCommand(argSQLString, argConnection, Nothing)
    End Function

    Public Function CreateDatabaseTransaction()
        ' _Connection must already be open. ReadUncommitted lets reads in this transaction see
        ' rows other transactions have not yet committed.
        Return _Connection.BeginTransaction(IsolationLevel.ReadUncommitted)
    End Function

    Public Sub OpenDatabaseConnection()
        Try
            If (_Connection Is Nothing) Then
                _Connection = CreateDatabaseConnection()
                _Connection.Open()
            End If
            ' This reopens an existing connection that an earlier call closed in its Finally
            ' block.
            If _Connection.State <> ConnectionState.Open Then
                _Connection.Open()
            End If
        Catch ex As Exception
            ' Only the text of the original exception is kept, inside the message; it is not
            ' attached as InnerException.
            Throw New Exception("GardeLia.DataObjects.clsDB.OpenDatabaseConnection()" & vbCrLf & _
                                  "Could not open database!" & vbCrLf & ex.ToString)
        End Try
    End Sub
    Public ReadOnly Property Identity
        Get
            Return _Identity
        End Get
    End Property
    Public ReadOnly Property AffectedRows
        Get
            Return _AffectedRows
        End Get
    End Property
    Public ReadOnly Property LastSqlStatement
        Get
            Return _LastSqlStatement
        End Get
    End Property
    Public WriteOnly Property Host As String
        Set(ByVal value As String)
            _Host = value
            _HostSet = True
        End Set
    End Property

    Public WriteOnly Property Database As String
        Set(ByVal value As String)
            _Database = value
            _DatabaseSet = True
        End Set
    End Property

    Public WriteOnly Property Username As String
        Set(ByVal value As String)
            _Username = value
        End Set
    End Property

    Public WriteOnly Property Password As String
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    Public Property Connection As IDbConnection
        Get
            ' Returns the stored _Connection; if none is stored, a new, unopened connection.
            If _Connection IsNot Nothing Then Return _Connection
            Return CreateDatabaseConnection()
        End Get
        Set(Connection As IDbConnection)
            _Connection = Connection
            ' Assigning Nothing throws here, because State is read before any check.
            If _Connection.State = ConnectionState.Closed Then
                _Connection.Open()
            End If
        End Set
    End Property


    Public Function CreateDT(ByVal SQLString As String) As DataTable
        'This sub is used to fill the ADO.NET dataset objects.

        Dim da As New SqlClient.SqlDataAdapter
        Dim dt As New DataTable

        Try
            '-------------------------------------------------------
            'need to test if the connection already exists (opened)
            '-------------------------------------------------------
            OpenDatabaseConnection()

            '---------------------------------------------------------------------------------------
            ' Wrap a CreateCommand function from the SQL library to isolate the driver dependencies
            ' so that this class is generic.
            '----------------------------------------------------------------------------------------
            da.SelectCommand = CType(CreateDatabaseCommand(SQLString, _Connection, ActiveTransaction()), SqlClient.SqlCommand)

            da.Fill(dt)
            ' For a select, AffectedRows holds the number of rows returned.
            _AffectedRows = dt.Rows.Count
            _LastSqlStatement = SQLString
            Return dt

        Catch
            Throw New Exception(Err.Description)

        Finally
            ' Closing is safe here because the filled DataTable no longer needs the connection.
            CloseConnection()
        End Try


    End Function

    Public Function ExecuteNonQuery(ByVal SQLString As String, ByRef SQLParameters As ArrayList) As Long
        Try

            'need to test if the connection already exists (opened)
            OpenDatabaseConnection()
            Dim cmd As IDbCommand = CreateDatabaseCommand(SQLString, _Connection, ActiveTransaction())

            '---------------------------------------------------------------------------------------
            ' Wrap a CreateCommand function from the SQL library to isolate the driver dependencies
            ' so that this class is generic.
            '----------------------------------------------------------------------------------------

            Dim p As SqlClient.SqlParameter
            If SQLParameters IsNot Nothing Then
                ' Every item must be a SqlParameter. A parameter can belong to only one command,
                ' so the same list cannot be passed to a second call.
                For Each p In SQLParameters
                    cmd.Parameters.Add(p)
                Next
            End If
            ' SqlCommand returns -1 for statements that are not INSERT, UPDATE or DELETE.
            _AffectedRows = cmd.ExecuteNonQuery
            _LastSqlStatement = SQLString
            If SQLString.TrimStart().StartsWith("Insert", StringComparison.OrdinalIgnoreCase) Then
                _Identity = GetIdentity()
            End If
            Return _AffectedRows
        Catch
            Throw New Exception(Err.Description)
        Finally
            CloseConnection()


        End Try
    End Function
    Public Function ExecuteNonQuery(ByVal SQLString As String) As Long
        Dim SQLParameters As ArrayList = Nothing
        Return ExecuteNonQuery(SQLString, SQLParameters)
    End Function
    Private Function CloseConnection() As Boolean
        If Not _Connection.State = ConnectionState.Closed AndAlso ActiveTransaction() Is Nothing Then
            _Connection.Close()
        End If
    End Function
    Private Function ActiveTransaction() As IDbTransaction
        ' A committed or rolled back transaction no longer has a connection.
        If _Transaction IsNot Nothing AndAlso _Transaction.Connection IsNot Nothing Then
            Return _Transaction
        End If
        Return Nothing
    End Function
    Public Function ExecuteScaler(ByVal SQLString As String)

        Try

            '----------------------------------------------------------------------------------------
            ' need to test if the connection already exists (opened)
            '-------------------------------------------------------------------------------
            OpenDatabaseConnection()

            Dim cmd As IDbCommand = CreateDatabaseCommand(SQLString, _Connection, ActiveTransaction())
            _LastSqlStatement = SQLString
            Dim value = cmd.ExecuteScalar()
            Return value
        Catch
            Throw New Exception(Err.Description)

        Finally
            CloseConnection()
        End Try

    End Function

    Public Function GetIdentity() As Integer
        'This returns the last value for the property in an insert statement, 
        'so let's say, we just inserted a tablename into the Region table as ID

        Try
            _LastSqlStatement = "SELECT @@IDENTITY AS 'Identity'"
            ' A DBNull or Nothing result fails the Integer cast and ends in the Catch, so 0 means
            ' either no identity or an error.
            Return CType(ExecuteScaler(_LastSqlStatement), Integer)
        Catch
            Return 0
        End Try
    End Function


    Public Function FixNull(ByVal TheValue As Object, Optional ByVal DataType As String = "") As Object
        'This sets the default value according to the datatype
        '   Numbers         = 0
        '   Boolean         = false
        '   Date            = #1900-1-1#
        '   String          = ""
        '   All others      = previous value
        If IsDBNull(TheValue) = True Then
            ' TheValue is DBNull here, so its type name is "System.DBNull". That matches no case
            ' below and the DBNull is returned unchanged, which means callers must pass DataType
            ' to get a default.
            If DataType = "" Then
                DataType = TheValue.GetType.ToString
            End If
            Select Case DataType
                ' A boxed Integer 0 is returned for every numeric type, not a value of the
                ' requested type.
                Case "System.Int16", "System.Int32", "System.Int64", "System.Decimal", "System.Double"
                    Return 0
                Case "System.Boolean"
                    Return False
                Case "System.DateTime"
                    ' 1900-01-01 is the marker FixSql turns back into NULL.
                    Dim DateVal As New DateTime(1900, 1, 1)
                    Return DateVal
                Case "System.Char", "System.String", "String"
                    Return ""
                Case Else
                    'pass through
                    Return TheValue
            End Select
        Else
            Return TheValue
        End If
    End Function
    Public Function FixSql(ByVal theValue As Object, Optional ByVal DataType As String = "") As String
        'This formats the value, so that it can be used in an sql statement.
        '   Remember to qualify according to the datatype:
        '   Numbers         = as is
        '   Boolean         = '0' or '1'
        '   Date            = NULL or 'theValue'
        '   Character       = " character replacement for embedded quotes)

        If DataType = "" Then DataType = theValue.GetType.ToString
        ' With no DataType, a Nothing value throws on GetType. A DBNull value becomes
        ' "System.DBNull" and falls through to Case Else.
        Select Case DataType
            Case "System.Int16", "System.Int32", "System.Int64", "System.Decimal", "System.Double"
                ' The conversion uses the invariant number format.
                Return Convert.ToString(theValue, System.Globalization.CultureInfo.InvariantCulture)
            Case "System.Boolean"
                ' SQL Server converts the quoted '1' or '0' to bit.
                If theValue = True Then
                    Return "'1'"
                Else
                    Return "'0'"
                End If
            Case "System.DateTime"
                Dim DateVal As New DateTime(1900, 1, 1)
                If theValue = DateVal Then
                    Return "NULL"
                Else
                    ' The date text uses the ISO 8601 format, independent of culture and server settings.
                    Return "'" & CDate(theValue).ToString("yyyy-MM-dd'T'HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture) & "'"
                End If
            Case "System.Char", "System.String", "String"
                If Len(theValue) = 0 Then Return "''"
                ' Embedded quotes are doubled, and the result starts with a space. Example: it's
                ' becomes " 'it''s'".
                Return " '" & Replace(CType(theValue, String), "'", "''") & "'"

            ' No value is returned for other types, so the result is Nothing.
            Case Else

        End Select
    End Function
End Class
