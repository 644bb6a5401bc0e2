' Stand-in for the chart control of System.Windows.Forms.DataVisualization, whose Mono build throws
' NotImplementedException. It keeps only the members the program calls, and draws each series as a
' line through its points, scaled to the control, with the series names as a legend at its top left.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line
    End Enum

    Public Enum ChartValueType
        [Single]
    End Enum

    Public Class Axis
        Public Property Minimum As Double = Double.NaN
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
    End Class

    Public Class Legend
        Public Property Name As String
    End Class

    Public Class Series
        Public Property ChartArea As String
        Public Property ChartType As SeriesChartType
        Public Property CustomProperties As String
        Public Property Legend As String
        Public Property Name As String
        Public Property XValueType As ChartValueType
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of PointF)

        Friend Chart As Chart

        ''' <summary>
        ''' The library's AddXY returns the new point's index and keeps DataPoint objects with
        ''' Double values; here nothing is returned and each point is stored as a PointF, so only
        ''' Single precision is kept.
        ''' </summary>
        Public Sub AddXY(xValue As Double, yValue As Double)
            Add(New PointF(xValue, yValue))
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As PointF)
            MyBase.InsertItem(index, item)
            Chart?.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Chart?.Invalidate()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Private ReadOnly chart As Chart

        Friend Sub New(chart As Chart)
            Me.chart = chart
        End Sub

        ''' <summary>
        ''' The library throws ArgumentException when a series of that name already exists; this
        ''' stub adds the duplicate without a check.
        ''' </summary>
        Public Overloads Function Add(name As String) As Series
            Dim newSeries As New Series With {.Name = name}
            Add(newSeries)
            Return newSeries
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            item.Points.Chart = chart
            MyBase.InsertItem(index, item)
            chart.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            chart.Invalidate()
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements Global.System.ComponentModel.ISupportInitialize

        Private Shared ReadOnly palette As Color() = {Color.RoyalBlue, Color.OrangeRed, Color.ForestGreen,
            Color.DarkOrchid, Color.Goldenrod, Color.Teal, Color.Crimson, Color.SaddleBrown}

        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Series As New SeriesCollection(Me)

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements Global.System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements Global.System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Unlike the library, this draws no axes, labels or gridlines and ignores ChartType,
        ''' Legends and chart area names.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim area As New Rectangle(10, 10, Width - 20, Height - 20)
            If area.Width < 10 OrElse area.Height < 10 Then Return
            e.Graphics.DrawRectangle(Pens.Gray, area)
            Dim points = Series.SelectMany(Function(s) s.Points).DefaultIfEmpty().ToList()
            Dim minX As Single = points.Min(Function(p) p.X)
            If ChartAreas.Count > 0 AndAlso Not Double.IsNaN(ChartAreas(0).AxisX.Minimum) Then minX = ChartAreas(0).AxisX.Minimum
            Dim minY As Single = points.Min(Function(p) p.Y)
            Dim spanX As Single = Math.Max(points.Max(Function(p) p.X) - minX, Single.Epsilon)
            Dim spanY As Single = Math.Max(points.Max(Function(p) p.Y) - minY, Single.Epsilon)

            For index = 0 To Series.Count - 1
                Dim color = palette(index Mod palette.Length)
                Dim line = Series(index).Points.Select(Function(p) New PointF(
                    area.Left + (p.X - minX) / spanX * area.Width,
                    area.Bottom - (p.Y - minY) / spanY * area.Height)).ToArray()
                Using pen As New Pen(color, 2)
                    If line.Length > 1 Then e.Graphics.DrawLines(pen, line)
                    e.Graphics.DrawLine(pen, area.Left + 10, 20 + index * 18, area.Left + 30, 20 + index * 18)
                End Using
                e.Graphics.DrawString(Series(index).Name, Font, Brushes.Black, area.Left + 34, 13 + index * 18)
            Next
        End Sub

    End Class

End Namespace
