Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Public Class LibraryTests

    <Fact>
    Public Sub FixSqlFormatsEachTypeForSql()
        ' FixSql renders numbers bare, Booleans as quoted '1' or '0', and strings quoted with
        ' apostrophes doubled and a leading space, but an empty string becomes '' with no space.
        Dim localDb As New clsLocalDb
        Assert.Equal("12", localDb.FixSql(12))
        Assert.Equal("'1'", localDb.FixSql(True))
        ' 1900-01-01 is written as NULL. It is also the date FixNull returns for a DBNull DateTime
        ' below, so that empty date survives a save and reload.
        Assert.Equal("NULL", localDb.FixSql(New DateTime(1900, 1, 1)))
        Assert.Equal(" 'it''s'", localDb.FixSql("it's"))
        Assert.Equal("''", localDb.FixSql(""))
        ' The shared GlobalDB version takes a second argument and gives the same text as the
        ' instance method for a plain string.
        Assert.Equal(" 'it''s'", GlobalDB.FixSql("it's", ""))
        Dim db As New clsDb
        Assert.Equal("'0'", db.FixSql(False))
        Assert.Equal(" 'a''b'", db.FixSql("a'b"))
    End Sub

    <Fact>
    Public Sub FixNullGivesEachTypeItsEmptyValue()
        Dim localDb As New clsLocalDb
        ' DBNull becomes the empty value of the named type, and a non-null value such as 5 comes
        ' back unchanged.
        Assert.Equal(0, localDb.FixNull(DBNull.Value, "System.Int32"))
        Assert.Equal(False, localDb.FixNull(DBNull.Value, "System.Boolean"))
        Assert.Equal(New DateTime(1900, 1, 1), localDb.FixNull(DBNull.Value, "System.DateTime"))
        Assert.Equal("", localDb.FixNull(DBNull.Value, "System.String"))
        Assert.Equal(5, localDb.FixNull(5, "System.Int32"))
        Dim db As New clsDb
        Assert.Equal("", db.FixNull(DBNull.Value, "System.String"))
        Assert.Equal(0, db.FixNull(DBNull.Value, "System.Double"))
    End Sub

    <Fact>
    Public Sub ConnectSetsTheGlobalsAndDecryptsAPassword()
        Dim plain As Byte() = Encoding.UTF8.GetBytes("secret")
        Dim cipher As String
        Using aes As New RijndaelManaged
            ' The password is the Base64 of AES output under this key and IV. gPassword can only
            ' come back as "secret" if Connect decrypts with the same pair.
            Using encryptor = aes.CreateEncryptor(Encoding.UTF8.GetBytes("<ENCRYPTION_KEY>"), New Byte(15) {})
                cipher = Convert.ToBase64String(encryptor.TransformFinalBlock(plain, 0, plain.Length))
            End Using
        End Using
        Dim connection As New clsConnection
        connection.Connect("host", "db.mdf", "user", cipher)
        Assert.Equal("host", gHost)
        Assert.Equal("db.mdf", gDatabase)
        Assert.Equal("user", gUsername)
        Assert.Equal("secret", gPassword)
        ' An empty cipher text leaves gPassword empty.
        connection.Connect("host", "db.mdf", "user", "")
        Assert.Equal("", gPassword)
    End Sub

    <Fact>
    Public Sub CompactDbInsertsReadsBackAndGivesTheIdentity()
        ' A GUID-named temp file keeps runs apart, and Connect with only a path points clsCEDb at
        ' it.
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".sdf")
        Try
            Call New clsConnection().Connect(file)
            Dim db As New clsCEDb
            db.ExecuteNonQuery("Create table t (id integer primary key autoincrement, name text)")
            db.ExecuteNonQuery("Insert into t (name) values ('a')")
            db.ExecuteNonQuery("Insert into t (name) values ('b')")
            ' Identity gives the id of the last insert, so two inserts into the new table give 2.
            Assert.Equal(2L, db.Identity)
            Dim dt As DataTable = db.CreateDT2("select name from t order by id")
            ' After CreateDT2, AffectedRows holds the number of rows read. Ordering by id puts 'b'
            ' at index 1.
            Assert.Equal(2L, db.AffectedRows)
            Assert.Equal("b", dt.Rows(1)("name"))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
