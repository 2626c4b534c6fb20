' Stand-in for the Crystal Reports engine and viewer, which can't be had here: a plain
' replacement with only the members the program calls. A report keeps the tables it is given,
' and the viewer shows the report's name and the rows of each table (the main report's, then
' each subreport's), so a preview shows what the program computed. The .rpt layouts are not
' rebuilt, and nothing is printed.
Imports System.Data
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Private mDataSource As DataTable
        Private ReadOnly mSubreports As New Subreports

        ''' <summary>
        ''' The report's class name, e.g. SizingSpecSheet.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Return Me.GetType.Name
            End Get
        End Property

        ''' <summary>
        ''' The table last given to SetDataSource, or Nothing.
        ''' </summary>
        Public ReadOnly Property DataSource As DataTable
            Get
                Return mDataSource
            End Get
        End Property

        Public ReadOnly Property Subreports As Subreports
            Get
                Return mSubreports
            End Get
        End Property

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            mDataSource = dataTable
        End Sub

        ''' <summary>
        ''' The tables are read when the viewer shows the report, so there is nothing to reload.
        ''' </summary>
        Public Sub Refresh()
        End Sub

        ''' <summary>
        ''' There is no printer here: nothing is printed.
        ''' </summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
        End Sub
    End Class

    Public Class ReportClass
        Inherits ReportDocument
    End Class

    ''' <summary>
    ''' A report's subreports in order. Without the .rpt layouts no report defines any, so each is
    ''' made on first use.
    ''' </summary>
    Public Class Subreports
        Private ReadOnly mList As New List(Of ReportDocument)

        Default Public ReadOnly Property Item(ByVal index As Integer) As ReportDocument
            Get
                Do While mList.Count <= index
                    mList.Add(New ReportDocument)
                Loop
                Return mList(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property
    End Class

End Namespace

Namespace CrystalDecisions.[Shared]

    ''' <summary>
    ''' The program gives the allowed formats as a number (15); the viewer stand-in exports nothing.
    ''' </summary>
    <Flags()>
    Public Enum ViewerExportFormats
        NoFormat = 0
    End Enum

End Namespace

Namespace CrystalDecisions.Windows.Forms

    ''' <summary>
    ''' Shows the report set as ReportSource as text: its name, then each table's name, columns
    ''' and rows.
    ''' </summary>
    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly txtReport As New TextBox
        Private mReportSource As Object

        Public Sub New()
            txtReport.Multiline = True
            txtReport.ReadOnly = True
            txtReport.WordWrap = False
            txtReport.ScrollBars = ScrollBars.Both
            txtReport.Dock = DockStyle.Fill
            txtReport.Font = New Font(FontFamily.GenericMonospace, 9)
            Controls.Add(txtReport)
        End Sub

        Public Property AllowedExportFormats As CrystalDecisions.Shared.ViewerExportFormats

        Public Property ReportSource As Object
            Get
                Return mReportSource
            End Get
            Set(ByVal value As Object)
                mReportSource = value
                Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument = value
                Dim sb As New StringBuilder
                If report IsNot Nothing Then
                    sb.AppendLine(report.Name)
                    AppendTable(sb, report.DataSource)
                    For i As Integer = 0 To report.Subreports.Count - 1
                        AppendTable(sb, report.Subreports(i).DataSource)
                    Next
                End If
                txtReport.Text = sb.ToString
            End Set
        End Property

        Private Sub AppendTable(ByVal sb As StringBuilder, ByVal dt As DataTable)
            If dt Is Nothing Then Return
            sb.AppendLine()
            sb.AppendLine(dt.TableName & " (" & dt.Rows.Count & " rows)")
            sb.AppendLine(String.Join(" | ", (From c As DataColumn In dt.Columns Select c.ColumnName)))
            For Each dr As DataRow In dt.Rows
                sb.AppendLine(String.Join(" | ", dr.ItemArray))
            Next
        End Sub
    End Class

End Namespace
