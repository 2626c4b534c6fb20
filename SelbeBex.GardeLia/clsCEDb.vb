' Runs SQL against a SQL Server Compact database file through one SqlCeConnection that every
' method of an instance shares. The connection is created lazily by CreateConnection and opened,
' or reopened after an earlier close, at the start of each query method. CreateDT2 and
' ExecuteScaler close it when they finish. CreateRS leaves it open for the result set it returns.
' ExecuteNonQuery leaves it open except after an insert, because the identity lookup runs through
' ExecuteScaler and closes it. FixNull and FixSql convert between database nulls, client default
' values and SQL literal text.
Imports System.Data.SqlServerCe
Imports System.Data

Imports SelbeBex.Encryption

Public Class clsCEDb

    Private _Provider As String = ""
    Private _Host As String = ""
    Private _Database As String = ""
    Private _Username As String = ""
    Private _Password As String = ""

    Private _Connection As SqlCeConnection
    ''' <summary>
    ''' ExecuteNonQuery sets this to the provider's count and CreateDT2 to the number of rows
    ''' loaded; CreateRS and ExecuteScaler leave it unchanged.
    ''' </summary>
    Private _AffectedRows As Integer
    Private _LastSqlStatement As String
    ''' <summary>
    ''' Only changes after a statement that starts with Insert; otherwise it keeps the value from
    ''' the last insert.
    ''' </summary>
    Private _Identity As Integer

    Public ReadOnly Property Identity() As Long
        Get
            Return _Identity
        End Get
    End Property

    Public ReadOnly Property AffectedRows() As Long
        Get
            Return _AffectedRows
        End Get
    End Property

    Public ReadOnly Property LastSqlStatement() As String
        Get
            Return _LastSqlStatement
        End Get
    End Property

    Public WriteOnly Property Provider() As String
        Set(ByVal Value As String)
            _Provider = Value
        End Set
    End Property

    Public WriteOnly Property Host() As String
        Set(ByVal Value As String)
            _Host = Value
        End Set
    End Property

    Public WriteOnly Property Database() As String
        Set(ByVal Value As String)
            _Database = Value
        End Set
    End Property

    Public WriteOnly Property Username() As String
        Set(ByVal Value As String)
            _Username = Value
        End Set
    End Property

    Public WriteOnly Property Password() As String
        Set(ByVal Value As String)
            _Password = Value
        End Set
    End Property

    Public ReadOnly Property Connection() As SqlCeConnection
        Get
            Return _Connection
        End Get
    End Property

    ''' <summary>
    ''' Rows of the returned result set can be changed and saved back through it, and reading it
    ''' needs the connection open, so nothing here closes it. A later CreateDT2 or ExecuteScaler
    ''' call closes the shared connection.
    ''' </summary>
    Public Function CreateRS(ByVal SQLString As String) As SqlCeResultSet

        Try

            If _Connection Is Nothing Then
                CreateConnection()
                _Connection.Open()
            End If

            If _Connection.State <> ConnectionState.Open Then
                _Connection.Open()
            End If

            Dim cmd As SqlCeCommand
            cmd = New SqlCeCommand(SQLString, _Connection)

            Dim rs As SqlCeResultSet
            rs = cmd.ExecuteResultSet(ResultSetOptions.Updatable)

            _LastSqlStatement = SQLString

            Return rs

        Catch
            ' The caller gets a plain Exception that carries only the message text.
            ' LastSqlStatement still shows the previous statement, because it is only assigned
            ' after the command succeeds.
            Throw New Exception(Err.Description)
        Finally

        End Try

    End Function

    ''' <summary>
    ''' The DataTable holds its rows after the connection closes, so unlike CreateRS this closes in
    ''' Finally; a query matching nothing returns an empty table and sets AffectedRows to 0.
    ''' </summary>
    Public Function CreateDT2(ByVal SQLString As String) As DataTable

        Dim da As New SqlCeDataAdapter
        Dim dt As New DataTable()

        Try

            '-- Set defaults

            If _Connection Is Nothing Then
                CreateConnection()
                _Connection.Open()
            End If

            If _Connection.State <> ConnectionState.Open Then
                _Connection.Open()
            End If

            '-- Initialize to run command
            Dim cmd As SqlCeCommand

            cmd = New SqlCeCommand(SQLString, _Connection)
            da.SelectCommand = New SqlCeCommand(SQLString, _Connection)
            da.Fill(dt)
            _AffectedRows = dt.Rows.Count

            '-- Log sql command
            _LastSqlStatement = SQLString

            Return dt

        Catch
            Throw New Exception(Err.Description)
        Finally
            _Connection.Close()
        End Try

    End Function

    Private Sub CreateConnection()
        If _Connection Is Nothing Then
            ' The Database property once set, else gDatabase, is read only when the connection is
            ' first created. Later changes to it are not picked up by this instance.
            _Connection = New SqlCeConnection("Data Source=" & If(_Database.Length > 0, _Database, gDatabase) & ";Password='<DB_PASSWORD>'")
        End If
    End Sub

    ''' <summary>
    ''' Every item in SQLParameters must be a SqlCeParameter, since For Each casts each element;
    ''' Nothing means the statement has no parameters.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal SQLString As String, ByRef SQLParameters As ArrayList) As Long

        Try

            If _Connection Is Nothing Then
                CreateConnection()
                _Connection.Open()
            End If

            If _Connection.State <> ConnectionState.Open Then
                _Connection.Open()
            End If

            Dim cmd As New SqlCeCommand(SQLString, _Connection)

            If SQLParameters IsNot Nothing Then

                Dim param As SqlCeParameter
                For Each param In SQLParameters

                    cmd.Parameters.Add(param)

                Next

            End If

            _AffectedRows = cmd.ExecuteNonQuery()

            _LastSqlStatement = SQLString

            ' The check is case-insensitive and ignores leading whitespace, so "  insert into T
            ' ..." fetches the new identity. GetIdentity goes through ExecuteScaler, which closes
            ' the connection and replaces LastSqlStatement with the identity query.
            If SQLString.TrimStart().StartsWith("Insert", StringComparison.OrdinalIgnoreCase) Then
                _Identity = GetIdentity()
            Else
                'do nothing
            End If

            Return _AffectedRows

        Catch

            Throw New Exception(Err.Description)

        Finally

        End Try

    End Function

    Public Function ExecuteNonQuery(ByVal SQLString As String) As Long
        Return ExecuteNonQuery(SQLString, Nothing)
    End Function

    Private Function CloseConnection() As Boolean
        If _Connection.State <> ConnectionState.Closed Then _Connection.Close()
    End Function

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when no row comes back.
    ''' </summary>
    Public Function ExecuteScaler(ByVal SQLString As String) As Object
        Try

            '-- Set default connection
            If _Connection Is Nothing Then
                CreateConnection()
                _Connection.Open()
            End If

            If _Connection.State <> ConnectionState.Open Then
                _Connection.Open()
            End If

            '-- Initialize to run command
            Dim conm As New SqlCeCommand(SQLString, _Connection)
            _LastSqlStatement = SQLString

            Return conm.ExecuteScalar()

        Catch
            Throw New Exception(Err.Description)
        Finally
            _Connection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Runs on the connection the insert left open. A DBNull result, when no identity value exists,
    ''' becomes 0; any other failure is rethrown.
    ''' </summary>
    Private Function GetIdentity() As Integer
        Try
            _LastSqlStatement = "SELECT @@IDENTITY AS newid"
            Dim objIdentity As Object = ExecuteScaler(_LastSqlStatement)

            If IsDBNull(objIdentity) Then
                Return 0
            End If
            Return CInt(objIdentity)

        Catch
            Throw New Exception(Err.Description)
        End Try
    End Function

    ''' <summary>
    ''' DataType is a type name as GetType.ToString gives it: DBNull with "System.Int32" gives 0,
    ''' and with "System.String" gives "". A DBNull with an empty or unlisted DataType, and any
    ''' non-null value, is returned unchanged.
    ''' </summary>
    Public Function FixNull(ByVal TheValue As Object, Optional ByVal DataType As String = "") As Object
        '-- Check for dbnull and return an appropriate value for clients

        If IsDBNull(TheValue) = True Then

            Select Case DataType

                Case "System.Int16", "System.Int32", "System.Int64", "System.Decimal", "System.Double"
                    Return 0

                Case "System.Boolean"
                    Return False

                Case "System.DateTime"
                    ' FixSql turns this same date back into NULL, so a null read through FixNull
                    ' and written through FixSql stays NULL.
                    Return CDate("1900-01-01")

                Case "System.Char", "System.String"
                    Return ""

                Case Else
                    Return TheValue

            End Select

        Else
            Return TheValue
        End If

    End Function

    ''' <summary>
    ''' Without DataType, the runtime type of theValue picks the case, so theValue must not be
    ''' Nothing in that call.
    ''' </summary>
    Public Function FixSql(ByVal theValue As Object, Optional ByVal DataType As String = "") As String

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
                ' Invariant culture keeps "." as the decimal separator whatever the machine locale
                ' is, and "R" writes enough digits for the text to parse back to the same Double.
                Return CDbl(theValue).ToString("R", System.Globalization.CultureInfo.InvariantCulture)

            Case "System.Boolean"
                ' Booleans come out as the bare digits 1 or 0 here, while clsDb.FixSql quotes
                ' them.
                If theValue = True Then
                    Return "1"
                Else
                    Return "0"
                End If

            Case "System.DateTime"
                If theValue = CDate("1900-01-01") Then
                    Return "NULL"
                Else
                    Return "'" & CDate(theValue).ToString("yyyyMMdd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'"
                End If

            Case "System.Char", "System.String"
                If Len(theValue) = 0 Then
                    Return "''"
                Else
                    ' Each single quote is doubled and a space goes before the literal, so it's
                    ' becomes  'it''s'.
                    Return " '" & Replace(theValue, "'", "''") & "'"
                End If

            Case Else
                ' Other numeric types are written bare, so a Byte 7 becomes 7; everything else is
                ' quoted the way a string is.
                If IsNumeric(theValue) AndAlso Not TypeOf theValue Is String Then
                    Return CStr(theValue)
                End If
                Return " '" & Replace(CStr(theValue), "'", "''") & "'"

        End Select

    End Function

End Class
