Imports SelbeBex.GardeLia

''' <summary>
''' Edits the DefaultUOMs parameter, the unit IDs a new sizing starts with, in the order
''' frmSizing reads them: temperature, elevation, pressure, volume, HP, jacket heat, cooling water
''' flow, cooling media, oil consumption. Entries past these nine are saved back unchanged.
''' </summary>
Public Class frmDefaults
    Dim clsParameter As New clstblParameter

    Private Function UOMCombos() As ComboBox()
        Return New ComboBox() {cboTempUOM, cboElevationUOM, cboPressureUOM, cboVolumeUOM, cboHPUOM, cboJacketHeatUOM, cboCoolingWaterFlowUOM, cboCoolingMediaUOM, cboOilFlowUOM}
    End Function

    Private Sub frmDefaults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lists() As DataTable = {Conversions.GetTempuratureUOMDT, Conversions.GetElevationUOMDT, Conversions.GetPressureUOMDT, Conversions.GetVolumeUOMDT, Conversions.GetHPUOMDT, Conversions.GetJacketHeatUOMDT, Conversions.GetCoolingWaterFlowUOMDT, Conversions.GetCoolingMediaUOMDT, Conversions.GetOilFlowUOMDT}
        Dim combos() As ComboBox = UOMCombos()

        ' A missing parameter starts from the same eleven 1s frmSizing creates.
        Call clsParameter.RetrieveByName("DefaultUOMs")
        If clsParameter.EOF Then
            Call clsParameter.Create()
            clsParameter.Name = "DefaultUOMs"
            clsParameter.Value = "1,1,1,1,1,1,1,1,1,1,1"
        End If
        Dim aNum() As String = clsParameter.Value.Split(","c)

        For i As Integer = 0 To combos.Length - 1
            combos(i).DisplayMember = "UOM"
            combos(i).ValueMember = "ID"
            combos(i).DataSource = lists(i)
            combos(i).SelectedValue = CInt(aNum(i))
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim aNum() As String = clsParameter.Value.Split(","c)
        Dim combos() As ComboBox = UOMCombos()
        For i As Integer = 0 To combos.Length - 1
            aNum(i) = CStr(combos(i).SelectedValue)
        Next
        clsParameter.Value = String.Join(",", aNum)
        Call clsParameter.Save()
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
