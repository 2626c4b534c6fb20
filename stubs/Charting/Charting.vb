' Stand-in for the .NET chart control (System.Windows.Forms.DataVisualization.Charting), which
' Mono does not implement: a plain replacement with only the members the program uses. The chart
' keeps its chart areas, legends and series, each series keeps its points, and the chart draws
' each series as a line scaled to its area's axes, with grid labels, axis titles and a legend.
' SaveImage writes the same drawing to a file.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Only Line is defined here, while the .NET enum has many chart types; Draw never reads a
    ''' series' ChartType and draws each series as a line.
    ''' </summary>
    Public Enum SeriesChartType
        Line
    End Enum

    ''' <summary>
    ''' Only Solid and Dot exist here, while the .NET enum also has NotSet, Dash, DashDot and
    ''' DashDotDot, so its members carry other numbers.
    ''' </summary>
    Public Enum ChartDashStyle
        Solid
        Dot
    End Enum

    ''' <summary>
    ''' A chart area, legend or series: found in its collection by name.
    ''' </summary>
    Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
        Friend Chart As Chart
    End Class

    ''' <summary>
    ''' The chart's areas, legends or series, by index or by name.
    ''' </summary>
    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        Private ReadOnly mChart As Chart

        Friend Sub New(chart As Chart)
            mChart = chart
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                For Each element As T In Me
                    If element.Name = name Then Return element
                Next
                Throw New ArgumentException("The chart has no element named '" & name & "'.")
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            item.Chart = mChart
            MyBase.InsertItem(index, item)
            mChart.Invalidate()
        End Sub
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement

        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Axis
        Private mRoundValues As Boolean

        Public Property Title As String = ""
        Public Property TitleFont As Font = New Font(FontFamily.GenericSansSerif, 8.0!)
        ''' <summary>
        ''' Largest share (percent) of the area the axis labels may take.
        ''' </summary>
        Public Property MaximumAutoSize As Single = 75.0!
        ''' <summary>
        ''' NaN: taken from the points.
        ''' </summary>
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        ''' <summary>
        ''' With an end taken from the points, the scale reaches zero.
        ''' </summary>
        Public Property IsStartedFromZero As Boolean = True

        ''' <summary>
        ''' Puts the axis labels on whole multiples of the label interval.
        ''' </summary>
        Public Sub RoundAxisValues()
            mRoundValues = True
        End Sub

        ''' <summary>
        ''' The ends of the scale for these values, and the label values along it.
        ''' </summary>
        Friend Function Scale(values As List(Of Double), ByRef low As Double, ByRef high As Double) As List(Of Double)
            Dim autoLow As Boolean = Double.IsNaN(Minimum)
            Dim autoHigh As Boolean = Double.IsNaN(Maximum)
            low = If(autoLow, If(values.Count > 0, values.Min(), 0), Minimum)
            high = If(autoHigh, If(values.Count > 0, values.Max(), 1), Maximum)
            If IsStartedFromZero Then
                If autoLow AndAlso low > 0 Then low = 0
                If autoHigh AndAlso high < 0 Then high = 0
            End If
            If high <= low Then high = low + 1

            ' A step of 1, 2 or 5 times a power of ten, giving four to eight intervals.
            Dim rough As Double = (high - low) / 8
            Dim power As Double = Math.Pow(10, Math.Floor(Math.Log10(rough)))
            Dim interval As Double = power * 10
            For Each factor As Double In {1, 2, 5}
                If factor * power >= rough Then
                    interval = factor * power
                    Exit For
                End If
            Next

            If autoLow Then low = Math.Floor(low / interval) * interval
            If autoHigh Then high = Math.Ceiling(high / interval) * interval

            Dim first As Double = low
            If mRoundValues Then first = Math.Ceiling(low / interval - 0.000001) * interval
            Dim labels As New List(Of Double)
            Dim i As Integer = 0
            Do While first + i * interval <= high + interval * 0.000001
                labels.Add(Math.Round(first + i * interval, 10))
                i += 1
            Loop
            Return labels
        End Function
    End Class

    Public Class Legend
        Inherits ChartNamedElement

        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public Property BorderColor As Color = Color.Empty
        ''' <summary>
        ''' The chart area the legend is drawn inside.
        ''' </summary>
        Public Property DockedToChartArea As String = ""
    End Class

    Public Class Series
        Inherits ChartNamedElement

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public ReadOnly Property Points As DataPointCollection
        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property Color As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property Legend As String = ""
        Public Property LegendText As String = ""
        Public Property IsVisibleInLegend As Boolean = True
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly mSeries As Series

        Friend Sub New(series As Series)
            mSeries = series
        End Sub

        ''' <summary>
        ''' Adds a point and returns its index.
        ''' </summary>
        Public Function AddXY(xValue As Object, yValue As Object) As Integer
            ' CDbl takes only numbers and numeric text, so a DateTime X value fails here, where
            ' the .NET AddXY stores it as an OLE Automation date; only one Y value can be given,
            ' unlike the .NET method's array of Y values.
            Add(New DataPoint With {.XValue = CDbl(xValue), .YValues = {CDbl(yValue)}})
            Return Count - 1
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            MyBase.InsertItem(index, item)
            If mSeries.Chart IsNot Nothing Then mSeries.Chart.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If mSeries.Chart IsNot Nothing Then mSeries.Chart.Invalidate()
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Palette As Color() = {Color.FromArgb(65, 140, 240), Color.FromArgb(252, 180, 65),
            Color.FromArgb(224, 64, 10), Color.FromArgb(5, 100, 146)}

        Public Sub New()
            ChartAreas = New ChartNamedElementCollection(Of ChartArea)(Me)
            Legends = New ChartNamedElementCollection(Of Legend)(Me)
            Series = New ChartNamedElementCollection(Of Series)(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Public ReadOnly Property ChartAreas As ChartNamedElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As ChartNamedElementCollection(Of Legend)
        Public ReadOnly Property Series As ChartNamedElementCollection(Of Series)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Writes the chart, drawn at its present size, to an image file.
        ''' </summary>
        Public Sub SaveImage(imageFileName As String, format As ImageFormat)
            Using image As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                Using g As Graphics = Graphics.FromImage(image)
                    g.Clear(BackColor)
                    Draw(g)
                End Using
                image.Save(imageFileName, format)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics)
        End Sub

        ''' <summary>
        ''' The chart areas share the chart's height, one below the other.
        ''' </summary>
        Private Sub Draw(g As Graphics)
            If ChartAreas.Count = 0 Then Return
            Dim height As Integer = ClientSize.Height \ ChartAreas.Count
            For i As Integer = 0 To ChartAreas.Count - 1
                DrawArea(g, ChartAreas(i), New Rectangle(0, i * height, ClientSize.Width, height))
            Next
        End Sub

        Private Sub DrawArea(g As Graphics, area As ChartArea, bounds As Rectangle)
            Dim inArea As New List(Of Series)
            For Each s As Series In Series
                If s.ChartArea = area.Name OrElse (s.ChartArea = "" AndAlso area Is ChartAreas(0)) Then inArea.Add(s)
            Next
            Dim xs As New List(Of Double), ys As New List(Of Double)
            For Each s As Series In inArea
                For Each p As DataPoint In s.Points
                    xs.Add(p.XValue)
                    ys.Add(p.YValues(0))
                Next
            Next
            Dim xLow, xHigh, yLow, yHigh As Double
            Dim xLabels As List(Of Double) = area.AxisX.Scale(xs, xLow, xHigh)
            Dim yLabels As List(Of Double) = area.AxisY.Scale(ys, yLow, yHigh)

            ' Room for the labels and titles left of and below the plot.
            Dim labelWidth As Single = 0
            ' Nothing here reads the axis's MaximumAutoSize, so the label room has no cap, unlike
            ' the .NET chart, where that property limits the share of the area the labels may
            ' take.
            For Each v As Double In yLabels
                labelWidth = Math.Max(labelWidth, g.MeasureString(v.ToString(), Font).Width)
            Next
            Dim yTitleHeight As Integer = If(area.AxisY.Title = "", 0, area.AxisY.TitleFont.Height)
            Dim xTitleHeight As Integer = If(area.AxisX.Title = "", 0, area.AxisX.TitleFont.Height)
            Dim left As Integer = bounds.Left + 6 + yTitleHeight + CInt(labelWidth) + 6
            Dim bottom As Integer = bounds.Bottom - 6 - xTitleHeight - Font.Height - 4
            Dim plot As New Rectangle(left, bounds.Top + 10, Math.Max(bounds.Right - 20 - left, 1), Math.Max(bottom - bounds.Top - 10, 1))

            Dim toX = Function(v As Double) CSng(plot.Left + (v - xLow) / (xHigh - xLow) * plot.Width)
            Dim toY = Function(v As Double) CSng(plot.Bottom - (v - yLow) / (yHigh - yLow) * plot.Height)

            ' Grid and labels.
            Using grid As New Pen(Color.LightGray), text As New SolidBrush(ForeColor)
                For Each v As Double In xLabels
                    Dim x As Single = toX(v)
                    g.DrawLine(grid, x, plot.Top, x, plot.Bottom)
                    Dim size As SizeF = g.MeasureString(v.ToString(), Font)
                    g.DrawString(v.ToString(), Font, text, x - size.Width / 2, plot.Bottom + 4)
                Next
                For Each v As Double In yLabels
                    Dim y As Single = toY(v)
                    g.DrawLine(grid, plot.Left, y, plot.Right, y)
                    Dim size As SizeF = g.MeasureString(v.ToString(), Font)
                    g.DrawString(v.ToString(), Font, text, plot.Left - 4 - size.Width, y - size.Height / 2)
                Next

                ' Axis titles: the X title below the labels, the Y title turned up the left side.
                If xTitleHeight > 0 Then
                    Dim size As SizeF = g.MeasureString(area.AxisX.Title, area.AxisX.TitleFont)
                    g.DrawString(area.AxisX.Title, area.AxisX.TitleFont, text, plot.Left + (plot.Width - size.Width) / 2, bounds.Bottom - 4 - xTitleHeight)
                End If
                If yTitleHeight > 0 Then
                    Dim size As SizeF = g.MeasureString(area.AxisY.Title, area.AxisY.TitleFont)
                    Dim state As GraphicsState = g.Save()
                    g.TranslateTransform(bounds.Left + 4, plot.Top + (plot.Height + size.Width) / 2)
                    g.RotateTransform(-90)
                    g.DrawString(area.AxisY.Title, area.AxisY.TitleFont, text, 0, 0)
                    g.Restore(state)
                End If
            End Using

            ' Axis lines.
            Using axisPen As New Pen(Color.Black)
                g.DrawLine(axisPen, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
                g.DrawLine(axisPen, plot.Left, plot.Top, plot.Left, plot.Bottom)
            End Using

            ' The series, clipped to the plot.
            Dim clip As Region = g.Clip
            g.SetClip(plot)
            g.SmoothingMode = SmoothingMode.AntiAlias
            For Each s As Series In inArea
                Dim points As New List(Of PointF)
                For Each p As DataPoint In s.Points
                    points.Add(New PointF(toX(p.XValue), toY(p.YValues(0))))
                Next
                Using linePen As New Pen(SeriesColor(s), s.BorderWidth)
                    linePen.DashStyle = ToDashStyle(s.BorderDashStyle)
                    If points.Count > 1 Then
                        g.DrawLines(linePen, points.ToArray())
                    ElseIf points.Count = 1 Then
                        g.FillEllipse(linePen.Brush, points(0).X - s.BorderWidth, points(0).Y - s.BorderWidth, 2 * s.BorderWidth, 2 * s.BorderWidth)
                    End If
                End Using
            Next
            g.SmoothingMode = SmoothingMode.Default
            g.Clip = clip

            For Each l As Legend In Legends
                If l.DockedToChartArea = area.Name OrElse (l.DockedToChartArea = "" AndAlso area Is ChartAreas(0)) Then DrawLegend(g, l, plot)
            Next
        End Sub

        ''' <summary>
        ''' The legend's series as rows of a line sample and text, at the top of the plot, placed
        ''' left, centre or right by its Alignment.
        ''' </summary>
        Private Sub DrawLegend(g As Graphics, l As Legend, plot As Rectangle)
            Dim items As New List(Of Series)
            Dim textWidth As Single = 0
            For Each s As Series In Series
                If s.Legend = l.Name AndAlso s.IsVisibleInLegend Then
                    items.Add(s)
                    textWidth = Math.Max(textWidth, g.MeasureString(LegendText(s), Font).Width)
                End If
            Next
            If items.Count = 0 Then Return

            Dim box As New Rectangle(0, plot.Top + 4, 36 + CInt(textWidth) + 4, items.Count * Font.Height + 6)
            Select Case l.Alignment
                Case StringAlignment.Far : box.X = plot.Right - box.Width - 4
                Case StringAlignment.Center : box.X = plot.Left + (plot.Width - box.Width) \ 2
                Case Else : box.X = plot.Left + 4
            End Select
            g.FillRectangle(Brushes.White, box)
            If Not l.BorderColor.IsEmpty Then
                Using border As New Pen(l.BorderColor)
                    g.DrawRectangle(border, box)
                End Using
            End If
            Using text As New SolidBrush(ForeColor)
                For i As Integer = 0 To items.Count - 1
                    Dim y As Integer = box.Top + 3 + i * Font.Height
                    Using linePen As New Pen(SeriesColor(items(i)), items(i).BorderWidth)
                        linePen.DashStyle = ToDashStyle(items(i).BorderDashStyle)
                        g.DrawLine(linePen, box.Left + 4, y + Font.Height \ 2, box.Left + 30, y + Font.Height \ 2)
                    End Using
                    g.DrawString(LegendText(items(i)), Font, text, box.Left + 34, y)
                Next
            End Using
        End Sub

        Private Function LegendText(s As Series) As String
            Return If(s.LegendText = "", s.Name, s.LegendText)
        End Function

        Private Function SeriesColor(s As Series) As Color
            If Not s.Color.IsEmpty Then Return s.Color
            Return Palette(Series.IndexOf(s) Mod Palette.Length)
        End Function

        Private Shared Function ToDashStyle(style As ChartDashStyle) As DashStyle
            Return If(style = ChartDashStyle.Dot, DashStyle.Dot, DashStyle.Solid)
        End Function
    End Class

End Namespace
