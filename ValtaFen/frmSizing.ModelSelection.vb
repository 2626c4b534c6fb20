Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports SelbeBex.GardeLia
Imports ValtaFen.Utilities

Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

#Region " Types "
#End Region

#Region "cboModel_SelectedChange"
#End Region


    Private Sub cboModel_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboModel.SelectionChangeCommitted
        '   Retrieve _
        '           the clsModel
        clsModels.Retrieve(cboModel.SelectedValue)
        ' Only ModelType is copied here. clsSizing.Model still holds the previous model, which the
        ' recalc check below relies on.
        clsSizing.ModelType = clsModels.ModelType
        ' Cleared first so angles from the previously picked model do not pile up in the list.
        cboPortAngle.Items.Clear()

        '   Set _
        '           the port angles
        If gAdminMode = "Yes" Then
            ' PO1 is listed only when it differs from PO2, so the list never shows the same angle
            ' twice. Admin mode ignores SkipPortAngle1.
            If clsModels.PO1 <> clsModels.PO2 Then cboPortAngle.Items.Add(clsModels.PO1)
        Else
            If Not clsModels.SkipPortAngle1 Then
                ' Outside admin mode, a model flagged SkipPortAngle1 offers only PO2 and PO3.
                If clsModels.PO1 <> clsModels.PO2 Then cboPortAngle.Items.Add(clsModels.PO1)
            End If
        End If
        cboPortAngle.Items.Add(clsModels.PO2)
        cboPortAngle.Items.Add(clsModels.PO3)

        '   Set _
        '           the model automatically and change the port angles   
        cboPortAngle.Tag = cboModel.SelectedValue

        '   Set _
        '           the speed
        tbarSpeed.Minimum = clsModels.Minspd
        ' The TrackBar moves its Value into the new range itself. If Maxspd were below Minspd,
        ' Minimum would be pulled down to Maxspd.
        tbarSpeed.Maximum = clsModels.Maxspd

        '   Set _
        '           the recalc button redish _
        '           to indicate that they _
        '           neet to recalc
        If cboModel.SelectedValue <> clsSizing.Model Then
            ' The text is only ever set here, never cleared, so picking the old model back still
            ' leaves the marker showing.
            btnRecalc.Text = "*Recalc*"
        End If
    End Sub


    Private Sub cboModelS1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboModelS1.SelectionChangeCommitted
        '   Retrieve _
        '           the clsModel
        clsModels.Retrieve(cboModelS1.SelectedValue)
        ' Stage one reuses clsModels and clsSizing, the same objects as the single-unit picker, so
        ' a pick here overwrites that data.
        clsSizing.ModelType = clsModels.ModelType
        cboPortAngleS1.Items.Clear()

        '   Set _
        '           the port angles
        If gAdminMode = "Yes" Then
            If clsModels.PO1 <> clsModels.PO2 Then cboPortAngleS1.Items.Add(clsModels.PO1)
        Else
            If Not clsModels.SkipPortAngle1 Then
                If clsModels.PO1 <> clsModels.PO2 Then cboPortAngleS1.Items.Add(clsModels.PO1)
            End If
        End If
        cboPortAngleS1.Items.Add(clsModels.PO2)
        cboPortAngleS1.Items.Add(clsModels.PO3)

        '   Set _
        '           the model automatically and change the port angles   
        cboPortAngleS1.Tag = cboModelS1.SelectedValue

        '   Set _
        '           the speed
        tbarSpeedS1.Minimum = clsModels.Minspd
        tbarSpeedS1.Maximum = clsModels.Maxspd

        '   Set _
        '           the recalc button redish _
        '           to indicate that they _
        '           neet to recalc
        If cboModelS1.SelectedValue <> clsSizing.Model Then
            btnRecalc.Text = "*Recalc*"
        End If

        '   Go see _
        '           if two stage is checked
        If rdoDriveThru2c.Checked Then Call rdoDriveThru2c_CheckedChanged(Nothing, Nothing)
    End Sub


    Private Sub cboModelS2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboModelS2.SelectionChangeCommitted
        '   Retrieve _
        '           the clsModel
        clsModel2.Retrieve(cboModelS2.SelectedValue)
        ' Stage two keeps its own clsModel2 and clsSizing2, so the two stages can hold different
        ' models.
        clsSizing2.ModelType = clsModel2.ModelType
        cboPortAngleS2.Items.Clear()

        '   Set _
        '           the port angles
        If gAdminMode = "Yes" Then
            If clsModel2.PO1 <> clsModel2.PO2 Then cboPortAngleS2.Items.Add(clsModel2.PO1)
        Else
            If Not clsModel2.SkipPortAngle1 Then
                If clsModel2.PO1 <> clsModel2.PO2 Then cboPortAngleS2.Items.Add(clsModel2.PO1)
            End If
        End If
        cboPortAngleS2.Items.Add(clsModel2.PO2)
        cboPortAngleS2.Items.Add(clsModel2.PO3)

        '   Set _
        '           the model automatically and change the port angles   
        cboPortAngleS2.Tag = cboModelS2.SelectedValue

        '   Set _
        '           the speed
        tbarSpeedS2.Minimum = clsModel2.Minspd
        tbarSpeedS2.Maximum = clsModel2.Maxspd

        '   Set _
        '           the recalc button redish _
        '           to indicate that they _
        '           neet to recalc
        If cboModelS2.SelectedValue <> clsSizing2.Model Then
            btnRecalc.Text = "*Recalc*"
        End If

        '   Go see _
        '           if two stage is checked
        If rdoDriveThru2c.Checked Then Call rdoDriveThru2c_CheckedChanged(Nothing, Nothing)
    End Sub

End Class
