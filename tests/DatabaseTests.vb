''' <summary>
''' Checks the data classes against a fresh database per test, because xUnit builds the class, and
''' so runs UseNewDatabase, again for each test. Rows are made with Create, given fields and written
''' by Save, and Retrieve-style calls fill an instance and return whether a row was found. The two
''' helpers make a proposal and a 4CC sizing under it and return their database IDs for tests that
''' need parent rows. The tests cover lookup by name, renames that update a row in place,
''' consecutive identities, the removal of a proposal's sizings on delete, the software version
''' carried by report queries, and SQL errors raised as exceptions.
''' </summary>
Public Class DatabaseTests

    Public Sub New()
        UseNewDatabase()
    End Sub

    Private Function NewProposal() As Integer
        Dim proposal As New clstblProposals
        proposal.Create()
        ' Year, SalesOffice and ID are the same on every proposal, so only the database identity
        ' tells two proposals apart.
        proposal.Year = 2026
        proposal.SalesOffice = "A"
        proposal.ID = 7
        proposal.CustomerName = "Customer"
        proposal.Save()
        Return proposal.ProposalID
    End Function

    Private Function NewSizing(ByVal proposalID As Integer) As Integer
        Dim sizing As New clstblSizings
        sizing.Create()
        sizing.ProposalID = proposalID
        sizing.Alternate = 1
        sizing.Model = "4CC"
        sizing.Save()
        Return sizing.SizingID
    End Function

    <Fact>
    Public Sub ParameterIsSavedRetrievedByNameAndUpdated()
        Dim parameter As New clstblParameter
        parameter.Create()
        parameter.Name = "TestName"
        parameter.Value = "one"
        parameter.Save()
        Dim again As New clstblParameter
        Assert.True(again.RetrieveByName("TestName"))
        Assert.Equal("one", again.Value)
        again.Value = "two"
        again.Save()
        Assert.True(parameter.RetrieveByName("TestName"))
        Assert.Equal("two", parameter.Value)
        Assert.False(parameter.RetrieveByName("Missing"))
        ' Renaming and saving updates the same row: the old name no longer resolves.
        again.Name = "TestRenamed"
        Assert.True(again.Save())
        Assert.False(parameter.RetrieveByName("TestName"))
    End Sub

    <Fact>
    Public Sub ARenamedGasModelOrOilIsSavedOverItsOwnRow()
        Dim gas As New clstblGases
        Assert.True(gas.Retrieve("Methane"))
        gas.GasName = "Natural gas"
        Assert.True(gas.Save())
        ' A fresh instance is used for the old name, so the lookup starts from an empty object and
        ' not from the renamed one.
        Assert.False(New clstblGases().Retrieve("Methane"))
        Dim model As New clstblModels
        Assert.True(model.Retrieve("4CC"))
        Dim sequence = model.SelectionSequence
        model.Model = "4CCX"
        Assert.True(model.Save())
        Assert.False(New clstblModels().Retrieve("4CC"))
        Assert.True(model.Retrieve("4CCX"))
        ' SelectionSequence keeps its value through the rename, so the row was updated, not
        ' replaced.
        Assert.Equal(sequence, model.SelectionSequence)
        Dim oil As New clstblLubeOils
        Assert.True(oil.Retrieve(""))
        oil.OilType = "Standard"
        Assert.True(oil.Save())
        Assert.False(New clstblLubeOils().Retrieve(""))
    End Sub

    <Fact>
    Public Sub ProposalGetsItsIdentityAndDeletingItTakesItsSizings()
        Dim first As Integer = NewProposal()
        Dim second As Integer = NewProposal()
        Assert.True(first > 0)
        ' Identities are consecutive: the second proposal is the first plus one.
        Assert.Equal(first + 1, second)
        Dim sizingID As Integer = NewSizing(second)
        Assert.True(sizingID > 1)
        Dim proposal As New clstblProposals
        proposal.Retrieve(second)
        proposal.Delete()
        ' Deleting the proposal removes its sizings, both from the proposal's table and from
        ' lookup by ID.
        Assert.Equal(0, New clstblSizings().RetrieveDTSizingsByProposal(second).Rows.Count)
        Assert.False(New clstblSizings().Retrieve(sizingID))
    End Sub

    <Fact>
    Public Sub WarningIsSavedThroughClsDbAndReadBack()
        Dim sizingID As Integer = NewSizing(NewProposal())
        Dim warning As New clstblSizingWarnings
        warning.Create()
        warning.SizingID = sizingID
        warning.Warning = "Speed too high"
        warning.FatalWarning = True
        warning.Save()
        Dim again As New clstblSizingWarnings
        ' The lookup matches part of the text, "too high", and still finds the warning.
        Assert.True(again.RetrieveSizingWarningByName(sizingID, "too high"))
        Assert.True(again.RetrieveSizingWarningByFatal(sizingID))
        Assert.Equal(1, again.RetrieveDTSizingWarnings(sizingID).Rows.Count)
    End Sub

    <Fact>
    Public Sub ReportQueriesCarryTheSoftwareVersion()
        Dim sizingID As Integer = NewSizing(NewProposal())
        Dim gas As New clstblSizingGases
        gas.Create()
        gas.SizingID = sizingID
        gas.GasName = "Methane"
        gas.GasAmount = 100
        gas.Save()
        Dim curve As New clstblSizingPerformanceCurve
        curve.Create()
        curve.SizingID = sizingID
        ' ID 0 is set so that RetrieveDTBySizing(sizingID, 0) returns this row.
        curve.ID = 0
        curve.Save()
        ' The version is read from the parameter row named SoftwareVersion; each of the three
        ' report queries must return that same value.
        Dim version As String = New clstblParameter().RetrieveDT().Select("Name = 'SoftwareVersion'")(0)("Value")
        Assert.Equal(version, New clstblSizings().RetrieveDTSizingReport({sizingID}).Rows(0)("SoftwareVersion"))
        Assert.Equal(version, New clstblSizingGases().RetrieveDTGasReportBySizing(sizingID).Rows(0)("SoftwareVersion"))
        Assert.Equal(version, New clstblSizingPerformanceCurve().RetrieveDTBySizing(sizingID, 0).Rows(0)("SoftwareVersion"))
    End Sub

    <Fact>
    Public Sub FailingStatementRaisesTheSqlErrorMessage()
        ' ThrowsAny accepts any exception type; only the message, which must name the missing
        ' table, is checked.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Sub() Call New clstblParameter().ExecuteSQL("Update tblNoSuchTable set x = 1"))
        Assert.Contains("tblNoSuchTable", ex.Message)
    End Sub

End Class
