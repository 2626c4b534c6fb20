Imports System.IO
Imports Microsoft.Win32

Public Class Update
    Dim rm As New GardeLia.ResourceManager

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Try
            'Search for TelviRex and make sure it is closed

            Dim pList() As Process = Process.GetProcesses
            For i As Short = 0 To pList.Length - 1
                ' Mono reads each name only when asked, and throws for a process that has exited since
                ' the list was taken: such a process is skipped.
                Try
                    Debug.Print(pList(i).ProcessName)
                    If pList(i).ProcessName.ToLower.IndexOf("rofloperformance") > -1 Then
                        If MessageBox.Show("The TelviRex Performance software is currently running and needs to be closed before it can be updated.  Do you want to close it now?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            pList(i).Kill()
                            pList(i).WaitForExit()
                        Else
                            ' Leaving here skips Application.Exit, so the form stays open and nothing
                            ' is copied.
                            Exit Sub
                        End If
                    End If
                Catch ex As InvalidOperationException
                End Try
            Next
            UpdateNewEXE()
        Catch ex As Exception
            MessageBox.Show("Error in Update_click-" & ex.Message)
        End Try
        ' This runs after both success and error. It closes the form, which triggers the
        ' FormClosing cleanup.
        Application.Exit()
    End Sub

    Private Sub UpdateNewEXE()
        Try
            ' The copies read from Application.StartupPath, so the embedded files have to be
            ' written out first.
            rm.WriteResourceToFile(System.Reflection.Assembly.GetExecutingAssembly)
            ' get install location from the registry
            Dim loc As String = FindInstallLocation()
            ' The copies below join loc and the file name directly, so they rely on loc ending in
            ' "\".
            If Directory.Exists(loc) Then
                ' Copying the new bits to the old dir...
                File.Copy(Path.Combine(Application.StartupPath, "TelviRexPerformance.exe"), loc & "TelviRexPerformance.exe", True)
                File.Copy(Path.Combine(Application.StartupPath, "SelbeBex.dll"), loc & "SelbeBex.dll", True)
                File.Copy(Path.Combine(Application.StartupPath, "TelviRexUserInstructions.pdf"), loc & "TelviRexUserInstructions.pdf", True)
                If Not Directory.Exists(Path.Combine(loc, "C:\TelviRex")) Then
                    Directory.CreateDirectory(Path.Combine(loc, "C:\TelviRex"))
                End If
                Dim a As String() = Directory.GetFiles(Application.StartupPath, "*.sql")
                For Each b As String In a
                    ' Only the file name is kept, so each script lands directly in C:\TelviRex.
                    Dim c As String = Path.GetFileName(b)
                    File.Copy(b, Path.Combine(loc, "C:\TelviRex", c), True)
                Next
                MessageBox.Show("Update Complete!")
            Else
                MessageBox.Show("Installation folder not found.")
            End If
        Catch ex As Exception
            MessageBox.Show("Error in update-" & ex.Message)
        End Try

    End Sub

    Private Function FindInstallLocation() As String
        Dim roflokey1 As RegistryKey = Registry.LocalMachine.OpenSubKey("software\classes\installer\Assemblies\", False)
        If roflokey1 Is Nothing Then Return ""
        Dim subkeys() As String = roflokey1.GetSubKeyNames
        roflokey1.Close()
        For Each k As String In subkeys
            If k.IndexOf("TelviRexPerformance.exe") > -1 Then
                'Return the folder
                k = k.Replace("|", Path.DirectorySeparatorChar)
                ' Registry subkey names use "|" in place of "\". Cutting after the last "\" keeps
                ' the trailing backslash, so "C:|App|TelviRexPerformance.exe" becomes "C:\App\".
                k = k.Substring(0, k.LastIndexOf(Path.DirectorySeparatorChar) + 1)
                Return k
            End If
        Next
        ' An empty result fails the Directory.Exists check in UpdateNewEXE, which then reports the
        ' folder as not found.
        Return ""
    End Function

    Private Sub Update_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub Update_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            rm.SafeDelete("TelviRexPerformance.exe")
        Catch ex As Exception
            ' Just keep going
        End Try
        Try
            rm.SafeDelete("SelbeBex.dll")
        Catch ex As Exception
            ' Just keep going
        End Try
        Try
            rm.SafeDelete("TelviRexUserInstructions.pdf")
        Catch ex As Exception
            ' Just keep going
        End Try
        ' Each delete has its own Try so that one failure does not stop the rest.
        Dim a As String() = Directory.GetFiles(Application.StartupPath, "*.sql")
        For Each b As String In a
            Dim c As String = b.Substring(b.LastIndexOf("\") + 1)
            Try
                rm.SafeDelete(c)
            Catch ex As Exception
                ' Just keep going
            End Try
        Next

    End Sub

    Private Sub Update_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
