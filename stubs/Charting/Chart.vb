' A small stand-in for System.Windows.Forms.DataVisualization.Charting, used where the framework's
' own assembly is not at hand (Mono's throws NotImplementedException as soon as a ChartArea or
' Series is added). It holds only the members DalveLin calls, and it draws for real: a dotted grid,
' axis lines and labels for the first chart area, and each enabled series as a polyline.

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Only two of the library's dash styles are defined in this stub, while the library's enum has
    ''' more members.
    ''' </summary>
    Public Enum ChartDashStyle
        Solid
        Dot
    End Enum

    ''' <summary>
    ''' FastLine is the only chart type in this stub, while the library offers many.
    ''' </summary>
    Public Enum SeriesChartType
        FastLine
    End Enum

    Public Class Chart
        Inherits Control

        Public ReadOnly Property ChartAreas As New ChartAreaCollection(Me)
        Public ReadOnly Property Series As New SeriesCollection(Me)

        Public Sub New()
            DoubleBuffered = True
            SetStyle(ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ChartAreas.Count = 0 Then Return
            ' Only the first chart area is drawn, and every shown series goes into it; the library
            ' draws each area and puts each series in the area it names.
            Dim area = ChartAreas(0)
            Dim shown = Series.Where(Function(s) s.Enabled AndAlso s.Points.Count > 0).ToList()
            Dim pts = shown.SelectMany(Function(s) s.Points).ToList()
            Dim x0, x1, y0, y1 As Double
            AxisRange(area.AxisX, pts.Select(Function(p) p.XValue), x0, x1)
            AxisRange(area.AxisY, pts.Select(Function(p) p.YValues(0)), y0, y1)

            Dim g = e.Graphics
            Dim plot As New Rectangle(45, 10, ClientSize.Width - 60, ClientSize.Height - 35)
            If plot.Width < 2 OrElse plot.Height < 2 Then Return
            Dim px = Function(x As Double) CSng(Math.Max(-10000.0, Math.Min(10000.0, plot.Left + (x - x0) / (x1 - x0) * plot.Width)))
            Dim py = Function(y As Double) CSng(Math.Max(-10000.0, Math.Min(10000.0, plot.Bottom - (y - y0) / (y1 - y0) * plot.Height)))

            Using fmt As New StringFormat()
                For Each v In Ticks(x0, x1, GridStep(area.AxisX, x0, x1))
                    DrawGrid(g, area.AxisX.MajorGrid, px(v), plot.Top, px(v), plot.Bottom)
                Next
                For Each v In Ticks(y0, y1, GridStep(area.AxisY, y0, y1))
                    DrawGrid(g, area.AxisY.MajorGrid, plot.Left, py(v), plot.Right, py(v))
                Next
                fmt.Alignment = StringAlignment.Center
                For Each v In Ticks(x0, x1, LabelStep(area.AxisX, x0, x1))
                    g.DrawString(v.ToString("0.##"), Font, Brushes.Black, px(v), plot.Bottom + 4, fmt)
                Next
                fmt.Alignment = StringAlignment.Far
                fmt.LineAlignment = StringAlignment.Center
                For Each v In Ticks(y0, y1, LabelStep(area.AxisY, y0, y1))
                    g.DrawString(v.ToString("0.##"), Font, Brushes.Black, plot.Left - 4, py(v), fmt)
                Next
            End Using
            Using pen As New Pen(Color.Black, Math.Max(1, area.AxisY.LineWidth))
                g.DrawLine(pen, plot.Left, plot.Top, plot.Left, plot.Bottom)
            End Using
            Using pen As New Pen(Color.Black, Math.Max(1, area.AxisX.LineWidth))
                g.DrawLine(pen, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            End Using

            g.SetClip(Rectangle.Inflate(plot, 3, 3))
            g.SmoothingMode = SmoothingMode.AntiAlias
            For Each s In shown
                Dim line = s.Points.Select(Function(p) New PointF(px(p.XValue), py(p.YValues(0)))).ToArray()
                ' A series with no color is drawn blue in this stub; the library gives it a color
                ' from the chart's palette.
                Dim c = If(s.Color.IsEmpty, Color.Blue, s.Color)
                If line.Length = 1 Then
                    Using b As New SolidBrush(c)
                        g.FillRectangle(b, line(0).X - 2, line(0).Y - 2, 4, 4)
                    End Using
                Else
                    Using pen As New Pen(c, Math.Max(1, s.BorderWidth))
                        g.DrawLines(pen, line)
                    End Using
                End If
            Next
            g.ResetClip()
        End Sub

        ' Minimum and Maximum where set; otherwise from the data, taking in 0 and rounding out to
        ' the axis interval.
        Private Shared Sub AxisRange(axis As Axis, values As IEnumerable(Of Double), ByRef lo As Double, ByRef hi As Double)
            Dim data = values.Where(Function(v) Not Double.IsNaN(v) AndAlso Not Double.IsInfinity(v)).ToList()
            Dim dMin = If(data.Count > 0, Math.Min(0, data.Min()), 0)
            Dim dMax = If(data.Count > 0, data.Max(), 0)
            If axis.Interval > 0 Then
                dMin = Math.Floor(dMin / axis.Interval) * axis.Interval
                dMax = Math.Ceiling(dMax / axis.Interval) * axis.Interval
            End If
            lo = If(Double.IsNaN(axis.Minimum), dMin, axis.Minimum)
            hi = If(Double.IsNaN(axis.Maximum), dMax, axis.Maximum)
            If Not hi > lo Then hi = lo + If(axis.Interval > 0, axis.Interval, 1)
        End Sub

        Private Shared Function GridStep(axis As Axis, lo As Double, hi As Double) As Double
            Return If(axis.Interval > 0, axis.Interval, (hi - lo) / 5)
        End Function

        Private Shared Function LabelStep(axis As Axis, lo As Double, hi As Double) As Double
            Return If(axis.LabelStyle.Interval > 0, axis.LabelStyle.Interval, GridStep(axis, lo, hi))
        End Function

        ' Multiples of stepSize within lo..hi, at most 500 of them.
        Private Shared Iterator Function Ticks(lo As Double, hi As Double, stepSize As Double) As IEnumerable(Of Double)
            Dim first = Math.Ceiling(lo / stepSize - 0.000001)
            Dim last = Math.Floor(hi / stepSize + 0.000001)
            Dim n = first
            While n <= last AndAlso n - first < 500
                Yield n * stepSize
                n += 1
            End While
        End Function

        Private Shared Sub DrawGrid(g As Graphics, grid As Grid, xa As Single, ya As Single, xb As Single, yb As Single)
            Using pen As New Pen(grid.LineColor)
                If grid.LineDashStyle = ChartDashStyle.Dot Then pen.DashStyle = DashStyle.Dot
                g.DrawLine(pen, xa, ya, xb, yb)
            End Using
        End Sub
    End Class

    ''' <summary>Base of chart areas and series: a name, and the chart to repaint on a change.</summary>
    Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
        Friend Chart As Chart

        Friend Sub Repaint()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        Private ReadOnly owner As Chart

        Friend Sub New(owner As Chart)
            Me.owner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                For Each element In Me
                    If element.Name = name Then Return element
                Next
                Throw New ArgumentException("No chart element named '" & name & "'.")
            End Get
        End Property

        ''' <summary>
        ''' Names are not checked here, so a duplicate name is accepted and the by-name lookup
        ''' returns the first match; the library throws on a duplicate name.
        ''' </summary>
        Protected Overrides Sub InsertItem(index As Integer, item As T)
            item.Chart = owner
            MyBase.InsertItem(index, item)
            owner.Invalidate()
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits ChartNamedElementCollection(Of ChartArea)

        Friend Sub New(owner As Chart)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)

        Friend Sub New(owner As Chart)
            MyBase.New(owner)
        End Sub

        Public Overloads Function Add(name As String) As Series
            Dim s As New Series(name)
            Add(s)
            Return s
        End Function
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement

        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle()

        Public Sub New()
            AxisX = New Axis(Me)
            AxisY = New Axis(Me)
        End Sub
    End Class

    Public Class ChartArea3DStyle
        ''' <summary>Only stored; this stand-in draws no 3D.</summary>
        Public Property IsRightAngleAxes As Boolean = True
    End Class

    Public Class Axis
        Private ReadOnly area As ChartArea
        Private min As Double = Double.NaN
        Private max As Double = Double.NaN

        Friend Sub New(area As ChartArea)
            Me.area = area
        End Sub

        ''' <summary>Grid spacing; 0 means five equal steps.</summary>
        Public Property Interval As Double
        ''' <summary>
        ''' In this stub, changing Interval, LineWidth, the label style or the grid does not repaint
        ''' the chart, and only Minimum and Maximum do; the library invalidates the chart on these
        ''' changes too.
        ''' </summary>
        Public Property LineWidth As Integer = 1
        Public ReadOnly Property LabelStyle As New LabelStyle()
        Public ReadOnly Property MajorGrid As New Grid()

        ''' <summary>NaN (the default) takes the bound from the data.</summary>
        Public Property Minimum As Double
            Get
                Return min
            End Get
            Set(value As Double)
                min = value
                area.Repaint()
            End Set
        End Property

        Public Property Maximum As Double
            Get
                Return max
            End Get
            Set(value As Double)
                max = value
                area.Repaint()
            End Set
        End Property
    End Class

    Public Class LabelStyle
        ''' <summary>Label spacing; 0 means the axis Interval.</summary>
        Public Property Interval As Double
    End Class

    Public Class Grid
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class

    Public Class Series
        Inherits ChartNamedElement

        Private isEnabled As Boolean = True

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Sub New(name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public ReadOnly Property Points As DataPointCollection
        ''' <summary>
        ''' ChartType is only stored and every series is drawn as a polyline; in the library the
        ''' default type is Column and the type chooses how the series is drawn.
        ''' </summary>
        Public Property ChartType As SeriesChartType = SeriesChartType.FastLine
        Public Property BorderWidth As Integer = 1
        Public Property Color As Color = Color.Empty

        Public Property Enabled As Boolean
            Get
                Return isEnabled
            End Get
            Set(value As Boolean)
                isEnabled = value
                Repaint()
            End Set
        End Property
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly owner As Series

        Friend Sub New(owner As Series)
            Me.owner = owner
        End Sub

        ''' <summary>Replaces all points by (x, y) pairs; each element is converted with Convert.ToDouble.</summary>
        Public Sub DataBindXY(xValues As IEnumerable, yValues As IEnumerable)
            Clear()
            Dim ys = yValues.GetEnumerator()
            For Each x In xValues
                If Not ys.MoveNext() Then Exit For
                Add(New DataPoint(Convert.ToDouble(x), Convert.ToDouble(ys.Current)))
            Next
            owner.Repaint()
        End Sub
    End Class

    Public Class DataPoint
        Public Sub New(xValue As Double, yValue As Double)
            Me.XValue = xValue
            YValues = {yValue}
        End Sub

        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

End Namespace
