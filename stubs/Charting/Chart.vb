' Stand-in for the Chart control of System.Windows.Forms.DataVisualization, whose Mono build is an
' empty shell (ChartAreas.Add and Series.Add throw NotImplementedException). It holds only the
' members that Form1 and Form2 use, and paints each series as a line scaled to its own points (an
' empty point breaks the line) with the series names; nothing more.
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line
    End Enum

    Public Class Axis
        ' NaN lets the axis start at the lowest point.
        Public Property Minimum As Double = Double.NaN
    End Class

    Public Class ChartArea
        Public ReadOnly Property AxisX As New Axis

        ' The axes are scaled to the points at each paint.
        Public Sub RecalculateAxesScale()
        End Sub
    End Class

    Public Class Legend
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
        Public Property IsEmpty As Boolean
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Public Function AddXY(ByVal xValue As Double, ByVal yValue As Double) As Integer
            Add(New DataPoint With {.XValue = xValue, .YValues = {yValue}})
            Return Count - 1
        End Function
    End Class

    Public Class Series
        Public Property Name As String
        ''' <summary>
        ''' SeriesChartType has only Line, so every series in this stub is drawn as a line; in the
        ''' library a new series defaults to Column.
        ''' </summary>
        Public Property ChartType As SeriesChartType
        Public ReadOnly Property Points As New DataPointCollection

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Series
            Get
                Return Me.First(Function(s) s.Name = name)
            End Get
        End Property
    End Class

    Public Class Chart
        Inherits Control

        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Series As New SeriesCollection
        Private ReadOnly Colours As Color() = {Color.Blue, Color.Red, Color.Green, Color.DarkOrange, Color.Purple, Color.Brown, Color.Teal}
        ' Points are added without telling the chart, so it repaints itself four times a second.
        Private WithEvents Repaint As New Timer With {.Interval = 250, .Enabled = True}

        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.White
        End Sub

        Private Sub Repaint_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Repaint.Tick
            Invalidate()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Repaint.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim Plot As New Rectangle(10, 10, Width - 20, Height - 40)
            e.Graphics.DrawRectangle(Pens.Gray, Plot)
            Dim Shown = Series.SelectMany(Function(s) s.Points).Where(Function(p) Not p.IsEmpty)
            If Not Shown.Any() Then Return
            Dim XMin As Double = ChartAreas(0).AxisX.Minimum
            If Double.IsNaN(XMin) Then XMin = Shown.Min(Function(p) p.XValue)
            Dim XSpan As Double = Math.Max(Shown.Max(Function(p) p.XValue) - XMin, 0.001)
            e.Graphics.DrawString(XMin.ToString("0.0") & " s", Font, Brushes.Black, Plot.Left, Plot.Bottom + 4)
            e.Graphics.DrawString((XMin + XSpan).ToString("0.0") & " s", Font, Brushes.Black, Plot.Right - 50, Plot.Bottom + 4)

            For i = 0 To Series.Count - 1
                Dim Points = Series(i).Points.Where(Function(p) Not p.IsEmpty)
                Dim Pen As New Pen(Colours(i Mod Colours.Length))
                Dim Brush As New SolidBrush(Pen.Color)
                Dim Name As String = Series(i).Name
                If Points.Any() Then
                    Dim YMin As Double = Points.Min(Function(p) p.YValues(0))
                    Dim YMax As Double = Points.Max(Function(p) p.YValues(0))
                    Dim YSpan As Double = Math.Max(YMax - YMin, 0.001)
                    ' Each series is scaled to its own range, so the range is added to the drawn
                    ' name. The library instead draws a legend showing the series name alone, with
                    ' all series in an area sharing one Y axis.
                    Name &= " (" & YMin.ToString("0.#") & " to " & YMax.ToString("0.#") & ")"
                    Dim Previous As PointF? = Nothing
                    For Each p In Series(i).Points
                        If p.IsEmpty Then
                            Previous = Nothing
                        Else
                            Dim Here As New PointF(Plot.Left + CSng((p.XValue - XMin) / XSpan * Plot.Width), Plot.Bottom - CSng((p.YValues(0) - YMin) / YSpan * Plot.Height))
                            If Previous.HasValue Then e.Graphics.DrawLine(Pen, Previous.Value, Here)
                            Previous = Here
                        End If
                    Next
                End If
                e.Graphics.DrawString(Name, Font, Brush, Plot.Left + 4, Plot.Top + 4 + i * Font.Height)
                Pen.Dispose()
                Brush.Dispose()
            Next
        End Sub
    End Class
End Namespace
