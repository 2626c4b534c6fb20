Imports System.Reflection

''' <summary>
''' Drives the program's forms from a test: runs an action while a timer answers every message box
''' it shows (Mono's message box is a form of type MessageBoxForm), and gives back their texts.
''' </summary>
Public Module Ui
    Public Function Answering(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim texts As New List(Of String)
        Dim timer As New Timer With {.Interval = 20}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").ToList
                                       texts.Add(CStr(box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                       box.DialogResult = answer
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
            Application.DoEvents()
        Finally
            timer.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>A control of a form by name, searched through all its containers.</summary>
    Public Function Find(Of T As Control)(ByVal form As Control, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True).Single, T)
    End Function
End Module
