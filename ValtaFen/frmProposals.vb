' Partial form class declaring the controls for a proposals screen: find-filter text boxes,
' buttons for add, delete, filter, print, import and export, a print grid, and file dialogs. It
' also holds per-form state created at construction. That state is a set of table-wrapper objects,
' a shared SqlDataAdapter and DataTable, and four connection settings read from the executable's
' AppSettings. Field initializers run in declaration order, so the configuration is opened before
' the settings that read from it.
Imports System.Data.SqlClient
Imports SelbeBex.GardeLia
Imports System.Configuration

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProposals
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers, including opening the configuration file, run before
    ''' InitializeComponent, so a configuration failure surfaces here before any control exists.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form is disposed even if disposing the component container
        ' throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers elsewhere in the class attach with Handles clauses.
    ''' </summary>
    Friend WithEvents txtSalesOffice As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents txtFindYear As System.Windows.Forms.TextBox
    Friend WithEvents txtFindType As System.Windows.Forms.TextBox
    Friend WithEvents txtFindCustomer As System.Windows.Forms.TextBox
    Friend WithEvents txtFindID As System.Windows.Forms.TextBox
    Friend WithEvents txtFindApplication As System.Windows.Forms.TextBox
    Friend WithEvents txtFindReference As System.Windows.Forms.TextBox
    Friend WithEvents txtFindDestination As System.Windows.Forms.TextBox
    Friend WithEvents txtFindUser As System.Windows.Forms.TextBox
    Friend WithEvents txtFindSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtFindDateEntered As System.Windows.Forms.TextBox
    Friend WithEvents grpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFindDateEnteredTo As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents btnClearFilter As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents grdPrint As System.Windows.Forms.DataGridView
    Friend WithEvents grpPrint As System.Windows.Forms.GroupBox
    Friend WithEvents btnPrintSizing As System.Windows.Forms.Button
    Friend WithEvents btnClosePrint As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' Each wrapper is created once per form instance; clsSizings and clsSizing2 are two
    ''' independent objects of the same type.
    ''' </summary>
    Dim clsProposals As New clstblProposals
    Dim clsSizings As New clstblSizings
    Dim clsSizing2 As New clstblSizings
    Dim clsSizingWarnings As New clstblSizingWarnings
    Dim clsSizingGases As New clstblSizingGases
    Dim clsSizingCurves As New clstblSizingPerformanceCurve

    ''' <summary>
    ''' Dadp and DT live for the whole form, so every use within the form shares the same adapter
    ''' and table.
    ''' </summary>
    Dim Dadp As New SqlDataAdapter
    Dim DT As New DataTable

    ''' <summary>
    ''' This must stay above the four settings fields, because moving it below them would leave cfg
    ''' as Nothing when they are read.
    ''' </summary>
    Dim cfg As Configuration = ConfigurationManager.OpenExeConfiguration(Application.ExecutablePath)

    ''' <summary>
    ''' The indexer returns Nothing for a missing key, so reading Value later on an absent setting
    ''' throws NullReferenceException.
    ''' </summary>
    Dim Server As KeyValueConfigurationElement = cfg.AppSettings.Settings("Server")
    Dim Database As KeyValueConfigurationElement = cfg.AppSettings.Settings("Database")
    Dim Username As KeyValueConfigurationElement = cfg.AppSettings.Settings("Username")
    Dim Password As KeyValueConfigurationElement = cfg.AppSettings.Settings("Password")
End Class
