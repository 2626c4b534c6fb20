' Stand-in for SQL Server: one client connection. Reads TDS messages (PRELOGIN, LOGIN7, SQL
' batch, RPC sp_executesql, transaction manager request, attention) and answers with TDS tokens;
' the statements themselves run in SQLite (see Translator.vb for the T-SQL that is mapped).
' No TLS (PRELOGIN says encryption is not supported) and no sign-in check: the SSPI (NTLM) token
' or SQL login in LOGIN7 is taken as given.
Imports System.Globalization
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Friend Class Session
    Private Const DONE_MORE As Integer = &H1, DONE_ERROR As Integer = &H2
    Private Const DONE_COUNT As Integer = &H10, DONE_ATTN As Integer = &H20
    Private Const TOK_DONE As Integer = &HFD, TOK_DONEPROC As Integer = &HFE, TOK_DONEINPROC As Integer = &HFF
    Private Shared ReadOnly CreateLock As New Object
    ' SQL_Latin1_General_CP1_CI_AS: LCID 1033, ignore case/kana/width, sort id 52.
    Friend Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    Private ReadOnly _client As TcpClient
    Private ReadOnly _stream As NetworkStream
    Private _db As SqliteConnection
    Private _out As New TdsWriter
    Private _packetSize As Integer = 4096
    Private _packetId As Integer
    Private _tranId As Long

    Public Sub New(ByVal client As TcpClient)
        _client = client
        _stream = client.GetStream()
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Integer, status As Integer
                Dim msg = ReadMessage(type, status)
                If msg Is Nothing Then Exit Do
                ' A pooled connection taken again: SQL Server rolls back what the last user left open.
                If (status And &H8) <> 0 AndAlso _db IsNot Nothing Then
                    Try
                        Exec(_db, "ROLLBACK")
                    Catch
                    End Try
                End If
                Select Case type
                    Case 18 : PreLogin()
                    Case 16 : Login(msg)
                    Case 1 : Batch(msg)
                    Case 3 : Rpc(msg)
                    Case 14 : TransactionRequest(msg)
                    ' Each request is answered in full before the next message is read, so an
                    ' attention finds nothing to cancel here and only gets its acknowledging DONE,
                    ' while SQL Server stops the batch it is running.
                    Case 6
                        WriteDone(TOK_DONE, DONE_ATTN, 0, 0)
                        Flush()
                    Case Else
                        WriteError(50000, 16, "TDS message type " & type & " is not supported by the SQL Server stand-in.")
                        WriteDone(TOK_DONE, DONE_ERROR, 0, 0)
                        Flush()
                End Select
            Loop
        Catch ex As IOException
        Catch ex As ObjectDisposedException
        Catch ex As Exception
            Console.Error.WriteLine("stand-in: session ended: " & ex.ToString)
        Finally
            If _db IsNot Nothing Then _db.Close()
            _client.Close()
        End Try
    End Sub

    '---------------------------------------------------------------- packets

    Private Function ReadMessage(ByRef type As Integer, ByRef status As Integer) As Byte()
        Dim body As New MemoryStream
        Dim header(7) As Byte
        status = 0
        Do
            If Not ReadFull(header, 8) Then Return Nothing
            type = header(0)
            status = status Or header(1)
            Dim length As Integer = (CInt(header(2)) << 8) Or header(3)
            If length > 8 Then
                Dim data(length - 9) As Byte
                If Not ReadFull(data, length - 8) Then Return Nothing
                body.Write(data, 0, data.Length)
            End If
            If (header(1) And 1) <> 0 Then Exit Do
        Loop
        Return body.ToArray
    End Function

    Private Function ReadFull(ByVal buffer As Byte(), ByVal count As Integer) As Boolean
        Dim got As Integer = 0
        While got < count
            Dim n = _stream.Read(buffer, got, count - got)
            If n <= 0 Then Return False
            got += n
        End While
        Return True
    End Function

    ' Sends the tokens written so far as one tabular-result message, split into packets.
    Private Sub Flush()
        Dim data = _out.ToArray
        _out = New TdsWriter
        Dim pos As Integer = 0
        Do
            Dim n = Math.Min(_packetSize - 8, data.Length - pos)
            Dim last = pos + n >= data.Length
            Dim pkt(n + 7) As Byte
            ' Bytes 4 and 5, which SQL Server fills with the session id, stay zero here, and so
            ' does the window byte.
            pkt(0) = 4
            pkt(1) = If(last, 1, 0)
            pkt(2) = (n + 8) >> 8
            pkt(3) = (n + 8) And &HFF
            pkt(6) = _packetId And &HFF
            Array.Copy(data, pos, pkt, 8, n)
            _stream.Write(pkt, 0, pkt.Length)
            _packetId += 1
            pos += n
            If last Then Exit Do
        Loop
    End Sub

    ' TDS 7.2+ requests start with ALL_HEADERS (total length first, itself included).
    Private Shared Function SkipHeaders(ByVal msg As Byte()) As Integer
        If msg.Length < 4 Then Return 0
        Dim total = BitConverter.ToUInt32(msg, 0)
        If total >= 4 AndAlso total <= msg.Length Then Return CInt(total)
        Return 0
    End Function

    '---------------------------------------------------------------- tokens

    Private Sub Token(ByVal type As Integer, ByVal body As TdsWriter)
        Dim b = body.ToArray
        _out.B(type)
        _out.U16(b.Length)
        _out.Bytes(b)
    End Sub

    Private Sub EnvChange(ByVal type As Integer, ByVal newValue As String, ByVal oldValue As String)
        Dim b As New TdsWriter
        b.B(type)
        b.BVar(newValue)
        b.BVar(oldValue)
        Token(&HE3, b)
    End Sub

    ' Transaction descriptor changes: 8 = begin (new value), 9 = commit, 10 = rollback (old value).
    Private Sub EnvTran(ByVal type As Integer)
        Dim b As New TdsWriter
        b.B(type)
        If type = 8 Then b.B(8) : b.I64(_tranId)
        b.B(0)
        If type <> 8 Then b.B(8) : b.I64(_tranId)
        Token(&HE3, b)
    End Sub

    Private Sub WriteDone(ByVal token As Integer, ByVal status As Integer, ByVal curCmd As Integer, ByVal count As Long)
        _out.B(token)
        _out.U16(status)
        _out.U16(curCmd)
        _out.I64(count)
    End Sub

    Private Sub WriteError(ByVal number As Integer, ByVal severity As Integer, ByVal message As String)
        Dim b As New TdsWriter
        b.I32(number)
        b.B(1)
        b.B(severity)
        If message.Length > 4000 Then message = message.Substring(0, 4000)
        b.UsVar(message)
        b.BVar("127.0.0.1")
        b.BVar("")
        ' The line number is always 1 and the procedure name is always empty, where SQL Server
        ' reports the line of the failing statement within the batch.
        b.I32(1)
        Token(&HAA, b)
    End Sub

    ' SQLite's message (its last line) with the SQL Server error number that fits it best.
    Private Sub WriteError(ByVal ex As Exception)
        ' Only the error number follows SQL Server, and the text stays SQLite's. A duplicate key
        ' always gets 2627, where SQL Server gives 2627 for a PRIMARY KEY or UNIQUE constraint and
        ' 2601 for a unique index.
        Dim lines = ex.Message.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim msg = If(lines.Length > 0, lines(lines.Length - 1).Trim, ex.GetType.Name)
        Dim l = msg.ToLowerInvariant
        Dim number As Integer = 50000
        If l.Contains("foreign key") Then
            number = 547
        ElseIf l.Contains("unique") Then
            number = 2627
        ElseIf l.Contains("not null") Then
            number = 515
        ElseIf l.Contains("no such table") Then
            number = 208
        ElseIf l.Contains("no such column") OrElse l.Contains("has no column") Then
            number = 207
        ElseIf l.Contains("syntax error") Then
            number = 102
        End If
        WriteError(number, 16, msg)
    End Sub

    '---------------------------------------------------------------- PRELOGIN and LOGIN7

    Private Sub PreLogin()
        ' Options VERSION, ENCRYPTION (2 = not supported: no TLS), INSTOPT (0 = ok), MARS (off).
        Dim start As Integer = 4 * 5 + 1
        Dim opts = {New Integer() {0, 6}, New Integer() {1, 1}, New Integer() {2, 1}, New Integer() {4, 1}}
        Dim offset = start
        For Each o In opts
            _out.B(o(0))
            _out.B(offset >> 8) : _out.B(offset And &HFF)
            _out.B(0) : _out.B(o(1))
            offset += o(1)
        Next
        _out.B(&HFF)
        _out.Bytes(New Byte() {11, 0, &H8, &H34, 0, 0, 2, 0, 0})
        Flush()
    End Sub

    Private Shared Function LoginField(ByVal msg As Byte(), ByVal at As Integer) As String
        Dim offset = BitConverter.ToUInt16(msg, at), length = BitConverter.ToUInt16(msg, at + 2)
        If length = 0 OrElse offset + length * 2 > msg.Length Then Return ""
        Return Encoding.Unicode.GetString(msg, offset, length * 2)
    End Function

    Private Sub Login(ByVal msg As Byte())
        Dim version = BitConverter.ToUInt32(msg, 4)
        Dim size = BitConverter.ToInt32(msg, 8)
        Dim attach = LoginField(msg, 82), database = LoginField(msg, 68)
        Dim name = If(attach <> "", attach, database)
        Try
            _db = OpenDatabase(name)
        Catch ex As Exception
            WriteError(4060, 11, "Cannot open database """ & name & """ requested by the login. " & ex.Message)
            WriteDone(TOK_DONE, DONE_ERROR, 0, 0)
            Flush()
            Return
        End Try
        ' Only the database, collation and packet size changes are sent, with no INFO tokens; SQL
        ' Server also sends a language change and informational messages about the new database
        ' context and language.
        EnvChange(1, Left(name, 128), "master")
        Dim b As New TdsWriter
        b.B(7) : b.B(5) : b.Bytes(Collation) : b.B(0)
        Token(&HE3, b)
        If size < 512 OrElse size > 32767 Then size = 4096
        EnvChange(4, size.ToString(Inv), _packetSize.ToString(Inv))
        b = New TdsWriter
        b.B(1)
        b.B(CInt(version >> 24)) : b.B(CInt((version >> 16) And &HFF)) : b.B(CInt((version >> 8) And &HFF)) : b.B(CInt(version And &HFF))
        b.BVar("SQL Server stand-in")
        b.Bytes(New Byte() {11, 0, &H8, &H34})
        Token(&HAD, b)
        WriteDone(TOK_DONE, 0, 0, 0)
        Flush()
        _packetSize = size
    End Sub

    Private Shared Function OpenDatabase(ByVal name As String) As SqliteConnection
        If name = "" Then Throw New Exception("No database file was named (AttachDBFileName or initial catalog).")
        Dim file = Path.GetFullPath(name)
        SyncLock CreateLock
            If Not IO.File.Exists(file) Then CreateDatabase(file)
        End SyncLock
        Return Connect(file)
    End Function

    Private Shared Function Connect(ByVal file As String) As SqliteConnection
        Dim csb As New SqliteConnectionStringBuilder
        csb.DataSource = file
        Dim c As New SqliteConnection(csb.ConnectionString)
        c.Open()
        Exec(c, "PRAGMA foreign_keys = ON")
        Exec(c, "PRAGMA busy_timeout = 10000")
        Return c
    End Function

    ' Builds the database from the schema-and-seed script in a side file, then moves it in place,
    ' so a failing script leaves no half-made database behind.
    Private Shared Sub CreateDatabase(ByVal file As String)
        If Not IO.File.Exists(SchemaScript) Then Throw New FileNotFoundException("The schema script " & SchemaScript & " was not found.")
        Dim work = file & ".creating"
        IO.File.Delete(work)
        Try
            Using c = Connect(work)
                Exec(c, "BEGIN")
                For Each tokens In Translator.Split(IO.File.ReadAllText(SchemaScript))
                    Dim st = Translator.Translate(tokens, Nothing)
                    If st.Sql Is Nothing Then Continue For
                    Try
                        Using cmd As New SqliteCommand(st.Sql, c)
                            cmd.ExecuteNonQuery()
                        End Using
                        SetSeed(c, st)
                    Catch ex As Exception
                        Throw New Exception("Schema script " & SchemaScript & ": " & ex.Message & " in: " & Left(st.Sql, 300))
                    End Try
                Next
                Exec(c, "COMMIT")
            End Using
            IO.File.Move(work, file)
        Finally
            IO.File.Delete(work)
        End Try
    End Sub

    Private Shared Sub Exec(ByVal c As SqliteConnection, ByVal sql As String)
        Using cmd As New SqliteCommand(sql, c)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' IDENTITY(seed, 1): the next AUTOINCREMENT key is one past sqlite_sequence's value.
    Private Shared Sub SetSeed(ByVal c As SqliteConnection, ByVal st As Translator.Stmt)
        If st.SeedTable Is Nothing OrElse st.Seed = 1 Then Return
        Using cmd As New SqliteCommand("DELETE FROM sqlite_sequence WHERE name = @t; INSERT INTO sqlite_sequence (name, seq) VALUES (@t, @s)", c)
            cmd.Parameters.Add(New SqliteParameter("@t", st.SeedTable))
            cmd.Parameters.Add(New SqliteParameter("@s", st.Seed - 1))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    '---------------------------------------------------------------- requests

    Private Sub Batch(ByVal msg As Byte())
        Dim pos = SkipHeaders(msg)
        RunText(Encoding.Unicode.GetString(msg, pos, msg.Length - pos), Nothing, False)
        Flush()
    End Sub

    ' RPC: sp_executesql (procedure id 10) with its statement, declarations and parameters.
    Private Sub Rpc(ByVal msg As Byte())
        Dim r As New TdsReader(msg, SkipHeaders(msg))
        Dim nameLength = r.U16()
        Dim procId As Integer = -1, procName As String = ""
        If nameLength = &HFFFF Then procId = r.U16() Else procName = r.Str(nameLength)
        r.U16()
        Dim names As New List(Of String), values As New List(Of Object)
        Try
            While r.Pos < msg.Length AndAlso msg(r.Pos) <> &H80 AndAlso msg(r.Pos) <> &HFF
                names.Add(r.BVar().ToLowerInvariant)
                ' The parameter status byte, which holds the output flag, is read and ignored, and
                ' no RETURNVALUE token is ever written, so unlike SQL Server an output parameter
                ' gets no value back.
                r.U8()
                values.Add(r.Value())
            End While
        Catch ex As Exception
            WriteError(8016, 16, "The stand-in could not read the RPC parameters: " & ex.Message)
            WriteDone(TOK_DONEPROC, DONE_ERROR, 0, 0)
            Flush()
            Return
        End Try
        If (procId = 10 OrElse procName.ToLowerInvariant = "sp_executesql") AndAlso values.Count > 0 Then
            Dim params As New Dictionary(Of String, Object)
            For i = 2 To names.Count - 1
                params(names(i)) = values(i)
            Next
            RunText(CStr(values(0)), params, True)
        Else
            WriteError(2812, 16, "Could not find stored procedure '" & If(procName = "", "#" & procId, procName) & "'.")
            WriteDone(TOK_DONEPROC, DONE_ERROR, 0, 0)
        End If
        Flush()
    End Sub

    ' Runs each statement of the text. In a batch every statement but the last ends in DONE with
    ' DONE_MORE; in an RPC each ends in DONEINPROC and the call in RETURNSTATUS + DONEPROC.
    ' The first failing statement ends the request with an ERROR token.
    Private Sub RunText(ByVal text As String, ByVal params As Dictionary(Of String, Object), ByVal inProc As Boolean)
        Dim statements = Translator.Split(text)
        For i = 0 To statements.Count - 1
            Dim more = If(inProc OrElse i < statements.Count - 1, DONE_MORE, 0)
            Try
                RunStatement(statements(i), params, If(inProc, TOK_DONEINPROC, TOK_DONE), more)
            Catch ex As Exception
                Console.Error.WriteLine("stand-in: " & ex.Message.Replace(vbLf, " ") & " <- " & text)
                WriteError(ex)
                WriteDone(If(inProc, TOK_DONEPROC, TOK_DONE), DONE_ERROR, 0, 0)
                Return
            End Try
        Next
        If inProc Then
            _out.B(&H79)
            _out.I32(0)
            WriteDone(TOK_DONEPROC, 0, &HE0, 0)
        ElseIf statements.Count = 0 Then
            WriteDone(TOK_DONE, 0, 0, 0)
        End If
    End Sub

    Private Sub RunStatement(ByVal tokens As List(Of Translator.Tok), ByVal params As Dictionary(Of String, Object), ByVal done As Integer, ByVal more As Integer)
        Dim st = Translator.Translate(tokens, params)
        If st.Sql Is Nothing Then
            WriteDone(done, more, 0, 0)
            Return
        End If
        Using cmd As New SqliteCommand(st.Sql, _db)
            If params IsNot Nothing Then
                For Each p In params
                    If Regex.IsMatch(st.Sql, Regex.Escape(p.Key) & "(?![\w@$#])") Then
                        cmd.Parameters.Add(New SqliteParameter(p.Key, ToSqlite(p.Value)))
                    End If
                Next
            End If
            If st.ReturnsRows Then
                Dim count As Integer
                Using r = cmd.ExecuteReader()
                    count = WriteRows(r)
                End Using
                WriteDone(done, more Or DONE_COUNT, &HC1, count)
            Else
                Dim count = cmd.ExecuteNonQuery()
                SetSeed(_db, st)
                If st.CurCmd <> 0 Then
                    WriteDone(done, more Or DONE_COUNT, st.CurCmd, count)
                Else
                    WriteDone(done, more, 0, 0)
                End If
            End If
        End Using
    End Sub

    ' Parameter values as SQLite stores them: bit as 0/1, dates in the same sortable text form
    ' the translator gives date literals.
    Private Shared Function ToSqlite(ByVal v As Object) As Object
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        If TypeOf v Is DateTime Then Return Translator.DateText(CDate(v))
        If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return Convert.ToDouble(v)
        If TypeOf v Is Guid Then Return v.ToString
        Return v
    End Function

    ' COLMETADATA + ROW tokens. All rows are read first so that a column of no declared type
    ' takes its type from every value, and so that a failure ends the statement before any
    ' token is written.
    Private Function WriteRows(ByVal r As SqliteDataReader) As Integer
        Dim n = r.FieldCount
        Dim declared(n - 1) As String, names(n - 1) As String
        For i = 0 To n - 1
            names(i) = r.GetName(i)
            Try
                declared(i) = r.GetDataTypeName(i)
            Catch
                declared(i) = ""
            End Try
        Next
        Dim rows As New List(Of Object())
        While r.Read()
            Dim v(n - 1) As Object
            For i = 0 To n - 1
                v(i) = RawValue(r, i)
            Next
            rows.Add(v)
        End While
        Dim cols(n - 1) As Column
        For i = 0 To n - 1
            cols(i) = New Column(names(i), declared(i), rows, i)
        Next
        _out.B(&H81)
        _out.U16(n)
        For Each c In cols
            c.WriteMeta(_out)
        Next
        For Each v In rows
            _out.B(&HD1)
            For i = 0 To n - 1
                cols(i).WriteValue(_out, v(i))
            Next
        Next
        Return rows.Count
    End Function

    Private Shared Function RawValue(ByVal r As SqliteDataReader, ByVal i As Integer) As Object
        If r.IsDBNull(i) Then Return DBNull.Value
        Try
            Return r.GetValue(i)
        Catch
            Try
                Return r.GetString(i)
            Catch
                Return DBNull.Value
            End Try
        End Try
    End Function

    '---------------------------------------------------------------- transactions

    ' Transaction manager request: 5 begin, 7 commit, 8 rollback, 9 save point.
    Private Sub TransactionRequest(ByVal msg As Byte())
        Dim r As New TdsReader(msg, SkipHeaders(msg))
        Dim request = r.U16()
        Try
            Select Case request
                Case 5
                    ' The isolation level byte is skipped, so SQLite runs the transaction as it
                    ' always does, where SQL Server would switch to the level asked for.
                    r.U8()
                    ' SQLite does not nest BEGIN, so a begin while a transaction is open fails
                    ' here, where SQL Server counts nested transactions.
                    Exec(_db, "BEGIN")
                    _tranId += 1
                    EnvTran(8)
                Case 7, 8
                    Dim name = If(r.Pos < msg.Length, r.BVar(), "")
                    Dim flags = If(r.Pos < msg.Length, r.U8(), 0)
                    If request = 8 AndAlso name <> "" Then
                        Exec(_db, "ROLLBACK TO """ & name.Replace("""", """""") & """")
                    Else
                        Exec(_db, If(request = 7, "COMMIT", "ROLLBACK"))
                        EnvTran(If(request = 7, 9, 10))
                        If (flags And 1) <> 0 Then
                            Exec(_db, "BEGIN")
                            _tranId += 1
                            EnvTran(8)
                        End If
                    End If
                Case 9
                    Exec(_db, "SAVEPOINT """ & r.BVar().Replace("""", """""") & """")
                Case Else
                    Throw New NotSupportedException("Transaction manager request " & request & " is not supported by the SQL Server stand-in.")
            End Select
            WriteDone(TOK_DONE, 0, 0, 0)
        Catch ex As Exception
            WriteError(ex)
            WriteDone(TOK_DONE, DONE_ERROR, 0, 0)
        End Try
        Flush()
    End Sub
End Class

''' <summary>One result column: the TDS type chosen from SQLite's declared type, else from the values.</summary>
Friend Class Column
    Private Enum K
        I1
        I2
        I4
        I8
        Bit
        F4
        F8
        Dec
        Dt
        Str
        Bin
    End Enum
    Private ReadOnly _name As String
    Private _kind As K
    Private _scale As Integer
    Private _maxBytes As Integer   ' -1: (max), sent as PLP
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    ' An expression (no declared type) whose values are all in the stored date form is a date.
    Private Shared ReadOnly StoredDate As New Regex("^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2}(\.\d{1,3})?$")

    Public Sub New(ByVal name As String, ByVal declared As String, ByVal rows As List(Of Object()), ByVal index As Integer)
        _name = Left(If(name, ""), 128)
        Dim d = If(declared, "").ToUpperInvariant
        Dim typed = True
        If d.Contains("BIGINT") Then
            _kind = K.I8
        ElseIf d.Contains("SMALLINT") Then
            _kind = K.I2
        ElseIf d.Contains("TINYINT") Then
            _kind = K.I1
        ElseIf d.Contains("INT") Then
            _kind = K.I4
        ElseIf d.StartsWith("BIT") OrElse d.StartsWith("BOOL") Then
            _kind = K.Bit
        ElseIf d = "REAL" Then
            _kind = K.F4
        ElseIf d.Contains("FLOA") OrElse d.Contains("DOUB") Then
            _kind = K.F8
        ElseIf d.Contains("DEC") OrElse d.Contains("NUMERIC") OrElse d.Contains("MONEY") Then
            _kind = K.Dec
            Dim m = Regex.Match(d, "\(\s*\d+\s*,\s*(\d+)\s*\)")
            _scale = If(m.Success, CInt(m.Groups(1).Value), If(d.Contains("MONEY"), 4, 0))
        ElseIf d.Contains("DATE") OrElse d.Contains("TIME") Then
            _kind = K.Dt
        ElseIf d.Contains("CHAR") OrElse d.Contains("TEXT") OrElse d.Contains("CLOB") Then
            _kind = K.Str
        ElseIf d.Contains("BLOB") OrElse d.Contains("BINARY") OrElse d.Contains("IMAGE") Then
            _kind = K.Bin
        Else
            typed = False
            _kind = K.Str
        End If
        Dim longest As Integer = 0, allInt = True, anyValue = False, anyString = False, anyDouble = False
        Dim anyBool = False, anyDate = False, anyDec = False, anyBin = False, big = False, valueScale = 0, allDates = True
        For Each row In rows
            Dim v = row(index)
            If v Is DBNull.Value Then Continue For
            anyValue = True
            If TypeOf v Is String Then
                anyString = True : longest = Math.Max(longest, CStr(v).Length)
                If Not StoredDate.IsMatch(CStr(v)) Then allDates = False
            ElseIf TypeOf v Is Byte() Then
                anyBin = True : longest = Math.Max(longest, CType(v, Byte()).Length)
            ElseIf TypeOf v Is Double OrElse TypeOf v Is Single Then
                anyDouble = True
            ElseIf TypeOf v Is Decimal Then
                anyDec = True : valueScale = Math.Max(valueScale, (Decimal.GetBits(CDec(v))(3) >> 16) And &HFF)
            ElseIf TypeOf v Is Boolean Then
                anyBool = True
            ElseIf TypeOf v Is DateTime Then
                anyDate = True
            ElseIf TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then
                Dim l = CLng(v)
                If l > Integer.MaxValue OrElse l < Integer.MinValue Then big = True
            End If
            If Not (TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte) Then allInt = False
        Next
        If typed Then
            If _kind = K.I4 AndAlso big Then _kind = K.I8
        ElseIf anyValue Then
            If anyString AndAlso allDates Then
                _kind = K.Dt
            ElseIf anyString Then
                _kind = K.Str
            ElseIf anyBin Then
                _kind = K.Bin
            ElseIf anyDate Then
                _kind = K.Dt
            ElseIf anyBool Then
                _kind = K.Bit
            ElseIf anyDouble Then
                _kind = K.F8
            ElseIf anyDec Then
                _kind = K.Dec
                _scale = valueScale
            ElseIf allInt Then
                _kind = If(big, K.I8, K.I4)
            End If
        End If
        If _kind = K.Str OrElse _kind = K.Bin Then
            Dim unit = If(_kind = K.Str, 2, 1)
            Dim m = Regex.Match(d, "\(\s*(\d+)\s*\)")
            Dim size = Math.Max(longest, If(m.Success, CInt(m.Groups(1).Value), 8000 \ unit))
            _maxBytes = If(size * unit > 8000, -1, Math.Max(size, 1) * unit)
        End If
    End Sub

    Public Sub WriteMeta(ByVal w As TdsWriter)
        w.I32(0)          ' user type
        ' Every column is marked nullable and none is flagged as identity, while SQL Server marks
        ' NOT NULL and identity columns as such.
        w.U16(&H9)        ' nullable, updateable unknown
        Select Case _kind
            Case K.I1 : w.B(&H26) : w.B(1)
            Case K.I2 : w.B(&H26) : w.B(2)
            Case K.I4 : w.B(&H26) : w.B(4)
            Case K.I8 : w.B(&H26) : w.B(8)
            Case K.Bit : w.B(&H68) : w.B(1)
            Case K.F4 : w.B(&H6D) : w.B(4)
            Case K.F8 : w.B(&H6D) : w.B(8)
            ' Precision is always 38 here, where SQL Server sends the column's declared precision.
            Case K.Dec : w.B(&H6A) : w.B(17) : w.B(38) : w.B(_scale)
            ' Any date or time column goes out as datetime in 1/300-second steps, where SQL Server
            ' sends date, time and datetime2 columns in their own types.
            Case K.Dt : w.B(&H6F) : w.B(8)
            ' Text always goes out as nvarchar, where SQL Server sends a char or varchar column as
            ' a single-byte type with its own collation.
            Case K.Str : w.B(&HE7) : w.U16(If(_maxBytes < 0, &HFFFF, _maxBytes)) : w.Bytes(Session.Collation)
            Case K.Bin : w.B(&HA5) : w.U16(If(_maxBytes < 0, &HFFFF, _maxBytes))
        End Select
        w.BVar(_name)
    End Sub

    Public Sub WriteValue(ByVal w As TdsWriter, ByVal v As Object)
        Dim value As Object = Nothing
        If v IsNot DBNull.Value Then
            Try
                value = Convert(v)
            Catch
                value = Nothing
            End Try
        End If
        If _kind = K.Str OrElse _kind = K.Bin Then
            Dim bytes = If(value Is Nothing, Nothing, If(_kind = K.Str, Encoding.Unicode.GetBytes(CStr(value)), CType(value, Byte())))
            If _maxBytes >= 0 Then
                If bytes Is Nothing Then w.U16(&HFFFF) Else w.U16(bytes.Length) : w.Bytes(bytes)
            ElseIf bytes Is Nothing Then
                w.I64(-1)
            Else
                w.I64(bytes.Length)
                If bytes.Length > 0 Then w.I32(bytes.Length) : w.Bytes(bytes)
                w.I32(0)
            End If
            Return
        End If
        If value Is Nothing Then
            w.B(0)
            Return
        End If
        Select Case _kind
            Case K.I1 : w.B(1) : w.B(CByte(value))
            Case K.I2 : w.B(2) : w.Bytes(BitConverter.GetBytes(CShort(value)))
            Case K.I4 : w.B(4) : w.I32(CInt(value))
            Case K.I8 : w.B(8) : w.I64(CLng(value))
            Case K.Bit : w.B(1) : w.B(If(CBool(value), 1, 0))
            Case K.F4 : w.B(4) : w.Bytes(BitConverter.GetBytes(CSng(value)))
            Case K.F8 : w.B(8) : w.Bytes(BitConverter.GetBytes(CDbl(value)))
            Case K.Dec
                Dim d = CDec(value)
                w.B(17)
                w.B(If(d < 0, 0, 1))
                Dim bits = Decimal.GetBits(Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, _scale))))
                w.I32(bits(0)) : w.I32(bits(1)) : w.I32(bits(2)) : w.I32(0)
            Case K.Dt
                Dim t = CDate(value)
                Dim days = (t.Date - New DateTime(1900, 1, 1)).Days
                Dim ticks = CLng(Math.Round(t.TimeOfDay.TotalMilliseconds * 0.3))
                If ticks >= 25920000 Then days += 1 : ticks = 0
                w.B(8) : w.I32(days) : w.I32(CInt(ticks))
        End Select
    End Sub

    ' The value in the column's .NET type (Nothing when it can't be had).
    Private Function Convert(ByVal v As Object) As Object
        Select Case _kind
            Case K.I1, K.I2, K.I4, K.I8
                If TypeOf v Is String Then Return Long.Parse(CStr(v).Trim, Inv)
                Return System.Convert.ToInt64(v, Inv)
            Case K.Bit
                If TypeOf v Is String Then Return CStr(v).Trim = "1" OrElse CStr(v).Trim.ToLowerInvariant = "true"
                Return System.Convert.ToDouble(v, Inv) <> 0
            Case K.F4, K.F8
                Return System.Convert.ToDouble(v, Inv)
            Case K.Dec
                Return Math.Round(System.Convert.ToDecimal(v, Inv), _scale)
            Case K.Dt
                If TypeOf v Is DateTime Then Return v
                Dim t As DateTime
                If DateTime.TryParse(CStr(v), Inv, DateTimeStyles.None, t) OrElse DateTime.TryParse(CStr(v), New CultureInfo("en-US"), DateTimeStyles.None, t) Then Return t
                Return Nothing
            Case K.Str
                If TypeOf v Is DateTime Then Return Translator.DateText(CDate(v))
                If TypeOf v Is Double Then Return CDbl(v).ToString("R", Inv)
                Return System.Convert.ToString(v, Inv)
            Case Else
                If TypeOf v Is Byte() Then Return v
                Return Encoding.UTF8.GetBytes(System.Convert.ToString(v, Inv))
        End Select
    End Function
End Class

Friend Class TdsWriter
    Private ReadOnly _ms As New MemoryStream
    Public Sub B(ByVal v As Integer)
        _ms.WriteByte(CByte(v And &HFF))
    End Sub
    Public Sub U16(ByVal v As Integer)
        B(v) : B(v >> 8)
    End Sub
    Public Sub I32(ByVal v As Integer)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Public Sub I64(ByVal v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Public Sub Bytes(ByVal b As Byte())
        If b IsNot Nothing Then _ms.Write(b, 0, b.Length)
    End Sub
    Public Sub BVar(ByVal s As String)
        B(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVar(ByVal s As String)
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Function ToArray() As Byte()
        Return _ms.ToArray
    End Function
End Class

Friend Class TdsReader
    Private ReadOnly _d As Byte()
    Public Pos As Integer
    Public Sub New(ByVal data As Byte(), ByVal start As Integer)
        _d = data : Pos = start
    End Sub
    Public Function U8() As Integer
        Pos += 1
        Return _d(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(_d, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4
        Return BitConverter.ToInt32(_d, Pos - 4)
    End Function
    Public Function Bytes(ByVal n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Array.Copy(_d, Pos, b, 0, n)
        Pos += n
        Return b
    End Function
    Public Function Str(ByVal chars As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(chars * 2))
    End Function
    Public Function BVar() As String
        Return Str(U8())
    End Function
    ' Little-endian unsigned integer of n bytes.
    Private Function UInt(ByVal n As Integer) As Long
        Dim v As Long = 0
        For i = n - 1 To 0 Step -1
            v = (v << 8) Or _d(Pos + i)
        Next
        Pos += n
        Return v
    End Function

    ' One RPC parameter value (TYPE_INFO then the value); DBNull for NULL.
    Public Function Value() As Object
        Dim type = U8()
        Select Case type
            Case &H30 : Return CByte(U8())
            Case &H34 : Return CShort(UInt(2) << 48 >> 48)
            Case &H38 : Return I32()
            Case &H7F : Return BitConverter.ToInt64(Bytes(8), 0)
            Case &H32 : Return U8() <> 0
            Case &H3B : Return BitConverter.ToSingle(Bytes(4), 0)
            Case &H3E : Return BitConverter.ToDouble(Bytes(8), 0)
            Case &H3D : Return Old(8)
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Select Case type
                    Case &H26
                        Select Case n
                            Case 1 : Return CByte(U8())
                            Case 2 : Return BitConverter.ToInt16(Bytes(2), 0)
                            Case 4 : Return I32()
                            Case Else : Return BitConverter.ToInt64(Bytes(8), 0)
                        End Select
                    Case &H68 : Return U8() <> 0
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(Bytes(4), 0)), BitConverter.ToDouble(Bytes(8), 0))
                    Case &H6E
                        If n = 4 Then Return CDec(I32()) / 10000D
                        Dim hi As Long = I32()
                        Return CDec((hi << 32) Or UInt(4)) / 10000D
                    Case &H6F : Return Old(n)
                    Case Else : Return New Guid(Bytes(16))
                End Select
            Case &H6A, &H6C
                U8() : U8()
                Dim scale = U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim positive = U8() = 1
                Dim b(15) As Byte
                Array.Copy(Bytes(n - 1), b, n - 1)
                If BitConverter.ToInt32(b, 12) <> 0 Then Throw New OverflowException("decimal parameter too large")
                Return New Decimal(BitConverter.ToInt32(b, 0), BitConverter.ToInt32(b, 4), BitConverter.ToInt32(b, 8), Not positive, CByte(scale))
            Case &H28
                If U8() = 0 Then Return DBNull.Value
                Return New DateTime(1, 1, 1).AddDays(UInt(3))
            Case &H29, &H2A, &H2B
                Dim scale = U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim timeBytes = n - If(type = &H29, 0, 3) - If(type = &H2B, 2, 0)
                Dim t = New TimeSpan(UInt(timeBytes) * CLng(Math.Pow(10, 7 - scale)))
                If type = &H29 Then Return t
                Dim d = New DateTime(1, 1, 1).AddDays(UInt(3)).Add(t)
                ' The offset is added to the UTC time and then dropped, so a datetimeoffset
                ' parameter reaches SQLite as local time without its offset, while SQL Server
                ' keeps the offset.
                If type = &H2B Then d = d.AddMinutes(CShort(UInt(2) << 48 >> 48))
                Return d
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim max = U16()
                If type <> &HA5 AndAlso type <> &HAD Then Bytes(5)
                Dim raw As Byte()
                If max = &HFFFF Then
                    Dim total = BitConverter.ToInt64(Bytes(8), 0)
                    If total = -1 Then Return DBNull.Value
                    Dim ms As New MemoryStream
                    Do
                        Dim chunk = I32()
                        If chunk = 0 Then Exit Do
                        ms.Write(Bytes(chunk), 0, chunk)
                    Loop
                    raw = ms.ToArray
                Else
                    Dim n = U16()
                    If n = &HFFFF Then Return DBNull.Value
                    raw = Bytes(n)
                End If
                If type = &HE7 OrElse type = &HEF Then Return Encoding.Unicode.GetString(raw)
                ' char and varchar parameters are decoded as Latin-1 whatever their collation,
                ' where SQL Server uses the collation's code page, such as 1252, which differs
                ' from Latin-1 in bytes 0x80 to 0x9F.
                If type = &HA7 OrElse type = &HAF Then Return Encoding.GetEncoding(28591).GetString(raw)
                Return raw
            Case Else
                Throw New NotSupportedException("parameter type 0x" & type.ToString("X2"))
        End Select
    End Function

    ' datetime (days since 1900 + 1/300 s) or smalldatetime (days + minutes).
    Private Function Old(ByVal n As Integer) As DateTime
        Dim start As New DateTime(1900, 1, 1)
        If n = 4 Then Return start.AddDays(UInt(2)).AddMinutes(UInt(2))
        Dim days = I32()
        Return start.AddDays(days).AddMilliseconds(Math.Round(UInt(4) * 10 / 3.0))
    End Function
End Class
