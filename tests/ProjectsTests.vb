Imports System.IO
Imports System.Reflection

''' <summary>
''' The Projects window (frmProposals) as the program opens it: mdiParent starts, then a Projects
''' window is opened on a fresh database with mdiParent as its MdiParent, as the Projects menu does.
''' </summary>
Public Class ProjectsTests
    Implements IDisposable

    ''' <summary>
    ''' The main window that every Projects window in this class is parented to; Dispose closes it,
    ''' and each test gets a new instance with its own.
    ''' </summary>
    Private ReadOnly main As New mdiParent

    ''' <summary>
    ''' The main window is shown inside Answering so any message it raises is handled, then the
    ''' database is replaced with a fresh one before any project is stored.
    ''' </summary>
    Public Sub New()
        Answering(Sub() main.Show())
        UseNewDatabase()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Any question raised while the main window closes is answered No.
        Answering(Sub() main.Close(), DialogResult.No)
    End Sub

    ''' <summary>
    ''' Opens the window as the Projects menu does, as an MDI child of main, and fails the test if
    ''' opening shows any message.
    ''' </summary>
    Private Function OpenProjects() As frmProposals
        Dim projects As New frmProposals
        projects.MdiParent = main
        Assert.Empty(Answering(Sub() projects.Show()))
        Return projects
    End Function

    Private Function Grid(ByVal projects As frmProposals) As DataGridView
        Return Find(Of DataGridView)(projects, "grdProposals")
    End Function

    ''' <summary>
    ''' Reads one grid column top to bottom as strings, in display order, so tests can compare it
    ''' with an ordered list of expected values.
    ''' </summary>
    Private Function Rows(ByVal projects As frmProposals, ByVal column As String) As List(Of String)
        Return (From r As DataGridViewRow In Grid(projects).Rows Select CStr(r.Cells(column).Value)).ToList
    End Function

    ''' <summary>
    ''' Counts the rows a raw SQL query returns on the local database, so tests check stored state
    ''' apart from what the window shows.
    ''' </summary>
    Private Function Count(ByVal sql As String) As Integer
        Return New clsLocalDb().CreateDT(sql).Rows.Count
    End Function

    ''' <summary>
    ''' Stores a project under the key Year/SalesOffice/ID, with each text field prefixed by the
    ''' customer name so one filter text matches one project. For example, customer "Beta" gives the
    ''' user "user Beta", which the filter "user b" picks out. The entered date defaults to
    ''' 01/15/2025.
    ''' </summary>
    Private Function NewProject(ByVal year As Integer, ByVal type As String, ByVal id As Integer, ByVal customer As String, Optional ByVal entered As String = "01/15/2025") As Integer
        Dim proposal As New clstblProposals
        proposal.Create()
        proposal.Year = year
        proposal.SalesOffice = type
        proposal.ID = id
        proposal.CustomerName = customer
        proposal.UserName = "user " & customer
        proposal.Destination = "dest " & customer
        proposal.PurchaseReference = "ref " & customer
        proposal.Appl = "appl " & customer
        proposal.SerialNumber = "sn " & customer
        proposal.EnteredDate = CDate(entered)
        proposal.Save()
        Return proposal.ProposalID
    End Function

    ''' <summary>A sizing of the project with a gas, a warning and a curve point.</summary>
    Private Function NewSizing(ByVal proposalID As Integer, ByVal alternate As Integer, ByVal model As String, Optional ByVal stage As Integer = 0) As Integer
        ' Each sizing gets exactly one gas, one warning and one curve point, so every child table
        ' holds as many rows as there are sizings; for example, three sizings copied give six rows
        ' each. Stage stays 0 for a single stage. Tests pass 1 for a first stage and that first
        ' stage's SizingID for its second stage.
        Dim sizing As New clstblSizings
        sizing.Create()
        sizing.ProposalID = proposalID
        sizing.Alternate = alternate
        sizing.AlternateDescription = "Alternate " & alternate & " " & model
        sizing.Model = model
        sizing.Stage = stage
        sizing.Volume = 500
        sizing.VolumeUOM = 1
        sizing.InletPresUOM = 1
        sizing.DischgPresUOM = 1
        sizing.InletTempUOM = 1
        sizing.Save()
        Dim gas As New clstblSizingGases
        gas.Create()
        gas.SizingID = sizing.SizingID
        gas.GasName = "Hydrogen"
        gas.GasAmount = 40
        gas.Save()
        Dim warning As New clstblSizingWarnings
        warning.Create()
        warning.SizingID = sizing.SizingID
        warning.Warning = "Warning of " & model
        warning.Save()
        Dim curve As New clstblSizingPerformanceCurve
        curve.Create()
        curve.SizingID = sizing.SizingID
        curve.Sequence = 1
        curve.Speed = 800
        curve.Save()
        Return sizing.SizingID
    End Function

    ''' <summary>
    ''' Single fails unless exactly one row carries the ProposalID. The current cell goes on
    ''' CustomerName because ProposalID is a hidden column, and a hidden cell cannot be made
    ''' current.
    ''' </summary>
    Private Sub SelectProject(ByVal projects As frmProposals, ByVal proposalID As Integer)
        Dim g As DataGridView = Grid(projects)
        Dim row As DataGridViewRow = (From r As DataGridViewRow In g.Rows Where CInt(r.Cells("ProposalID").Value) = proposalID).Single
        g.CurrentCell = row.Cells("CustomerName")
    End Sub

    ''' <summary>
    ''' Calls a private instance method of frmProposals by name through reflection, with args as its
    ''' parameters, so GetFilters and the validators can be checked directly.
    ''' </summary>
    Private Function Invoke(ByVal projects As frmProposals, ByVal method As String, ParamArray ByVal args() As Object) As Object
        Return GetType(frmProposals).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(projects, args)
    End Function

    Private Sub PressEnter(ByVal box As TextBox)
        ' Raises the box's protected OnKeyPress with a carriage return, which runs its KeyPress
        ' handlers as if Enter had been typed.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New KeyPressEventArgs(Chr(13))})
    End Sub

    ''' <summary>
    ''' The projects are stored in reverse order, so getting First then Second shows that the grid
    ''' sorts them. The second window opens while the first is still open, so the 217 width must
    ''' already be in gridWidth.xml under LocalApplicationData when it loads.
    ''' </summary>
    <Fact>
    Public Sub ListsTheProjectsAndKeepsTheColumnWidths()
        NewProject(2025, "B", 2, "Second")
        NewProject(2024, "A", 1, "First")
        Dim projects As frmProposals = OpenProjects()
        Assert.Equal({"First", "Second"}, Rows(projects, "CustomerName"))
        Assert.False(Grid(projects).Columns("ProposalID").Visible)
        Assert.Equal("Type", Grid(projects).Columns("SalesOffice").HeaderText)
        Dim widths As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "gridWidth.xml")
        Try
            Grid(projects).Columns("CustomerName").Width = 217
            Dim again As frmProposals = OpenProjects()
            Assert.Equal(217, Grid(again).Columns("CustomerName").Width)
        Finally
            ' Deleting the widths file stops the 217 width from carrying into later tests that
            ' open a Projects window.
            IO.File.Delete(widths)
        End Try
    End Sub

    ''' <summary>
    ''' Each tuple is (box, text typed, the only customer expected). The box is cleared after each
    ''' check so filters never combine. Type "a" finding "A" shows that matching ignores case, and
    ''' "amm" finds Gamma by a substring.
    ''' </summary>
    <Fact>
    Public Sub FiltersOnEachBoxAndOnEnteredDatesAcrossYears()
        NewProject(2024, "A", 1, "Alpha", "12/20/2024")
        NewProject(2025, "B", 2, "Beta", "01/05/2025")
        NewProject(2025, "B", 3, "Gamma", "03/01/2025")
        Dim projects As frmProposals = OpenProjects()
        For Each box In {("txtFindYear", "2024", "Alpha"), ("txtFindType", "a", "Alpha"), ("txtFindID", "3", "Gamma"),
                            ("txtFindCustomer", "amm", "Gamma"), ("txtFindUser", "user b", "Beta"), ("txtFindDestination", "dest g", "Gamma"),
                            ("txtFindReference", "ref a", "Alpha"), ("txtFindApplication", "appl b", "Beta"), ("txtFindSerialNumber", "sn g", "Gamma")}
            Find(Of TextBox)(projects, box.Item1).Text = box.Item2
            Assert.Equal({box.Item3}, Rows(projects, "CustomerName"))
            Find(Of TextBox)(projects, box.Item1).Text = ""
        Next
        ' The range 12/01/2024 to 01/31/2025 crosses a year end: Alpha (12/20/2024) and Beta
        ' (01/05/2025) fall inside it, while Gamma (03/01/2025) does not. The range takes effect
        ' when Enter is pressed in a date box.
        Find(Of TextBox)(projects, "txtFindDateEntered").Text = "12/01/2024"
        Find(Of TextBox)(projects, "txtFindDateEnteredTo").Text = "01/31/2025"
        Assert.Empty(Answering(Sub() PressEnter(Find(Of TextBox)(projects, "txtFindDateEnteredTo"))))
        Assert.Equal({"Alpha", "Beta"}, Rows(projects, "CustomerName"))
        ' Month 13 makes the from-date invalid, so Enter in that box reports it instead of
        ' filtering.
        Find(Of TextBox)(projects, "txtFindDateEntered").Text = "13/45/2024"
        Assert.Equal({"Please enter a valid date."}, Answering(Sub() PressEnter(Find(Of TextBox)(projects, "txtFindDateEntered"))))
        Find(Of Button)(projects, "btnClearFilter").PerformClick()
        Assert.Equal({"Alpha", "Beta", "Gamma"}, Rows(projects, "CustomerName"))
    End Sub

    ''' <summary>
    ''' The clause starts as "1=1 " so any filter can be appended as " AND ..." whichever comes
    ''' first. The apostrophe in O'Neil is doubled to O''Neil for SQL, and an unparsable from-date
    ''' adds nothing. Parsed dates are written as MM/dd/yy, so 12/1/2024 becomes '12/01/24'.
    ''' </summary>
    <Fact>
    Public Sub GetFiltersBuildsTheWhereClauseWithAndWithoutDates()
        Dim projects As frmProposals = OpenProjects()
        Assert.Equal("1=1 ", Invoke(projects, "GetFilters"))
        Find(Of TextBox)(projects, "txtFindCustomer").Text = "O'Neil"
        Find(Of TextBox)(projects, "txtFindDateEntered").Text = "not a date"
        Assert.Equal("1=1  AND CustomerName like '%O''Neil%'", Invoke(projects, "GetFilters"))
        Find(Of TextBox)(projects, "txtFindDateEntered").Text = "12/1/2024"
        Find(Of TextBox)(projects, "txtFindDateEnteredTo").Text = "1/31/2025"
        Assert.Equal("1=1  AND CustomerName like '%O''Neil%' AND EnteredDate >= '12/01/24' AND EnteredDate <= '01/31/25'", Invoke(projects, "GetFilters"))
    End Sub

    ''' <summary>
    ''' The first add must show no message, stores an entered date, and moves the current cell to
    ''' CustomerName. Retyping the type as lowercase "a" is still refused as a repeat of 2025/A/10,
    ''' so the key check ignores case. ID 11 then adds a second row, and a non-numeric ID is
    ''' rejected with its own message.
    ''' </summary>
    <Fact>
    Public Sub AddsAProjectAndRefusesADuplicate()
        Dim projects As frmProposals = OpenProjects()
        Find(Of TextBox)(projects, "txtYear").Text = "2025"
        Find(Of TextBox)(projects, "txtSalesOffice").Text = "A"
        Find(Of TextBox)(projects, "txtID").Text = "10"
        Assert.Empty(Answering(Sub() Find(Of Button)(projects, "btnAdd").PerformClick()))
        Assert.Equal(1, Count("select * from tblProposals where Year = 2025 and SalesOffice = 'A' and ID = 10 and EnteredDate is not null"))
        ' Dates not given keep the 1900 that stands for none, not 2000.
        Assert.Equal(1, Count("select * from tblProposals where ID = 10 and QuoteDate = '01/01/1900'"))
        Assert.Equal("CustomerName", Grid(projects).CurrentCell.OwningColumn.Name)
        Find(Of TextBox)(projects, "txtSalesOffice").Text = "a"
        Assert.Equal({"This Year, Type, and ID have already be used, please update one of the fields."},
                     Answering(Sub() Find(Of Button)(projects, "btnAdd").PerformClick()))
        Find(Of TextBox)(projects, "txtID").Text = "11"
        Assert.Empty(Answering(Sub() Find(Of Button)(projects, "btnAdd").PerformClick()))
        Assert.Equal(2, Grid(projects).Rows.Count)
        Find(Of TextBox)(projects, "txtID").Text = "x"
        Assert.Equal({"ID must be numeric."}, Answering(Sub() Find(Of Button)(projects, "btnAdd").PerformClick()))
    End Sub

    ''' <summary>
    ''' Limits checked on both sides: Year passes at 3000 and fails at 3001. ID passes at 32767, the
    ''' largest 16-bit signed integer, and fails at 32768. Type passes at 50 characters and fails at
    ''' 51. A valid value returns no message text.
    ''' </summary>
    <Fact>
    Public Sub ValidatorsKeepYearIDAndTypeWithinTheirLimits()
        Dim projects As frmProposals = OpenProjects()
        Assert.Equal("", Invoke(projects, "ValidateYear", "3000"))
        Assert.Equal("Year must be less than 3000.", Invoke(projects, "ValidateYear", "3001"))
        Assert.Equal("Year must be numeric.", Invoke(projects, "ValidateYear", "20x5"))
        Assert.Equal("", Invoke(projects, "ValidateID", "32767"))
        Assert.Equal("ID cannot be larger than 32767.", Invoke(projects, "ValidateID", "32768"))
        Assert.Equal("ID must be numeric.", Invoke(projects, "ValidateID", "one"))
        Assert.Equal("", Invoke(projects, "ValidateSalesOffice", New String("T"c, 50)))
        Assert.Equal("Type cannot be longer than 50 characters.", Invoke(projects, "ValidateSalesOffice", New String("T"c, 51)))
    End Sub

    ''' <summary>
    ''' Ending an edit of Destination stores it straight into tblProposals. Changing project 2's ID
    ''' to 1 would repeat the first project's 2025/A/1 key, so EndEdit reports it, and after
    ''' CancelEdit the stored row still has ID 2.
    ''' </summary>
    <Fact>
    Public Sub EditsHeaderFieldsInTheGrid()
        NewProject(2025, "A", 1, "First")
        Dim second As Integer = NewProject(2025, "A", 2, "Second")
        Dim projects As frmProposals = OpenProjects()
        Dim g As DataGridView = Grid(projects)
        SelectProject(projects, second)
        g.CurrentCell = g.CurrentRow.Cells("Destination")
        g.BeginEdit(True)
        g.EditingControl.Text = "Rotterdam"
        Assert.Empty(Answering(Sub() g.EndEdit()))
        Assert.Equal(1, Count("select * from tblProposals where ID = 2 and Destination = 'Rotterdam'"))
        g.CurrentCell = g.CurrentRow.Cells("ID")
        g.BeginEdit(True)
        g.EditingControl.Text = "1"
        Assert.Equal({"This Year, Type, and ID already exists, please try again."}, Answering(Sub() g.EndEdit()))
        g.CancelEdit()
        Assert.Equal(1, Count("select * from tblProposals where ID = 2"))
    End Sub

    ''' <summary>
    ''' After Gone and its two sizings are deleted, each sizing table holds exactly one row, the one
    ''' belonging to Keep, so Keep's sizing and its child rows must survive. Answering Yes confirms
    ''' the delete prompt.
    ''' </summary>
    <Fact>
    Public Sub DeletesAProjectWithAllItsSizings()
        Dim keep As Integer = NewProject(2025, "A", 1, "Keep")
        NewSizing(keep, 1, "4CC")
        Dim gone As Integer = NewProject(2025, "A", 2, "Gone")
        NewSizing(gone, 1, "4CC")
        NewSizing(gone, 2, "19LE")
        Dim projects As frmProposals = OpenProjects()
        SelectProject(projects, gone)
        Assert.Equal({"This will delete the current Project and all its sizings, are you sure?"},
                     Answering(Sub() Find(Of Button)(projects, "btnDelete").PerformClick(), DialogResult.Yes))
        Assert.Equal({"Keep"}, Rows(projects, "CustomerName"))
        Assert.Equal(1, Count("select * from tblSizings"))
        Assert.Equal(1, Count("select * from tblSizingGases"))
        Assert.Equal(1, Count("select * from tblSizingWarnings"))
        Assert.Equal(1, Count("select * from tblSizingPerformanceCurve"))
    End Sub

    ''' <summary>
    ''' The source has three sizing rows: alternate 1, and the two stages of alternate 2, where the
    ''' 206 stage points at the 4CC stage through Stage. The new key 2026/C/5 comes from the entry
    ''' boxes. The copy shows two grid rows, with the second stage folded into Model2. Each child
    ''' table then holds three source rows and three copied rows, six in all, and the copy becomes
    ''' the current grid row.
    ''' </summary>
    <Fact>
    Public Sub CopiesAProjectWithAllItsAlternates()
        Dim source As Integer = NewProject(2025, "A", 1, "Source")
        NewSizing(source, 1, "4CC")
        Dim firstStage As Integer = NewSizing(source, 2, "4CC", 1)
        NewSizing(source, 2, "206", firstStage)
        Dim projects As frmProposals = OpenProjects()
        SelectProject(projects, source)
        Find(Of TextBox)(projects, "txtYear").Text = "2026"
        Find(Of TextBox)(projects, "txtSalesOffice").Text = "C"
        Find(Of TextBox)(projects, "txtID").Text = "5"
        Assert.Equal({"This will copy the selected Project and all its sizings, do you want to continue?"},
                     Answering(Sub() Find(Of Button)(projects, "btnCopy").PerformClick(), DialogResult.Yes))
        Dim copy As New clstblProposals
        Assert.True(copy.RetrieveDuplicate(2026, "C", 5))
        Assert.Equal("Source", copy.CustomerName)
        Assert.Equal(copy.ProposalID, CInt(Grid(projects).CurrentRow.Cells("ProposalID").Value))
        Dim sizings As DataTable = New clstblSizings().RetrieveDTSizingsByProposalGrid(copy.ProposalID)
        Assert.Equal({"4CC|", "4CC|206"}, From r As DataRow In sizings.Rows Select r("Model") & "|" & r("Model2"))
        Assert.Equal(6, Count("select * from tblSizingGases"))
        Assert.Equal(6, Count("select * from tblSizingWarnings"))
        Assert.Equal(6, Count("select * from tblSizingPerformanceCurve"))
    End Sub

    ''' <summary>
    ''' View opens a frmSizing for the selected project under main, and CheckChildForms then reports
    ''' that project as open. Double-clicking the grid on the same project asks whether to open it
    ''' read only. Answering Yes adds a second window whose Recalc button is disabled, while the
    ''' first window keeps it enabled.
    ''' </summary>
    <Fact>
    Public Sub OpensThePerformanceWindowThenASecondOneReadOnly()
        Dim source As Integer = NewProject(2025, "A", 1, "Viewed")
        Dim projects As frmProposals = OpenProjects()
        SelectProject(projects, source)
        Assert.Empty(Answering(Sub() Find(Of Button)(projects, "btnView").PerformClick()))
        Assert.Equal(source, main.MdiChildren.OfType(Of frmSizing).Single.ProposalID)
        Assert.True(main.CheckChildForms(source))
        Assert.Equal({"This Project is already being viewed, do you want to open it Read Only?"},
                     Answering(Sub() GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid(projects), {EventArgs.Empty}), DialogResult.Yes))
        Dim windows = main.MdiChildren.OfType(Of frmSizing).ToList
        Assert.Equal(2, windows.Count)
        Assert.Equal({True, False}, windows.Select(Function(w) Find(Of Button)(w, "btnRecalc").Enabled))
    End Sub

    ''' <summary>
    ''' Export writes project.telvirex into a temporary folder, which the Finally block deletes.
    ''' Importing it back meets the existing 2025/A/1 key, and answering Yes replaces the project:
    ''' it gets a new ProposalID and keeps the same customer. Its two-stage alternate shows as one
    ''' grid row, and only the imported two sizings remain, so the original pair is gone.
    ''' </summary>
    <Fact>
    Public Sub ExportsAProjectAndImportsItBack()
        Dim source As Integer = NewProject(2025, "A", 1, "Exported")
        Dim firstStage As Integer = NewSizing(source, 1, "4CC", 1)
        NewSizing(source, 1, "206", firstStage)
        NewProject(2025, "A", 2, "Other")
        Dim projects As frmProposals = OpenProjects()
        SelectProject(projects, source)
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Dim file As String = Path.Combine(folder, "project.telvirex")
            Assert.Equal({"Export Complete!"}, ChoosingFile(file, Sub() Find(Of Button)(projects, "btnExport").PerformClick()))
            Assert.True(IO.File.Exists(file))

            Assert.Equal({"The performance already exists, do you want to replace the existing performance with the imported one?"},
                         ChoosingFile(file, Sub() Find(Of Button)(projects, "btnImport").PerformClick(), DialogResult.Yes))
            Dim imported As New clstblProposals
            Assert.True(imported.RetrieveDuplicate(2025, "A", 1))
            Assert.NotEqual(source, imported.ProposalID)
            Assert.Equal("Exported", imported.CustomerName)
            Assert.Equal({"Exported", "Other"}, Rows(projects, "CustomerName"))
            Dim sizings As DataTable = New clstblSizings().RetrieveDTSizingsByProposalGrid(imported.ProposalID)
            Assert.Equal({"4CC|206"}, From r As DataRow In sizings.Rows Select r("Model") & "|" & r("Model2"))
            Assert.Equal(2, Count("select * from tblSizings"))
            Assert.Equal(2, Count("select * from tblSizingGases"))
            Assert.Equal(2, Count("select * from tblSizingWarnings"))
            Assert.Equal(2, Count("select * from tblSizingPerformanceCurve"))
            Assert.Equal({"project.telvirex"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' Print lists one row per alternate, three here, because alternate 3's two stages share one
    ''' row. Selecting rows 0 and 2 prints alternate 1 on the single-stage sheet and alternate 3 on
    ''' the two-stage sheet, each in its own PrintReport window, and leaves the 2CC alternate
    ''' unprinted. The first line of each viewer's text is the report name.
    ''' </summary>
    <Fact>
    Public Sub PrintsSpecSheetsForTheChosenAlternates()
        Dim source As Integer = NewProject(2025, "A", 1, "Printed")
        NewSizing(source, 1, "4CC")
        NewSizing(source, 2, "2CC")
        Dim firstStage As Integer = NewSizing(source, 3, "4CC", 1)
        NewSizing(source, 3, "206", firstStage)
        Dim projects As frmProposals = OpenProjects()
        SelectProject(projects, source)
        Find(Of Button)(projects, "btnPrint").PerformClick()
        Dim print As DataGridView = Find(Of DataGridView)(projects, "grdPrint")
        Assert.Equal(3, print.Rows.Count)
        print.ClearSelection()
        print.Rows(0).Selected = True
        print.Rows(2).Selected = True
        Assert.Empty(Answering(Sub() Find(Of Button)(projects, "btnPrintSizing").PerformClick()))
        Dim previews = Application.OpenForms.OfType(Of PrintReport).ToList
        Try
            Dim sheets = previews.Select(Function(p) Find(Of Control)(p, "CrystalReportViewer").Controls(0).Text).ToList
            Assert.Equal({"SizingSpecSheet", "SizingSpecSheet2Stage"}, sheets.Select(Function(t) t.Split(vbLf)(0).Trim()))
            Assert.Contains("Alternate 1 4CC", sheets(0))
            Assert.Contains("Warning of 4CC", sheets(0))
            Assert.Contains("PSIG", sheets(0))
            Assert.DoesNotContain("2CC", sheets(0))
            Assert.Contains("Alternate 3 206", sheets(1))
        Finally
            ' The previews are closed even when a check fails, so none stays open into the next
            ' test.
            previews.ForEach(Sub(p) p.Close())
        End Try
    End Sub

End Class
