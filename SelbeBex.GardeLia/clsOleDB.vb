Imports System.Data.OleDb
''' <summary>
''' Data retrieval and update component
''' </summary>
Public Class clsOleDb
    Private _Provider As String
    Private _Host As String
    Private _Database As String
    Private _Username As String
    Private _Password As String

    ''' <summary>
    ''' This one connection is shared by all calls and is created from the properties set, else the
    ''' globals, only when it is Nothing.
    ''' </summary>
    Private _Connection As OleDbConnection

    Private _AffectedRows As Integer
    Private _LastSqlStatement As String
    Private _Identity As Integer

    ''' <summary>
    ''' The Integer field is widened to Long on return.
    ''' </summary>
    Public ReadOnly Property Identity() As Long
        Get
            Return _Identity
        End Get
    End Property

    ''' <summary>
    ''' Contains the number of rows that were affected by the last operation
    ''' </summary>
    Public ReadOnly Property AffectedRows() As Long
        Get
            Return _AffectedRows
        End Get
    End Property

    ''' <summary>
    ''' Returns the most recent SQL statement executed
    ''' </summary>
    Public ReadOnly Property LastSqlStatement() As String
        Get
            Return _LastSqlStatement
        End Get
    End Property

    Public WriteOnly Property Provider() As String
        Set(ByVal value As String)
            _Provider = value
        End Set
    End Property

    Public WriteOnly Property Host() As String
        Set(ByVal value As String)
            _Host = value
        End Set
    End Property

    Public WriteOnly Property Database() As String
        Set(ByVal value As String)
            _Database = value
        End Set
    End Property

    Public WriteOnly Property Username() As String
        Set(ByVal value As String)
            _Username = value
        End Set
    End Property

    Public WriteOnly Property Password() As String
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    Public Function CreateRDR(ByVal SQLString As String) As OleDbDataReader

        'need to test if the connection already exists (opened)
        Try
            If _Connection Is Nothing Then
                CreateConnection()
                _Connection.Open()
            End If
            If _Connection.State <> ConnectionState.Open Then _Connection.Open()
            Dim cmd As New System.Data.OleDb.OleDbCommand(SQLString, _Connection)
            ' CloseConnection ties the connection to the reader. The caller must close the reader,
            ' which also closes the connection, before making another call on this object.
            Dim rdr As OleDbDataReader = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            _LastSqlStatement = SQLString

            Return rdr
        Catch
            ' No reader owns the connection on failure, so it is closed here.
            If _Connection IsNot Nothing Then _Connection.Close()
            Throw New Exception(Err.Description)
        End Try

    End Function

    Public Function CreateDT(ByVal SQLString As String) As DataTable

        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        Try

            'need to test if the connection already exists (opened)
            If _Connection Is Nothing Then
                CreateConnection()
                _Connection.Open()
            End If
            If _Connection.State <> ConnectionState.Open Then _Connection.Open()

            da.SelectCommand = New System.Data.OleDb.OleDbCommand(SQLString, _Connection)
            da.Fill(dt)
            _AffectedRows = dt.Rows.Count
            _LastSqlStatement = SQLString

            Return dt

        Catch
            Throw New Exception(Err.Description)
        Finally
            _Connection.Close()
        End Try


    End Function

    Private Sub CreateConnection()
        ' A connection that already exists is never replaced, even if the globals change.
        If _Connection Is Nothing Then
            ' Each property that has been set is used in place of its global.
            Dim providerName As String = If(_Provider, GlobalDB.gProvider)
            Dim hostName As String = If(_Host, gHost)
            Dim databaseName As String = If(_Database, gDatabase)
            Dim userName As String = If(_Username, gUsername)
            Dim userPassword As String = If(_Password, gPassword)
            ' The provider must not be Nothing. When it is empty, the string names SQL Server's OLE DB
            ' provider, host, catalog and credentials. Otherwise the database is used as the Data
            ' Source for the given provider.
            If providerName.Length = 0 Then
                _Connection = New OleDb.OleDbConnection("Provider=SQLOLEDB;Data Source=" & hostName & ";initial catalog=" & _
                                                        databaseName & ";User ID = " & userName & _
                                                        "; password = " & userPassword)
            Else
                'need to test if the connection already exists (opened)
                _Connection = New OleDb.OleDbConnection("Provider=" & providerName & _
                                                        ";Data Source=" & databaseName)
            End If
        End If
    End Sub

    Public Function ExecuteNonQuery(ByVal SQLString As String, ByRef SQLParameters As ArrayList) As Long

        Try
            If _Connection Is Nothing Then
                CreateConnection()
                _Connection.Open()
            End If
            If _Connection.State <> ConnectionState.Open Then _Connection.Open()
            Dim cmd As New OleDb.OleDbCommand(SQLString, _Connection)

            Dim p As OleDb.OleDbParameter
            If SQLParameters IsNot Nothing Then
                ' Every item must be an OleDbParameter. OleDb binds parameters by position, so the
                ' list order must match the placeholder order in SQLString.
                For Each p In SQLParameters
                    cmd.Parameters.Add(p)
                Next
            End If
            _AffectedRows = cmd.ExecuteNonQuery
            _LastSqlStatement = SQLString
            ' For inserts the connection is left open so that the @@IDENTITY query runs on the
            ' same connection. ExecuteScaler closes it afterwards.
            If SQLString.TrimStart().StartsWith("Insert", StringComparison.OrdinalIgnoreCase) Then
                _Identity = GetIdentity()
            Else
                CloseConnection()
            End If
            Return _AffectedRows
        Catch
            If _Connection IsNot Nothing Then _Connection.Close()
            Throw New Exception(Err.Description)

        End Try
    End Function

    Public Function ExecuteNonQuery(ByVal SQLString As String) As Long

        Dim SQLParameters As ArrayList = Nothing
        Return ExecuteNonQuery(SQLString, SQLParameters)


    End Function
    Private Function CloseConnection() As Boolean
        If Not _Connection.State = ConnectionState.Closed Then
            _Connection.Close()
        End If
    End Function
    Public Function ExecuteScaler(ByVal SQLString As String) As Object

        Try

            'need to test if the connection already exists (opened)
            If _Connection Is Nothing Then
                CreateConnection()
                _Connection.Open()
            End If
            If _Connection.State <> ConnectionState.Open Then _Connection.Open()
            Dim cmd As New OleDb.OleDbCommand(SQLString, _Connection)
            _LastSqlStatement = SQLString
            ' Returns Nothing when there are no rows, and DBNull when the first column is null.
            Return cmd.ExecuteScalar()

        Catch
            Throw New Exception(Err.Description)

        Finally
            _Connection.Close()
        End Try

    End Function

    Private Function GetIdentity() As Integer
        'This returns the last value for the property in an insert statement, 
        'so let's say, we just inserted a tablename into the Region table as ID

        Try
            _LastSqlStatement = "SELECT @@IDENTITY AS 'Identity'"
            ' A DBNull result fails the cast and is rethrown. ExecuteNonQuery then reports an
            ' error even though the insert has already run.
            Return CType(ExecuteScaler(_LastSqlStatement), Integer)

        Catch
            Throw New Exception(Err.Description)
        End Try
    End Function

    Public Function FixNull(ByVal TheValue As Object, Optional ByVal DataType As String = "") As Object

        If IsDBNull(TheValue) = True Then
            'This sets the default value according to the datatype
            '   Numbers         = 0
            '   Boolean         = false
            '   Date            = #1900-1-1#
            '   String          = ""
            '   All others      = previous value
            Select Case DataType
                Case "System.Int16", "System.Int32", "System.Int64", "System.Decimal", "System.Double"
                    Return 0
                Case "System.Boolean"
                    Return False
                Case "System.DateTime"
                    Dim DateVal As New DateTime(1900, 1, 1)
                    Return DateVal
                Case "System.Char", "System.String"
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
        '   Boolean         = 1 or 0
        '   Date            = NULL or #value#
        '   Character       = " character replacement for embedded quotes)
        'All others pass through as is with no qualification.

        If DataType = "" Then DataType = theValue.GetType.ToString
        Select Case DataType
            Case "System.Int16", "System.Int32", "System.Int64", "System.Decimal", "System.Double"
                Return Convert.ToString(theValue, System.Globalization.CultureInfo.InvariantCulture)
            Case "System.Boolean"
                ' Unlike the quoted form in clsLocalDb, 1 and 0 are written unquoted.
                If theValue = True Then Return "1" Else Return "0"
            Case "System.DateTime"
                If theValue = New DateTime(1900, 1, 1) Then
                    Return "NULL"
                Else
                    ' # delimiters are the Jet/Access date literal form. The text between them
                    ' is written month first, independent of the current culture.
                    Return "#" & CDate(theValue).ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#"
                End If
            Case "System.Char", "System.String"
                If Len(theValue) = 0 Then Return "''"
                Return " '" & Replace(CType(theValue, String), "'", "''") & "'"
            Case Else
                ' Other types are written unquoted, so only values whose text is already valid SQL
                ' should reach here.
                Return CType(theValue, String)
        End Select
    End Function


End Class
