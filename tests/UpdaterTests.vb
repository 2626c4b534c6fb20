Imports System.IO

''' <summary>
''' The updater's job, on install folders registered in Mono's registry (test.sh points MONO_REGISTRY_PATH
''' at a scratch folder). The updater unpacks beside the runner, so the runner's own copies of those files
''' are put aside while it runs.
''' </summary>
Public Class UpdaterTests

    Private Shared ReadOnly Payload As String() = {"TelviRexPerformance.exe", "SelbeBex.dll", "TelviRexUserInstructions.pdf"}
    ' Mono keeps each key as a folder; a name made as a folder keeps its case.
    Private Shared ReadOnly Assemblies As String = Path.Combine(Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH"), "LocalMachine", "software", "classes", "installer", "assemblies")

    <Fact>
    Public Sub ReplacesTheFilesOfTheRegisteredInstallFolderAndCopiesTheScripts()
        Dim install As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Path.GetRandomFileName)).FullName
        Dim key As String = Path.Combine(Assemblies, install.Replace(Path.DirectorySeparatorChar, "|"c) & "|TelviRexPerformance.exe")
        Directory.CreateDirectory(key)
        For Each name As String In Payload
            File.WriteAllText(Path.Combine(install, name), "old")
        Next
        ' A script unpacked beside the updater (the build embeds none).
        File.WriteAllText(Path.Combine(Application.StartupPath, "Update1.sql"), "SELECT 1")
        Try
            Assert.Equal({"Update Complete!"}, RunUpdate())
            For Each name As String In Payload
                Using res As Stream = GetType(EvvaFen.Update).Assembly.GetManifestResourceStream(name), copy As New MemoryStream
                    res.CopyTo(copy)
                    Assert.Equal(copy.ToArray, File.ReadAllBytes(Path.Combine(install, name)))
                End Using
            Next
            ' mdiParent_Load reads the scripts from "C:\TelviRex" in the program's own folder.
            Assert.Equal("SELECT 1", File.ReadAllText(Path.Combine(install, "C:\TelviRex", "Update1.sql")))
            Assert.False(File.Exists(Path.Combine(Application.StartupPath, "Update1.sql")))
        Finally
            File.Delete(Path.Combine(Application.StartupPath, "Update1.sql"))
            Directory.Delete(key)
            Directory.Delete(install, True)
        End Try
    End Sub

    <Fact>
    Public Sub ReportsAnInstallFolderNotFound()
        Directory.CreateDirectory(Assemblies)
        Assert.Equal({"Installation folder not found."}, RunUpdate())
    End Sub

    ''' <summary>
    ''' Clicks Update on a form of its own thread (its Application.Exit ends that thread's message loop),
    ''' answering the message boxes, and checks the unpacked files are gone once it has closed.
    ''' </summary>
    Private Function RunUpdate() As List(Of String)
        Dim aside As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Path.GetRandomFileName)).FullName
        For Each name As String In Payload
            File.Move(Path.Combine(Application.StartupPath, name), Path.Combine(aside, name))
        Next
        Try
            Dim messages As List(Of String) = Nothing
            Dim failure As Exception = Nothing
            Dim t As New Threading.Thread(Sub()
                                              Try
                                                  Dim form As New EvvaFen.Update
                                                  messages = Answering(Sub()
                                                                           form.Show()
                                                                           Find(Of Button)(form, "Button1").PerformClick()
                                                                       End Sub)
                                              Catch ex As Exception
                                                  failure = ex
                                              End Try
                                          End Sub)
            t.SetApartmentState(Threading.ApartmentState.STA)
            t.Start()
            t.Join()
            If failure IsNot Nothing Then Throw failure
            Assert.All(Payload, Sub(name) Assert.False(File.Exists(Path.Combine(Application.StartupPath, name))))
            Assert.False(File.Exists(Path.Combine(Application.StartupPath, "EvvaFen.Update.resources")))
            Return messages
        Finally
            For Each name As String In Payload
                File.Delete(Path.Combine(Application.StartupPath, name))
                File.Move(Path.Combine(aside, name), Path.Combine(Application.StartupPath, name))
            Next
            Directory.Delete(aside)
        End Try
    End Function

End Class
