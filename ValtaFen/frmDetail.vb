Imports SelbeBex.GardeLia

''' <summary>
''' Shows the detail report row of one sizing, in its two-stage form when the sizing has stages.
''' </summary>
Public Class frmDetail
    Dim mSizingID As Integer = 0

    ''' <summary>
    ''' Set this before the form loads; Load reads the sizing by this ID.
    ''' </summary>
    Public WriteOnly Property SizingID() As Integer
        Set(ByVal value As Integer)
            mSizingID = value
        End Set
    End Property

    Private Sub frmDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim clsSizing As New clstblSizings
        clsSizing.Retrieve(mSizingID)
        ' Stage 0 is a single-stage sizing; the first stage of a two-stage one has Stage above 0.
        If clsSizing.Stage = 0 Then
            grdDetail.DataSource = clsSizing.RetrieveDTSizingDetailReport(mSizingID)
        Else
            grdDetail.DataSource = clsSizing.RetrieveDTSizingDetail2StageReport(mSizingID)
        End If
    End Sub
End Class
