Imports System.IO
Imports System.Reflection

Public Class MainWindowTests
    ''' <summary>
    ''' Designer controls declared WithEvents compile to properties in Visual Basic, so the helpers
    ''' look them up with these flags, which reach private and public instance members.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ''' <summary>The main window on a fresh database (its Database setting), not yet shown.</summary>
    Private Function NewMain(Optional ByVal database As String = Nothing) As mdiParent
        ' Pointing the Database setting at a fresh database before Show keeps each test's data
        ' apart. With no argument, UseNewDatabase supplies one.
        Dim main As New mdiParent
        SetDatabase(main, If(database, UseNewDatabase()))
        Return main
    End Function

    Private Sub SetDatabase(ByVal main As mdiParent, ByVal database As String)
        Dim setting As Object = GetType(mdiParent).GetField("Database", Flags).GetValue(main)
        ' The setting is held as Object, so Value is assigned late-bound.
        setting.Value = database
    End Sub

    Private Function Item(ByVal main As mdiParent, ByVal name As String) As ToolStripMenuItem
        Return CType(GetType(mdiParent).GetProperty(name, Flags).GetValue(main), ToolStripMenuItem)
    End Function

    ''' <summary>The program's gAdminMode (its Globals module is Friend).</summary>
    Private Property AdminMode As String
        Get
            ' Module members are Shared, so the field is read and written with no instance. The
            ' type is found by its full name through the program's assembly.
            Return CStr(GetType(mdiParent).Assembly.GetType("ValtaFen.Globals").GetField("gAdminMode").GetValue(Nothing))
        End Get
        Set(ByVal value As String)
            GetType(mdiParent).Assembly.GetType("ValtaFen.Globals").GetField("gAdminMode").SetValue(Nothing, value)
        End Set
    End Property

    Private Function Parameter(ByVal name As String) As String
        Dim row As New clstblParameter
        ' Nothing stands for a missing row, which lets tests assert that a script never ran.
        Return If(row.RetrieveByName(name), row.Value, Nothing)
    End Function

    ''' <summary>Runs an action while a timer hands each open form of type T to onForm (to close a modal one).</summary>
    Private Sub WithModal(Of T As Form)(ByVal action As Action, ByVal onForm As Action(Of T))
        ' A Windows Forms timer ticks on the message loop, which keeps running inside a modal
        ' ShowDialog, so it can reach a dialog while action is blocked.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Stopping the timer during the handler keeps it from firing
                                   ' again while onForm clicks buttons. ToList copies OpenForms
                                   ' because closing a form changes that collection.
                                   timer.Stop()
                                   For Each form In Application.OpenForms.OfType(Of T).Where(Function(f) f.Visible).ToList
                                       onForm(form)
                                   Next
                                   timer.Start()
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            ' Disposing the timer in Finally stops it even if action throws, so it cannot touch
            ' forms of later tests.
            timer.Dispose()
        End Try
    End Sub

    ''' <summary>A new project's sizing window, opened in the main window as the Projects window's View does.</summary>
    Private Function OpenNewProject(ByVal main As mdiParent) As frmSizing
        Dim proposal As New clstblProposals
        ' The proposal is saved first so the sizing window opens on a real ProposalID. An empty
        ' message list means opening it raised no message.
        proposal.Create()
        proposal.CustomerName = "Customer"
        proposal.Save()
        Dim sizing As New frmSizing With {.MdiParent = main, .ProposalID = proposal.ProposalID}
        Assert.Empty(Answering(Sub() sizing.Show()))
        Return sizing
    End Function

    <Fact>
    Public Sub StartsThroughItsLoadAndOpensTheProjectsWindow()
        ' This window is built without NewMain, so it starts on whatever Database setting is
        ' current. Loading must open the Projects window and leave SoftwareVersion at 1.0.0.
        Dim main As New mdiParent
        Dim messages = Answering(Sub() main.Show())
        Try
            Assert.Empty(messages)
            Assert.Contains(main.MdiChildren, Function(f) TypeOf f Is frmProposals)
            Dim version As New clstblParameter
            Assert.True(version.RetrieveByName("SoftwareVersion"))
            Assert.Equal("1.0.0", version.Value)
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StartUpRunsTheUpdateScriptsAndReportsAFailingOne()
        Directory.CreateDirectory("C:\TelviRex")
        ' Scripts in C:\TelviRex are named by date. ScriptA ends as 'two' only if both statements
        ' of the first script run in order, and the second script fails because its table does not
        ' exist.
        File.WriteAllText(Path.Combine("C:\TelviRex", "2013.01.01 update.sql"), "Insert into tblParameter (Name, Value) values ('ScriptA', 'one');" & vbCrLf & "Update tblParameter set Value = 'two' where Name = 'ScriptA';" & vbCrLf)
        File.WriteAllText(Path.Combine("C:\TelviRex", "2014.01.01 broken.sql"), "Update tblNoSuchTable set x = 1;")
        Dim main = NewMain()
        Try
            Dim messages = Answering(Sub() main.Show())
            ' The failure is reported once, and DatabaseVersion stops at the date of the last
            ' script that succeeded. The script that ran is deleted, while the broken one stays.
            Assert.Equal(1, messages.Count)
            Assert.StartsWith("Database updates-", messages(0))
            Assert.Equal("two", Parameter("ScriptA"))
            Assert.Equal("2013.01.01", Parameter("DatabaseVersion"))
            Assert.Equal({"2014.01.01 broken.sql"}, Directory.GetFiles("C:\TelviRex", "*.sql").Select(Function(f) Path.GetFileName(f)))
        Finally
            main.Close()
            ' Leftover scripts are deleted so they do not run when a later test starts the main
            ' window.
            For Each name In Directory.GetFiles("C:\TelviRex", "*.sql")
                File.Delete(name)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub OnlyScriptsDatedAfterTheDatabaseVersionRunSplitAtSemicolons()
        Dim database = UseNewDatabase()
        Dim version As New clstblParameter
        ' With DatabaseVersion at 2015.06.01, only scripts dated strictly later run. So 2015.05.31
        ' and 2015.06.01 are skipped and 2015.06.02 runs.
        version.Create()
        version.Name = "DatabaseVersion"
        version.Value = "2015.06.01"
        version.Save()
        Directory.CreateDirectory("C:\TelviRex")
        File.WriteAllText(Path.Combine("C:\TelviRex", "2015.05.31.sql"), "Insert into tblParameter (Name, Value) values ('Older', '1');")
        File.WriteAllText(Path.Combine("C:\TelviRex", "2015.06.01.sql"), "Insert into tblParameter (Name, Value) values ('Same', '1');")
        ' Statements are split at semicolons, not at line ends. The insert and update share one
        ' line, and the whitespace-only pieces after them must pass without a message.
        File.WriteAllText(Path.Combine("C:\TelviRex", "2015.06.02.sql"), "Insert into tblParameter (Name, Value) values ('Split', 'a');Update tblParameter set Value = 'b' where Name = 'Split';" & vbCrLf & "  ;" & vbCrLf)
        Dim main = NewMain(database)
        Try
            Assert.Empty(Answering(Sub() main.Show()))
            Assert.Equal("b", Parameter("Split"))
            Assert.Null(Parameter("Older"))
            Assert.Null(Parameter("Same"))
            Assert.Equal("2015.06.02", Parameter("DatabaseVersion"))
            ' Every script file is removed afterwards, including the two that were skipped.
            Assert.Empty(Directory.GetFiles("C:\TelviRex", "*.sql"))
        Finally
            main.Close()
            For Each name In Directory.GetFiles("C:\TelviRex", "*.sql")
                File.Delete(name)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub ExportThenImportIntoAFreshDatabaseRestoresTheProjectsWithTheirIDs()
        Dim source = UseNewDatabase()
        Dim dropped As New clstblProposals
        ' A proposal is saved and deleted first so the kept one's ProposalID is not the first
        ' identity. Retrieving it by that ID after import shows the IDs were kept.
        dropped.Create() : dropped.Year = 2026 : dropped.SalesOffice = "A" : dropped.ID = 1 : dropped.Save()
        Dim proposal As New clstblProposals
        ' The apostrophe in the name and the entered date check that such values survive the trip
        ' out and back.
        proposal.Create() : proposal.Year = 2026 : proposal.SalesOffice = "B" : proposal.ID = 2 : proposal.CustomerName = "O'Brien"
        proposal.EnteredDate = #3/4/2026# : proposal.Save()
        dropped.Delete()
        Dim sizing As New clstblSizings
        sizing.Create() : sizing.ProposalID = proposal.ProposalID : sizing.Alternate = 1 : sizing.Model = "4CC" : sizing.WetGas = 1 : sizing.Save()
        Dim gas As New clstblSizingGases
        gas.Create() : gas.SizingID = sizing.SizingID : gas.GasName = "Methane" : gas.GasAmount = 87.5 : gas.Save()
        gas.Create() : gas.SizingID = sizing.SizingID : gas.GasName = "Ethane" : gas.GasAmount = 12.5 : gas.Save()
        Dim main = NewMain(source)
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Try
            Answering(Sub() main.Show())
            Dim messages As List(Of String) = Nothing
            ' Export opens a window titled Browse For Folder. Its FolderBrowserDialog is read from
            ' the private owner field, given the temp folder, and accepted, while any other form
            ' reaching onForm is left alone.
            WithModal(Of Form)(Sub() messages = Answering(Sub() Item(main, "ExportToolStripMenuItem").PerformClick()),
                               Sub(dialog)
                                   If dialog.Text <> "Browse For Folder" Then Return
                                   CType(dialog.GetType.GetField("owner", Flags).GetValue(dialog), FolderBrowserDialog).SelectedPath = folder
                                   CType(dialog.AcceptButton, Button).PerformClick()
                               End Sub)
            Assert.Equal({"Export Complete!"}, messages)
            ' Export writes telvirex.rfdb into the chosen folder, and import reads it from
            ' C:\TelviRex, so the file is copied there.
            File.Copy(Path.Combine(folder, "telvirex.rfdb"), Path.Combine("C:\TelviRex", "telvirex.rfdb"), True)

            ' Switching to a fresh database makes the import the only source of rows.
            SetDatabase(main, UseNewDatabase())
            Assert.Equal({"Import Complete!"}, Answering(Sub() Item(main, "ImportToolStripMenuItem").PerformClick()))
            Dim restored As New clstblProposals
            Assert.True(restored.Retrieve(proposal.ProposalID))
            Assert.Equal("O'Brien", restored.CustomerName)
            Assert.Equal(#3/4/2026#, restored.EnteredDate)
            ' Only one proposal comes back, because the deleted one was not exported.
            Assert.Equal(1, restored.RetrieveDT.Rows.Count)
            Dim restoredSizing As New clstblSizings
            Assert.True(restoredSizing.Retrieve(sizing.SizingID))
            Assert.Equal(proposal.ProposalID, restoredSizing.ProposalID)
            Assert.Equal(1S, restoredSizing.WetGas)
            Dim gases = New clstblSizingGases().RetrieveDT
            Assert.Equal({87.5, 12.5}, gases.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("GasAmount"))))

            ' Imported again, the rows already there fail and the one that was deleted comes back.
            Assert.True(restoredSizing.ExecuteSQL("Delete from tblSizingGases where GasName = 'Ethane'") > 0)
            ' Each row that already exists is reported as a Copy Table error, but the import goes
            ' on, restores the missing Ethane row and still ends with Import Complete.
            Dim again = Answering(Sub() Item(main, "ImportToolStripMenuItem").PerformClick())
            Assert.Equal("Import Complete!", again.Last)
            Assert.All(again.Take(again.Count - 1), Sub(m) Assert.StartsWith("Error in Copy Table-", m))
            Assert.Equal({87.5, 12.5}, New clstblSizingGases().RetrieveDT.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("GasAmount"))))
        Finally
            main.Close()
            ' The copied export file is deleted so the test that expects no export file is not
            ' affected.
            File.Delete(Path.Combine("C:\TelviRex", "telvirex.rfdb"))
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ImportWithoutAnExportFileSaysSo()
        Dim main = NewMain()
        Try
            Answering(Sub() main.Show())
            ' Deleting the file first ensures the missing-file case whatever earlier tests left
            ' behind.
            File.Delete(Path.Combine("C:\TelviRex", "telvirex.rfdb"))
            Dim messages = Answering(Sub() Item(main, "ImportToolStripMenuItem").PerformClick())
            Assert.StartsWith("Export file not found", messages.Single)
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AdministratorViewWithTheRightPasswordTurnsOnAdminMode()
        Dim main = NewMain()
        Try
            Answering(Sub() main.Show())
            ' The sign-in window is modal, so the timer fills in the password and clicks OK while
            ' it blocks.
            WithModal(Of frmSignIn)(Sub() Item(main, "AdministratorViewToolStripMenuItem").PerformClick(),
                                    Sub(signIn)
                                        Find(Of TextBox)(signIn, "txtPassword").Text = "admin"
                                        Find(Of Button)(signIn, "btnOK").PerformClick()
                                    End Sub)
            Assert.Equal("Yes", AdminMode)
            Assert.Empty(Application.OpenForms.OfType(Of frmSignIn))
            Dim sizing = OpenNewProject(main)
            ' Admin mode shows the Admin menu on a sizing window opened afterwards.
            Assert.True(CType(GetType(frmSizing).GetProperty("AdminToolStripMenuItem", Flags).GetValue(sizing), ToolStripMenuItem).Visible)
        Finally
            ' gAdminMode is shared across tests, so it is reset before the next one runs.
            AdminMode = ""
            Answering(Sub() main.Close())
        End Try
    End Sub

    <Fact>
    Public Sub SignInWithAWrongPasswordSaysSoAndStaysOff()
        UseNewDatabase()
        ' The window is shown modeless so the test can click OK itself instead of going through a
        ' timer.
        Dim signIn As New frmSignIn
        signIn.Show()
        Try
            ' 'Admin' differs from the accepted 'admin' only in case, so the password check is
            ' case-sensitive.
            Find(Of TextBox)(signIn, "txtPassword").Text = "Admin"
            Assert.Equal({"Invalid password."}, Answering(Sub() Find(Of Button)(signIn, "btnOK").PerformClick()))
            Assert.Equal("", AdminMode)
            ' DialogResult stays None, so the window stays open for another try.
            Assert.Equal(DialogResult.None, signIn.DialogResult)
        Finally
            signIn.Close()
        End Try
    End Sub

    <Fact>
    Public Sub UomDefaultsAreTheUnitsOfANewProjectsFirstSizing()
        Dim main = NewMain()
        Try
            Answering(Sub() main.Show())
            Item(main, "UOMDefaultsToolStripMenuItem").PerformClick()
            Dim defaults = main.MdiChildren.OfType(Of frmDefaults).Single
            ' DefaultUOMs keeps eleven choices in fixed positions. Temperature 2 lands first,
            ' pressure 3 third and cooling media 2 eighth, while the untouched ones stay 1.
            Find(Of ComboBox)(defaults, "cboTempUOM").SelectedValue = 2
            Find(Of ComboBox)(defaults, "cboPressureUOM").SelectedValue = 3
            Find(Of ComboBox)(defaults, "cboCoolingMediaUOM").SelectedValue = 2
            Find(Of Button)(defaults, "btnSave").PerformClick()
            Assert.Equal("2,1,3,1,1,1,1,2,1,1,1", Parameter("DefaultUOMs"))
            ' Saving closes and disposes the defaults window.
            Assert.True(defaults.IsDisposed)
            Dim sizing As New clstblSizings
            ' A new project's first sizing takes its units from these defaults.
            sizing.RetrieveSizingsByProposal(OpenNewProject(main).ProposalID)
            Assert.Equal(2S, sizing.InletTempUOM)
            Assert.Equal(3S, sizing.DischgPresUOM)
            Assert.Equal(2S, sizing.CoolingMediaUOM)
        Finally
            Answering(Sub() main.Close())
        End Try
    End Sub

    <Fact>
    Public Sub FixSqlWritesEachTypeAsASqlLiteral()
        ' FixSql on mdiParent is reached through reflection with these flags, and "" is passed as
        ' its second argument in each case.
        Dim fixSql = GetType(mdiParent).GetMethod("FixSql", Flags)
        Dim main As New mdiParent
        Dim fix = Function(value As Object) CStr(fixSql.Invoke(main, {value, ""}))
        Assert.Equal("12", fix(12))
        Assert.Equal("2.5", fix(2.5))
        Assert.Equal("'1'", fix(True))
        Assert.Equal("'0'", fix(False))
        Assert.Equal("NULL", fix(#1/1/1900#))
        ' A date with a time is written as month, day and two-digit year, and the time is dropped.
        ' Only 1900-01-01 becomes NULL.
        Assert.Equal("'03/04/26'", fix(#3/4/2026 10:30:00 AM#))
        Assert.Equal(" 'O''Brien'", fix("O'Brien"))
        Assert.Equal("''", fix(""))
        main.Dispose()
    End Sub

    <Fact>
    Public Sub AboutShowsTheProductAndVersion()
        Dim main = NewMain()
        Try
            Answering(Sub() main.Show())
            Item(main, "AboutToolStripMenuItem").PerformClick()
            Dim about = main.MdiChildren.OfType(Of About).Single
            Assert.Equal("Version 1.0.0", Find(Of Label)(about, "lblVersion").Text)
            Find(Of Button)(about, "btnOK").PerformClick()
            Assert.True(about.IsDisposed)
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub HelpOpensTheInstructionsThatShipBesideTheProgram()
        ' This checks only that the file sits beside the program, not that Help opens it.
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "TelviRexUserInstructions.pdf")))
    End Sub

    <Fact>
    Public Sub WindowMenuListsTheOpenWindows()
        Dim main = NewMain()
        Try
            Answering(Sub() main.Show())
            Item(main, "AboutToolStripMenuItem").PerformClick()
            Dim window = Item(main, "WindowToolStripMenuItem")
            ' Showing the drop-down fills its window list. Each open child's title ends some
            ' entry's text because entries carry a prefix.
            window.ShowDropDown()
            Dim texts = window.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToList
            window.HideDropDown()
            For Each child In main.MdiChildren
                Assert.Contains(texts, Function(t) t.EndsWith(child.Text))
            Next
            ' There are two children: the Projects window opened at load and About.
            Assert.Equal(2, main.MdiChildren.Length)
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub HoveringATopMenuOpensIt()
        Dim main = NewMain()
        Try
            Answering(Sub() main.Show())
            ' OnMouseHover is protected on ToolStripItem, so it is invoked by reflection to
            ' imitate a hover.
            Dim onMouseHover = GetType(ToolStripItem).GetMethod("OnMouseHover", Flags)
            For Each name In {"FileToolStripMenuItem", "ViewToolStripMenuItem", "WindowToolStripMenuItem", "HelpToolStripMenuItem"}
                Dim menu = Item(main, name)
                onMouseHover.Invoke(menu, {EventArgs.Empty})
                Assert.True(menu.DropDown.Visible, name)
                ' Closing each drop-down makes the next menu start from closed.
                menu.HideDropDown()
            Next
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RefreshTimerReadsTheUnitSets()
        Dim main = NewMain()
        Try
            Answering(Sub() main.Show())
            ' tmrRefresh must already be running after load. Invoking its protected OnTick runs
            ' the Tick handler at once instead of waiting for the interval.
            Dim timer = CType(GetType(mdiParent).GetProperty("tmrRefresh", Flags).GetValue(main), Timer)
            Assert.True(timer.Enabled)
            Dim onTick = GetType(Timer).GetMethod("OnTick", Flags)
            Assert.Empty(Answering(Sub() onTick.Invoke(timer, {EventArgs.Empty})))
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExitClosesTheProgram()
        Dim main = NewMain()
        Answering(Sub() main.Show())
        ' Exit raises no message and leaves the window hidden and gone from OpenForms.
        Assert.Empty(Answering(Sub() Item(main, "ExitToolStripMenuItem").PerformClick()))
        Assert.DoesNotContain(main, Application.OpenForms.Cast(Of Form))
        Assert.False(main.Visible)
    End Sub

End Class
