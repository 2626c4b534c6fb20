Public Class MainWindowTests

    <Fact>
    Public Sub StartsThroughItsLoadAndOpensTheProjectsWindow()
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

End Class
