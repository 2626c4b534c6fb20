'-------------------------------------------------------------------------------------------
'
'   This common class house routines that will communicate with the database server using 
'   the native interfaces of the selected database (MS SQL Server). Specifically this
'   class will use the SqlClient and SqlTypes namespaces from the .NET Framework.
'
'   This class exposes a property named DatabaseTransaction that allows clients 
'   to share database transactions with objects that their needs are satisfied by the
'   GardeLia.DataObjects.clsDB class.
'
'-------------------------------------------------------------------------------------------

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes


''' <summary>
''' Runs SQL Server statements through one IDbConnection that the caller supplies or that is built
''' from the Host, Database, Username and Password settings, or else from the values
''' clsConnection.Connect stores. Every query method opens the connection through
''' OpenDatabaseConnection and closes it afterwards, unless a live DatabaseTransaction is set. To
''' share a transaction, call OpenDatabaseConnection, then CreateDatabaseTransaction, assign the
''' result to DatabaseTransaction, run the statements, and commit or roll back.
''' </summary>
Public Class clsDb

    '-------------------------
    '- Private member variables
    '-------------------------
    Private _Host As String = "DBHOST\ONCONTACT"
    Private _Database As String = "oncontact"
    Private _Username As String = "caregiver"
    Private _Password As String = "<DB_PASSWORD>"
    ''' <summary>
    ''' The matching property setter sets each flag, and a set flag makes CreateDatabaseConnection
    ''' use the field instead of gHost, gDatabase, gUsername or gPassword.
    ''' </summary>
    Private _HostSet, _DatabaseSet, _UsernameSet, _PasswordSet As Boolean

    ''' <summary>
    ''' SetDatabaseConnection or the Connection setter replaces this; otherwise
    ''' OpenDatabaseConnection or the Connection getter creates it on first use.
    ''' </summary>
    Private _Connection As IDbConnection
    Private _Transaction As IDbTransaction
    Private _AffectedRows As Integer
    Private _LastSqlStatement As String
    Private _Identity As Integer

    '-------------------------
    '- Public properties
    '-------------------------

    Public Sub SetDatabaseConnection(ByRef myConnection As IDbConnection)
        ' The connection is stored without being opened; the next query method opens it through
        ' OpenDatabaseConnection.
        _Connection = myConnection
    End Sub

    Public Sub SetDatabaseConnection(ByVal myConnectionString As String)

        _Connection = CreateDatabaseConnection(myConnectionString)

    End Sub

    ''' <summary>
    ''' Commands are built on _Connection together with this transaction, so it must belong to that
    ''' connection; ActiveTransaction decides whether it is still used.
    ''' </summary>
    Public Property DatabaseTransaction() As IDbTransaction
        Get
            Return _Transaction
        End Get
        Set(ByVal Value As IDbTransaction)
            _Transaction = Value
        End Set
    End Property

    '-------------------------
    '- Public member functions
    '-------------------------

    Public Function CreateDatabaseConnection(ByVal argConnectionString As String) As IDbConnection

        Return New SqlConnection(argConnectionString)

    End Function

    Public Function CreateDatabaseConnection() As IDbConnection

        Dim argConnectionString As String

        ' Each of Host, Database, Username and Password is used once set, otherwise its global.
        ' An empty user name selects Windows integrated login, and Nothing throws.
        Dim hostName As String = If(_HostSet, _Host, gHost)
        Dim databaseName As String = If(_DatabaseSet, _Database, gDatabase)
        Dim userName As String = If(_UsernameSet, _Username, gUsername)
        Dim userPassword As String = If(_PasswordSet, _Password, gPassword)
        ' With a user name the string carries User ID and password; with "" it asks for Windows
        ' integrated login instead.
        If userName.Length > 0 Then

            argConnectionString _
             = "Data Source=" & hostName & ";" _
               & "initial catalog=" & databaseName & ";" _
               & "User ID = " & userName & "; " _
               & "password = " & userPassword

        Else
            argConnectionString _
                 = "Data Source=" & hostName & ";" _
                   & "initial catalog=" & databaseName & ";" _
                   & "Trusted_Connection=YES"

        End If

        Return CreateDatabaseConnection(argConnectionString)

    End Function

    '-------------------------
    '-- CreateDatabaseAdapter
    '-------------------------
    Public Function CreateDataAdapter() As IDbDataAdapter

        Return New SqlDataAdapter()

    End Function

    '-------------------------
    '-- CreateDatabaseCommand
    '-------------------------
    Public Function CreateDatabaseCommand( _
     ByVal argSQLString As String, _
     ByRef argConnection As IDbConnection, _
     ByRef argTransaction As IDbTransaction) As Object

        ' Both arguments are cast to the SqlClient types, so any other IDbConnection or
        ' IDbTransaction implementation throws InvalidCastException.
        If argTransaction Is Nothing Then
            Return New SqlCommand(argSQLString, CType(argConnection, SqlClient.SqlConnection))
        Else
            Return New SqlCommand(argSQLString, CType(argConnection, SqlClient.SqlConnection), CType(argTransaction, SqlClient.SqlTransaction))
        End If

    End Function

    Public Function CreateDatabaseCommand( _
     ByVal argSQLString As String, _
     ByRef argConnection As IDbConnection) As IDbCommand

        ' Passes Nothing for the transaction, so this command runs outside DatabaseTransaction
        ' even when one is set.
        Return CreateDatabaseCommand(argSQLString, argConnection, Nothing)

    End Function

    '-------------------------
    '-- CreateDatabaseTransaction
    '-------------------------
    Public Function CreateDatabaseTransaction() As Object
        ' _Connection must already exist and be open, or BeginTransaction fails. ReadUncommitted
        ' lets reads in this transaction see rows that other sessions have not committed.
        Return _Connection.BeginTransaction(System.Data.IsolationLevel.ReadUncommitted)
    End Function

    '-------------------------
    '-- OpenDatabaseConnection
    '-------------------------
    Public Sub OpenDatabaseConnection()

        Try

            ' A new connection is opened at once. The State check below opens one that an earlier
            ' call closed or that was supplied unopened.
            If _Connection Is Nothing Then
                _Connection = CreateDatabaseConnection()
                _Connection.Open()
            End If

            If _Connection.State <> ConnectionState.Open Then
                _Connection.Open()
            End If

        Catch theException As Exception
            ' theException.ToString puts the original message and its stack trace into the new
            ' message.
            Throw New Exception("GardeLia.DataObjects.clsDB.OpenDatabaseConnection()" & vbCrLf & "Could not open database!" _
         & vbCrLf & theException.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' These three properties have no declared type, so they return Object.
    ''' </summary>
    Public ReadOnly Property Identity()
        Get
            Return _Identity
        End Get
    End Property


    Public ReadOnly Property AffectedRows()
        Get
            Return _AffectedRows
        End Get
    End Property

    Public ReadOnly Property LastSqlStatement()
        Get
            Return _LastSqlStatement
        End Get
    End Property

    Public WriteOnly Property Host() As String
        Set(ByVal Value As String)
            _Host = Value
            _HostSet = True
        End Set
    End Property

    Public WriteOnly Property Database() As String
        Set(ByVal Value As String)
            _Database = Value
            _DatabaseSet = True
        End Set
    End Property

    Public WriteOnly Property Username() As String
        Set(ByVal Value As String)
            _Username = Value
            _UsernameSet = True
        End Set
    End Property

    Public WriteOnly Property Password() As String
        Set(ByVal Value As String)
            _Password = Value
            _PasswordSet = True
        End Set
    End Property

    Public Property Connection() As IDbConnection
        Get
            ' Returns the stored _Connection, building an unopened one from the globals if none
            ' is set yet.
            If _Connection Is Nothing Then _Connection = CreateDatabaseConnection()
            Return _Connection
        End Get
        Set(ByVal Value As IDbConnection)

            _Connection = Value
            ' Only a Closed connection is opened; a connection in any other state is stored as it
            ' is.
            If _Connection.State = ConnectionState.Closed Then _Connection.Open()

        End Set
    End Property


    ''' <summary>
    ''' Rows are read inside the active transaction when there is one. AffectedRows becomes the
    ''' number of rows loaded.
    ''' </summary>
    Public Function CreateDT(ByVal SQLString As String) As DataTable

        Dim _da As New SqlDataAdapter
        Dim _dt As New DataTable()

        Try

            OpenDatabaseConnection()
            _da.SelectCommand = CType(CreateDatabaseCommand(SQLString, _Connection, ActiveTransaction()), SqlClient.SqlCommand)
            _da.Fill(_dt)

            _AffectedRows = _dt.Rows.Count()

            _LastSqlStatement = SQLString

            Return _dt

        Catch

            Throw New Exception(Err.Description)

        Finally

            ' The connection is closed after every call, including one supplied through
            ' SetDatabaseConnection, unless a transaction is in use.
            If ActiveTransaction() Is Nothing Then CloseConnection()

        End Try

    End Function

    ''' <summary>
    ''' Items must be SqlParameter objects. A SqlParameter can belong to only one command's
    ''' collection, so the same objects cannot be passed to a later call. The result is the
    ''' provider's count, or -1 when the statement reports none, as under SET NOCOUNT ON.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal SQLString As String, ByRef SQLParameters As ArrayList) As Long

        Try

            OpenDatabaseConnection()
            Dim _cmd As IDbCommand = CreateDatabaseCommand(SQLString, _Connection, ActiveTransaction())

            If Not SQLParameters Is Nothing Then

                Dim _param As SqlParameter
                For Each _param In SQLParameters

                    _cmd.Parameters.Add(_param)

                Next

            End If

            _AffectedRows = _cmd.ExecuteNonQuery()

            _LastSqlStatement = SQLString

            ' @@IDENTITY is the last identity in the session, including ones set by triggers. This
            ' only works because the connection is still open from the insert, and it is closed
            ' afterwards in Finally unless a transaction is in use.
            If SQLString.TrimStart().StartsWith("Insert", StringComparison.OrdinalIgnoreCase) Then _Identity = GetIdentity()

            ' After an insert, LastSqlStatement holds the identity query rather than SQLString,
            ' because GetIdentity overwrote it.
            Return _AffectedRows


        Catch

            '--Pass to Business Object
            Throw New Exception(Err.Description)

        Finally

            If ActiveTransaction() Is Nothing Then CloseConnection()

        End Try

    End Function

    Public Function ExecuteNonQuery(ByVal SQLString As String) As Long
        Return ExecuteNonQuery(SQLString, Nothing)
    End Function

    Private Function CloseConnection() As Boolean
        If _Connection.State <> ConnectionState.Closed Then _Connection.Close()
    End Function

    ''' <summary>
    ''' Once the transaction is committed or rolled back this returns Nothing, so the query methods
    ''' stop enlisting and close the connection again.
    ''' </summary>
    Private Function ActiveTransaction() As IDbTransaction
        ' A committed or rolled back transaction no longer has a connection.
        If _Transaction IsNot Nothing AndAlso _Transaction.Connection IsNot Nothing Then
            Return _Transaction
        End If
        Return Nothing
    End Function

    Public Function ExecuteScaler(ByVal SQLString As String) As Object

        Try

            OpenDatabaseConnection()
            Dim _conm As IDbCommand = CreateDatabaseCommand(SQLString, _Connection, ActiveTransaction())
            _LastSqlStatement = SQLString
            Dim theScaler As Object = _conm.ExecuteScalar
            Return theScaler

        Catch

            Throw New Exception(Err.Description)

        Finally

            ' When called from GetIdentity inside ExecuteNonQuery, this closes the connection
            ' first; CloseConnection in ExecuteNonQuery's Finally then finds it closed and does
            ' nothing.
            If ActiveTransaction() Is Nothing Then _Connection.Close()

        End Try

    End Function

    ''' <summary>
    ''' Every failure returns 0, including a DBNull result, since CInt of DBNull throws. An Identity
    ''' of 0 can therefore mean no identity or a failed lookup.
    ''' </summary>
    Public Function GetIdentity() As Integer
        Try
            _LastSqlStatement = "SELECT @@IDENTITY AS 'Identity'"
            Dim val As Object = ExecuteScaler(_LastSqlStatement)

            Return CInt(val)

        Catch
            Return 0

        End Try
    End Function

    '-------------------------
    '-- FixNull
    '-------------------------
    Public Function FixNull(ByVal TheValue As Object, Optional ByVal DataType As String = "") As Object
        '-- Check for dbnull and return an appropriate value for clients

        If IsDBNull(TheValue) = True Then

            ' DBNull.Value with no DataType resolves to "System.DBNull", which reaches Case Else,
            ' so the function returns Nothing; any unlisted type name does the same. Non-null
            ' values come back unchanged.
            If DataType = "" Then
                DataType = TheValue.GetType.ToString
            End If

            Select Case DataType

                Case "System.Int16", "System.Int32", "System.Int64", "System.Decimal", "System.Double"
                    Return 0

                Case "System.Boolean"
                    Return False

                Case "System.DateTime"
                    Return CDate("1900-01-01")

                Case "System.Char", "System.String", "String"
                    Return ""

                Case Else
                    'Nothing

            End Select

        Else
            Return TheValue
        End If

    End Function

    '-------------------------
    '-- FixSql
    '-------------------------
    Public Function FixSql(ByVal theValue As Object, Optional ByVal DataType As String = "") As String

        ' Works like clsCEDb.FixSql except that Booleans are quoted as '1' or '0', the bare name
        ' "String" is accepted, and unlisted types return Nothing rather than a quoted value.
        ' Without DataType, theValue must not be Nothing.
        If DataType = "" Then
            DataType = theValue.GetType.ToString
        End If

        '-- Format data for sql
        Select Case DataType

            Case "System.Int16"
                Return CStr(CShort(theValue))

            Case "System.Int32"
                Return CStr(CInt(theValue))

            Case "System.Int64"
                Return CStr(CLng(theValue))

            Case "System.Decimal"
                Return CDec(theValue).ToString(System.Globalization.CultureInfo.InvariantCulture)

            Case "System.Double"
                Return CDbl(theValue).ToString("R", System.Globalization.CultureInfo.InvariantCulture)

            Case "System.Boolean"
                If theValue = True Then
                    Return "'1'"
                Else
                    Return "'0'"
                End If

            Case "System.DateTime"
                ' The date FixNull puts in place of DBNull goes back to NULL; any other date
                ' becomes a quoted "yyyyMMdd HH:mm:ss" literal.
                If theValue = CDate("1900-01-01") Then
                    Return "NULL"
                Else
                    Return "'" & CDate(theValue).ToString("yyyyMMdd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'"
                End If

            Case "System.Char", "System.String", "String"
                If Len(theValue) = 0 Then
                    Return "''"
                Else
                    Return " '" & Replace(CStr(theValue), "'", "''") & "'"
                End If

            Case Else
                'Nothing


        End Select

    End Function

End Class
