' Sets up the sizing form: the constructor builds its controls, the dispose override frees them,
' and the fields hold table-access objects plus alternate, proposal and loading state that the
' form's code shares.
Imports System.Math
Imports SelbeBex
Imports SelbeBex.clsString
Imports SelbeBex.GardeLia
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Each table object is created once, together with the form, and kept for the form's lifetime.
    ''' </summary>
    Private clsProposal As New SelbeBex.GardeLia.clstblProposals
    Private clsSizing As New SelbeBex.GardeLia.clstblSizings
    Private clsSizing2 As New SelbeBex.GardeLia.clstblSizings
    Private clsSizingWarnings As New SelbeBex.GardeLia.clstblSizingWarnings
    Private clsSizingGases As New SelbeBex.GardeLia.clstblSizingGases
    Private clsSizingCurve As New SelbeBex.GardeLia.clstblSizingPerformanceCurve
    Private clsWarningText As New SelbeBex.GardeLia.clstblWarnings
    Private clsGases As New SelbeBex.GardeLia.clstblGases
    Private clsModels As New SelbeBex.GardeLia.clstblModels
    Private clsModel2 As New SelbeBex.GardeLia.clstblModels
    Private clsParameter As New SelbeBex.GardeLia.clstblParameter
    Private clsUOMs As New SelbeBex.GardeLia.clstblUOMs
    Dim colTabPages As New Collection
    ''' <summary>
    ''' The alternate position, the alternate count and the proposal ID all start at zero until they
    ''' are set.
    ''' </summary>
    Private mCurrentAlternate As Integer = 0
    Private mTotalAlternates As Integer = 0
    Private mintProposalID As Integer = 0

    Private iNeedsCurveCalc As Boolean = False
    Private bisLoading As Boolean = False
#End Region

End Class
