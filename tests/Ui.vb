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

    ''' <summary>Runs an action that shows a modal form of type T, works on the form while it is open, then closes it.</summary>
    Public Function WithDialog(Of T As Form)(ByVal action As Action, ByVal work As Action(Of T)) As List(Of String)
        Dim failure As Exception = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.OfType(Of T).FirstOrDefault
                                   If dialog Is Nothing OrElse Not dialog.Visible Then Return
                                   timer.Stop()
                                   Try
                                       work(dialog)
                                   Catch ex As Exception
                                       failure = ex
                                   Finally
                                       dialog.Close()
                                   End Try
                               End Sub
        timer.Start()
        Try
            Dim messages = Answering(action)
            If failure IsNot Nothing Then Throw failure
            Return messages
        Finally
            timer.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs an action that shows a file dialog (Mono's DialogForm), types the file name into its name
    ''' box (an empty name keeps the one the program put there) and clicks its Open/Save button, as a
    ''' user would. A dialog still open a second later is cancelled, so none is left waiting.
    ''' </summary>
    Public Function ChoosingFile(ByVal fileName As String, ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim timer As New Timer With {.Interval = 20}
        Dim ticks As Integer = 0
        AddHandler timer.Tick, Sub()
                                   Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.GetType.Name = "DialogForm" AndAlso o.Visible)
                                   If box Is Nothing Then Return
                                   ticks += 1
                                   If ticks > 50 Then box.DialogResult = DialogResult.Cancel
                                   If ticks > 1 Then Return
                                   Dim dialog = CType(box.GetType.GetField("owner", flags).GetValue(box), FileDialog)
                                   If fileName <> "" Then CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = fileName
                                   CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
                               End Sub
        timer.Start()
        Try
            Return Answering(action, answer)
        Finally
            timer.Dispose()
        End Try
    End Function

    ''' <summary>A control of a form by name, searched through all its containers.</summary>
    Public Function Find(Of T As Control)(ByVal form As Control, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True).Single, T)
    End Function
End Module
