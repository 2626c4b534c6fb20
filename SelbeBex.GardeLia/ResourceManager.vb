Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

' The updater compiles this file too (EvvaFen.vbproj), so the namespace is spelled out.
Namespace Global.SelbeBex.GardeLia

    ''' <summary>
    ''' Writes the files embedded in a program out beside it, under their resource names, and
    ''' deletes them again.
    ''' </summary>
    Public Class ResourceManager

        ''' <summary>
        ''' Writes the files embedded in asm to Application.StartupPath, named as the resource; the
        ''' forms' own .resources are not files to write.
        ''' </summary>
        Public Sub WriteResourceToFile(ByVal asm As Assembly)
            For Each resName As String In asm.GetManifestResourceNames
                If resName.EndsWith(".resources") Then Continue For
                Using res As Stream = asm.GetManifestResourceStream(resName)
                    Using fs As New FileStream(Path.Combine(Application.StartupPath, resName), FileMode.Create)
                        res.CopyTo(fs)
                    End Using
                End Using
            Next
        End Sub

        ''' <summary>
        ''' Deletes fileName from Application.StartupPath when it is there.
        ''' </summary>
        Public Sub SafeDelete(ByVal fileName As String)
            Dim fullName As String = Path.Combine(Application.StartupPath, fileName)
            If File.Exists(fullName) Then
                File.Delete(fullName)
            End If
        End Sub

    End Class

End Namespace
