Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Text
Imports System.IO
Imports SelbeBex.GardeLia
Imports Microsoft.VisualBasic
Public Class mdiParent
    ''' <summary>
    ''' Settings are read once, when the form is constructed, from the executable's own config file;
    ''' a key that is absent leaves its field as Nothing, and the Load handler tests for Nothing to
    ''' choose which database to connect to.
    ''' </summary>
    Dim cfg As Configuration = ConfigurationManager.OpenExeConfiguration(Application.ExecutablePath)
    Dim Server As KeyValueConfigurationElement = cfg.AppSettings.Settings("Server")
    Dim Database As KeyValueConfigurationElement = cfg.AppSettings.Settings("Database")
    Dim Username As KeyValueConfigurationElement = cfg.AppSettings.Settings("Username")
    Dim Password As KeyValueConfigurationElement = cfg.AppSettings.Settings("Password")
    Dim AdminPassword As KeyValueConfigurationElement = cfg.AppSettings.Settings("AdminPassword")
    Dim CEDatabase As KeyValueConfigurationElement = cfg.AppSettings.Settings("CEDatabase")
    Dim SQLiteDatabase As KeyValueConfigurationElement = cfg.AppSettings.Settings("SQLiteDatabase")
    Dim Provider As KeyValueConfigurationElement = cfg.AppSettings.Settings("Provider")

    Dim clsConnect As New clsConnection
    ''' <summary>
    ''' This connection is separate from clsConnect; it is opened only by ConnectDB for an import
    ''' and closed again when the import ends.
    ''' </summary>
    Dim SQLConn As SqlConnection

    ''' <summary>
    ''' Returns True when an open MDI child whose Name is "frmSizing" has the given ProposalID; the
    ''' match is on the Name property, not the type, before the cast.
    ''' </summary>
    Public Function CheckChildForms(ByVal argProposalID As Integer) As Boolean

        For Each A As Form In Me.MdiChildren
            If A.Name = "frmSizing" Then
                If CType(A, frmSizing).ProposalID = argProposalID Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' The startup order matters: the splash dialog, then the connection, then the proposals
    ''' window, then the version parameters, and last any pending .sql update scripts.
    ''' </summary>
    Private Sub mdiParent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Splash As New Splash
        If Splash.ShowDialog() = DialogResult.Abort Then
            Application.Exit()
        End If
        If Not Directory.Exists("C:\TelviRex") Then
            Directory.CreateDirectory("C:\TelviRex")
        End If
        ' Connection sources are checked in a fixed order: CEDatabase, then SQLiteDatabase, then
        ' Provider (OLE DB), and otherwise the server settings. Only the first one configured is
        ' used.
        If Not CEDatabase Is Nothing Then
            ' The database file is copied from the program folder only when no copy exists yet, so
            ' an existing working copy under C:\TelviRex is kept.
            If Not File.Exists("c:\telvirex\" & CEDatabase.Value) Then
                File.Copy(Application.StartupPath & "\" & CEDatabase.Value, "c:\telvirex\" & CEDatabase.Value)
            End If
            clsConnect.Connect("c:\telvirex\" & CEDatabase.Value)
        ElseIf Not SQLiteDatabase Is Nothing Then
            If Not File.Exists("C:\telvirex\" & SQLiteDatabase.Value) Then
                File.Copy(Application.StartupPath & "\" & SQLiteDatabase.Value, "c:\telvirex\" & SQLiteDatabase.Value)
            End If
            clsConnect.Connect("c:\telvirex\" & SQLiteDatabase.Value)
        ElseIf Not Provider Is Nothing Then
            clsConnect.ConnectOLEDB(Provider.Value, Database.Value)
        Else
            clsConnect.Connect(Server.Value, Database.Value, Username.Value, Password.Value)
        End If

        WindowState = FormWindowState.Maximized
        ' The handler is called directly with Nothing arguments so that the proposals window opens
        ' at startup just as if its menu item had been clicked.
        ProposalsToolStripMenuItem_Click(Nothing, Nothing)
        Dim Parameter As New clstblParameter
        ' Admin mode is set only when the config holds AdminPassword and it equals the stored
        ' "Password" parameter.
        If Not AdminPassword Is Nothing Then
            Parameter.RetrieveByName("Password")
            If Parameter.Value = AdminPassword.Value Then
                gAdminMode = "Yes"
            End If
        End If
        ' Each start stores the running program's version in the SoftwareVersion parameter.
        Parameter.RetrieveByName("SoftwareVersion")
        Parameter.Value = Application.ProductVersion
        Parameter.Save()
        Parameter.RetrieveByName("DatabaseVersion")
        ' If no DatabaseVersion row exists, one is created with a seed value, so any script whose
        ' name sorts after that value will run.
        If Parameter.EOF Then
            Parameter.Create()
            Parameter.Name = "DatabaseVersion"
            Parameter.Value = "2012.01.01"
            Parameter.Save()
        End If
        ' A stored value that does not begin with a digit is replaced in memory by today's date
        ' minus one year, in zero-padded yyyy.MM.dd form. It is written back only if a script
        ' later succeeds.
        If Not IsNumeric(Parameter.Value.Substring(0, 1)) Then
            Parameter.Value = CType(Date.Today.Year - 1, String) & "." & Date.Today.Month.ToString.PadLeft(2, "0") & "." & Date.Today.Day.ToString.PadLeft(2, "0")
        End If

        Dim DatabaseVersion As String = Parameter.Value
        Dim theDate As String
        Dim topDate As String = ""
        Dim filePaths() As String = Directory.GetFiles("C:\TelviRex", "*.sql")
        ' Scripts run in date order, so a failed one stops the later ones.
        Array.Sort(filePaths)
        For Each fName As String In filePaths

            ' The first 10 characters of the file name are its date. Plain string comparison works
            ' because the zero-padded yyyy.MM.dd form sorts the same way as the dates themselves.
            ' For example, a name starting with a later year than the stored value always compares
            ' greater.
            theDate = Path.GetFileName(fName).Substring(0, 10)
            If theDate > Parameter.Value Then
                Try
                    Dim strmReader As New StreamReader(fName, System.Text.Encoding.UTF8)
                    Dim sqlCmds As String = strmReader.ReadToEnd
                    strmReader.Close()
                    ' The script is split at each semicolon. Fragments of 10 characters or fewer,
                    ' such as the whitespace after the last semicolon, are not executed.
                    Dim aryCmds() As String = sqlCmds.Split(Chr(59))
                    For Each sqlcmd As String In aryCmds
                        If sqlcmd.Length > 10 Then
                            Parameter.ExecuteSQL(sqlcmd)
                        End If
                    Next
                    ' topDate keeps the latest date among the scripts that ran in full, so the
                    ' stored version moves to the newest applied script.
                    If theDate > topDate Then
                        topDate = theDate
                    End If
                Catch ex As Exception
                    MessageBox.Show("Database updates-" & ex.Message)
                    ' The failed script and those after it are kept to be run at the next start.
                    Exit For
                End Try
            End If
            ' Every file reached here is deleted, including older scripts that were skipped
            ' because their date was not after the stored version.
            File.Delete(fName)
        Next
        ' The version is saved only when at least one script succeeded. Scripts completed before a
        ' failure are still recorded.
        If topDate.Length > 0 Then
            Parameter.Value = topDate
            Parameter.Save()
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim About As New About
        About.MdiParent = Me
        About.Show()
    End Sub

    Private Sub ProposalsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProposalsToolStripMenuItem.Click
        Dim Proposals As New frmProposals
        Proposals.MdiParent = Me
        Proposals.Show()
    End Sub

    Private Sub AdministratorViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdministratorViewToolStripMenuItem.Click
        Dim SignIn As New frmSignIn
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        SignIn.ShowDialog()
        SignIn.Dispose()
    End Sub

    Private Sub TelviRexWebsiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TelviRexWebsiteToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.vendor-site.example")
    End Sub

    Private Sub TelviRexHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TelviRexHelpToolStripMenuItem.Click
        ' Opens the PDF in the program folder with whatever application is associated with the
        ' file type.
        System.Diagnostics.Process.Start(Path.Combine(Application.StartupPath, "TelviRexUserInstructions.pdf"))
    End Sub

    Private Sub UOMDefaultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UOMDefaultsToolStripMenuItem.Click
        Dim Defaults As New frmDefaults
        Defaults.MdiParent = Me
        Defaults.Show()
    End Sub

    ''' <summary>
    ''' Hovering over a top-level menu opens its drop-down without a click; the View, Window and
    ''' Help handlers below do the same.
    ''' </summary>
    Private Sub FileToolStripMenuItem_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.MouseHover
        FileToolStripMenuItem.ShowDropDown()
    End Sub

    Private Sub ViewToolStripMenuItem_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewToolStripMenuItem.MouseHover
        ViewToolStripMenuItem.ShowDropDown()
    End Sub

    Private Sub WindowToolStripMenuItem_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles WindowToolStripMenuItem.MouseHover
        WindowToolStripMenuItem.ShowDropDown()
    End Sub

    Private Sub HelpToolStripMenuItem_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.MouseHover
        HelpToolStripMenuItem.ShowDropDown()
    End Sub

    ''' <summary>
    ''' Five tables are gathered into one DataSet and written as XML with its schema, so that the
    ''' column types can be restored when the file is read back by the import. Reusing dt for the
    ''' last table does not affect the first one, which the DataSet already holds.
    ''' </summary>
    Private Sub ExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToolStripMenuItem.Click
        Dim tblProposals As New clstblProposals
        Dim tblSizings As New clstblSizings
        Dim tblSizingWarnings As New clstblSizingWarnings
        Dim tblSizingGases As New clstblSizingGases
        Dim tblSizingPerformanceCurve As New clstblSizingPerformanceCurve
        Dim ds As New DataSet
        Dim dt As DataTable = tblProposals.RetrieveDT
        Dim dt1, dt2, dt3 As DataTable
        dt.TableName = "tblProposals"
        ds.Tables.Add(dt)
        dt1 = tblSizings.RetrieveDT
        dt1.TableName = "tblSizings"
        ds.Tables.Add(dt1)
        dt2 = tblSizingWarnings.RetrieveDT
        dt2.TableName = "tblSizingWarnings"
        ds.Tables.Add(dt2)
        dt3 = tblSizingGases.RetrieveDT
        dt3.TableName = "tblSizingGases"
        ds.Tables.Add(dt3)
        dt = tblSizingPerformanceCurve.RetrieveDT
        dt.TableName = "tblSizingPerformanceCurve"
        ds.Tables.Add(dt)
        FolderBrowserDialog1.SelectedPath = "C:\TelviRex"
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            ds.WriteXml(IO.Path.Combine(FolderBrowserDialog1.SelectedPath, "telvirex.rfdb"), XmlWriteMode.WriteSchema)
            MessageBox.Show("Export Complete!")
        End If

    End Sub

    Private Sub ImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportToolStripMenuItem.Click
        ' The import reads only from C:\TelviRex, whatever folder the export was written to.
        If Not File.Exists(IO.Path.Combine("C:\TelviRex", "telvirex.rfdb")) Then
            MessageBox.Show("Export file not found, please make sure that telvirex.rfdb is in the c:\telvirex folder.")
            Return
        End If

        Dim ds As New DataSet
        ds.ReadXml(New StringReader(File.ReadAllText(IO.Path.Combine("C:\TelviRex", "telvirex.rfdb"))))
        ' The import always goes through a direct SqlConnection built from the server settings,
        ' even when the program itself is connected to a CE, SQLite or OLE DB source.
        ConnectDB()
        For Each dt As DataTable In ds.Tables
            CopyTable(dt)
        Next
        SQLConn.Close()
        MessageBox.Show("Import Complete!")
    End Sub

    ''' <summary>
    ''' Needs the Server, Database, Username and Password settings to be present. A server name
    ''' containing "localdb" attaches the database file with integrated security. Otherwise a
    ''' non-empty Password is treated as Base64 ciphertext and decrypted with a Rijndael symmetric
    ''' provider before it goes into the connection string.
    ''' </summary>
    Private Sub ConnectDB()
        Dim decPassword As SelbeBex.Encryption.Data
        Dim pwd As SelbeBex.Encryption.Data
        Dim sym As SelbeBex.Encryption.Symmetric
        If Server.Value.IndexOf("localdb") = -1 Then
            If Password.Value.Length > 0 Then
                Dim key As SelbeBex.Encryption.Data
                sym = New SelbeBex.Encryption.Symmetric(SelbeBex.Encryption.Symmetric.Provider.Rijndael, True)
                key = New SelbeBex.Encryption.Data("ENCRYPTION_KEY_PLACEHOLDER")
                pwd = New SelbeBex.Encryption.Data
                pwd.Base64 = Password.Value
                decPassword = sym.Decrypt(pwd, key)
                SQLConn = New SqlConnection("Data Source=" & Server.Value & ";initial catalog=" & Database.Value & ";User ID=" & Username.Value & ";password=" & decPassword.ToString)

            Else
                SQLConn = New SqlConnection("Data Source=" & Server.Value & ";initial catalog=" & Database.Value & ";User ID=" & Username.Value & ";password=" & Password.Value)
            End If
        Else
            SQLConn = New SqlConnection("Data Source=" & Server.Value & ";AttachDBFileName=" & Database.Value & ";Integrated Security=true;")
        End If
        SQLConn.Open()
    End Sub

    ''' <summary>
    ''' Wraps an identifier in brackets and doubles any closing bracket, so "a]b" becomes "[a]]b]".
    ''' </summary>
    Private Function QuoteName(ByVal argName As String) As String
        Return "[" & argName.Replace("]", "]]") & "]"
    End Function

    Private Sub CopyTable(ByVal argDT As DataTable)
        ' With IDENTITY_INSERT on, the exported key values are inserted as they are, so rows in
        ' the other tables still match them. SQL Server allows this on only one table per session
        ' at a time, which is why it is turned off again for each table at the end.
        Dim cmd As New SqlCommand("Set Identity_Insert " & QuoteName(argDT.TableName) & " ON", SQLConn)
        Dim rows As Integer = cmd.ExecuteNonQuery

        Dim lastError As String = ""
        For Each dr As DataRow In argDT.Rows
            Try
                Dim cmdText As String = "Insert into " & QuoteName(argDT.TableName)
                Dim Fields As String = "("
                Dim Values As String = " Values("
                ' One INSERT is built per row. For columns ID and Name holding 5 and O'Neil, the
                ' result is Insert into [t]([ID], [Name]) Values(5,  'O''Neil').
                For c As Integer = 0 To argDT.Columns.Count - 1

                    Fields &= QuoteName(argDT.Columns(c).ColumnName) & ", "
                    If IsDBNull(dr(c)) Then
                        Values &= "NULL, "
                    Else
                        Values &= FixSql(dr(c)) & ", "
                    End If
                Next
                ' Removes the trailing ", " that the loop leaves after the last field and the last
                ' value.
                Fields = Fields.Substring(0, Fields.Length - 2)
                Values = Values.Substring(0, Values.Length - 2)
                cmdText &= Fields & ")" & Values & ")"
                cmd = New SqlCommand(cmdText, SQLConn)
                rows = cmd.ExecuteNonQuery
            Catch ex As Exception
                ' A row that fails is skipped; the rest of the table is still copied.
                lastError = ex.Message
            End Try
        Next
        ' Only the last error message is shown, and at most once per table.
        If lastError.Length > 0 Then MessageBox.Show("Error in Copy Table-" & lastError)
        cmd = New SqlCommand("Set Identity_Insert " & QuoteName(argDT.TableName) & " OFF", SQLConn)
        rows = cmd.ExecuteNonQuery

    End Sub

    ''' <summary>
    ''' The value is formatted by its runtime type name unless DataType is passed in. A type that is
    ''' not listed leaves tmpValue as Nothing, which concatenates as empty text.
    ''' </summary>
    Private Function FixSql(ByVal theValue As Object, Optional ByVal DataType As String = "") As String
        Dim tmpValue As String
        If DataType = "" Then
            DataType = theValue.GetType.ToString
        End If
        Select Case DataType
            Case "System.Int16", "System.Int32", "System.Int64", "System.Decimal", "System.Double", "System.Single"
                ' Invariant culture keeps the decimal separator a period whatever the machine's
                ' regional settings.
                tmpValue = Convert.ToString(theValue, System.Globalization.CultureInfo.InvariantCulture)
            Case "System.Boolean"
                If theValue = True Then
                    tmpValue = "'1'"
                Else
                    tmpValue = "'0'"
                End If
            Case "System.DateTime"
                ' A date equal to 1/1/1900 is written as NULL. Any other date is written as
                ' MM/dd/yy, so its time of day is dropped.
                If theValue = #1/1/1900# Then
                    tmpValue = "NULL"
                Else
                    tmpValue = "'" & CDate(theValue).ToString("MM/dd/yy", System.Globalization.CultureInfo.InvariantCulture) & "'"
                End If
            Case "System.Char", "System.String", "String"
                If Len(theValue) = 0 Then
                    tmpValue = "''"
                Else
                    ' Single quotes inside the text are doubled so that the value stays inside one
                    ' SQL string literal.
                    tmpValue = " '" & Replace(theValue, "'", "''") & "'"
                End If
            Case Else
                Debug.Print("Unknown DataType=" & DataType)
        End Select

        Return tmpValue
    End Function

    Private Sub TelviRexSupportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TelviRexSupportToolStripMenuItem.Click
        ' Opens the support page in the default browser.
        System.Diagnostics.Process.Start("http://get.teamviewer.com/telvirex")
    End Sub

    ''' <summary>
    ''' On each tick, clstblUOMs retrieves all of its rows. This handler does not keep the retrieved
    ''' object.
    ''' </summary>
    Private Sub tmrRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
        Dim tblUOM As New clstblUOMs
        tblUOM.RetrieveAll()
    End Sub
End Class
