' Stands in for ComponentOne C1.Win.C1Chart (C1.Win.C1Chart.2): a line chart control with a chart area (axes
' with titles and a fixed Y range), a legend and chart groups holding data series. Drawn with GDI+.
Imports System.ComponentModel

Namespace C1.Win.C1Chart

    ''' <summary>
    ''' The area, axes, legend, groups and series are plain holders that C1Chart reads only in
    ''' OnPaint. OnPaint gathers the series of every group and finds the range of all their points.
    ''' An axis Min or Max that was set replaces that range, and setting either one clears the
    ''' matching Auto flag, which is what OnPaint checks. The grid, labels, titles, lines and legend
    ''' are then drawn inside fixed pixel margins.
    ''' </summary>
    Public Enum FitTypeEnum
        None
        Line
        Spline
        Beziers
    End Enum

    Public Class ChartBorder
        Public Property BorderStyle As Integer
        Public Property Thickness As Integer = 1
        Public Property Color As Color = Color.Black
    End Class

    Public Class ChartStyle
        Private _border As New ChartBorder
        Public Property Font As Font
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Empty
        Public ReadOnly Property Border As ChartBorder
            Get
                Return _border
            End Get
        End Property
    End Class

    Public Class Axis
        Private _min As Double = Double.NaN, _max As Double = Double.NaN
        Public Property Text As String = ""
        Public Property AutoMinor As Boolean = True
        Public Property AutoMin As Boolean = True
        Public Property AutoMax As Boolean = True
        Public Property Min As Double
            Get
                Return _min
            End Get
            Set(ByVal value As Double)
                _min = value : AutoMin = False
            End Set
        End Property
        Public Property Max As Double
            Get
                Return _max
            End Get
            Set(ByVal value As Double)
                _max = value : AutoMax = False
            End Set
        End Property
        Public Sub SetMinMax(ByVal minValue As Object, ByVal maxValue As Object)
            Min = CDbl(minValue)
            Max = CDbl(maxValue)
        End Sub
    End Class

    Public Class ChartArea
        Private _style As New ChartStyle
        Private _x As New Axis, _y As New Axis
        Public Property Visible As Boolean = True
        Public ReadOnly Property Style As ChartStyle
            Get
                Return _style
            End Get
        End Property
        Public ReadOnly Property AxisX As Axis
            Get
                Return _x
            End Get
        End Property
        Public ReadOnly Property AxisY As Axis
            Get
                Return _y
            End Get
        End Property
    End Class

    Public Class Legend
        Private _style As New ChartStyle
        Public Property Text As String = ""
        Public Property Visible As Boolean
        Public ReadOnly Property Style As ChartStyle
            Get
                Return _style
            End Get
        End Property
    End Class

    Public Class ChartDataArray
        Friend _values As New List(Of Object)
        Public Sub CopyDataIn(ByVal data As Object)
            _values.Clear()
            If TypeOf data Is IEnumerable Then
                For Each v As Object In CType(data, IEnumerable)
                    _values.Add(v)
                Next
            End If
        End Sub
        Public ReadOnly Property Length As Integer
            Get
                Return _values.Count
            End Get
        End Property
    End Class

    Public Class ChartLineStyle
        Public Property Thickness As Integer = 1
        Public Property Color As Color = Color.Empty
    End Class

    Public Class ChartDataSeries
        Private _x As New ChartDataArray, _y As New ChartDataArray, _points As New ChartDataArray
        Private _line As New ChartLineStyle
        ''' <summary>
        ''' Only Spline gives a curve in this stub; Beziers is drawn as straight segments, unlike
        ''' the ComponentOne chart, which draws a Bezier fit.
        ''' </summary>
        Public Property FitType As FitTypeEnum = FitTypeEnum.Line
        Public Property Label As String = ""
        Public ReadOnly Property X As ChartDataArray
            Get
                Return _x
            End Get
        End Property
        Public ReadOnly Property Y As ChartDataArray
            Get
                Return _y
            End Get
        End Property
        ''' Points as PointF values; copying them in also fills X and Y.
        Public ReadOnly Property PointData As ChartDataArray
            Get
                Return _points
            End Get
        End Property
        Public ReadOnly Property LineStyle As ChartLineStyle
            Get
                Return _line
            End Get
        End Property
        Friend Function GetPoints() As List(Of PointF)
            Dim res As New List(Of PointF)
            If _points.Length > 0 Then
                For Each v As Object In _points._values
                    If TypeOf v Is PointF Then res.Add(CType(v, PointF))
                Next
            Else
                For i As Integer = 0 To Math.Min(_x.Length, _y.Length) - 1
                    res.Add(New PointF(CSng(_x._values(i)), CSng(_y._values(i))))
                Next
            End If
            Return res
        End Function
    End Class

    Public Class ChartDataSeriesCollection
        Inherits System.Collections.ObjectModel.Collection(Of ChartDataSeries)
    End Class

    Public Class ChartData
        Private _list As New ChartDataSeriesCollection
        Public ReadOnly Property SeriesList As ChartDataSeriesCollection
            Get
                Return _list
            End Get
        End Property
    End Class

    Public Class ChartGroup
        Private _data As New ChartData
        Public ReadOnly Property ChartData As ChartData
            Get
                Return _data
            End Get
        End Property
    End Class

    Public Class ChartGroupsCollection
        Inherits System.Collections.ObjectModel.Collection(Of ChartGroup)
    End Class

    Public Class C1Chart
        Inherits Control
        Implements ISupportInitialize

        Private _groups As New ChartGroupsCollection
        Private _area As New ChartArea
        Private _legend As New Legend
        Private Shared ReadOnly Palette() As Color = {Color.Blue, Color.Red, Color.Green, Color.DarkOrange, Color.Purple, Color.Teal, Color.Brown, Color.Magenta, Color.Olive, Color.Navy}

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
            Reset()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' The designer's saved layout; the chart keeps it as text.
        Public Property PropBag As String

        Public ReadOnly Property ChartArea As ChartArea
            Get
                Return _area
            End Get
        End Property

        Public ReadOnly Property Legend As Legend
            Get
                Return _legend
            End Get
        End Property

        Public ReadOnly Property ChartGroups As ChartGroupsCollection
            Get
                Return _groups
            End Get
        End Property

        ''' Back to an empty chart: two groups without series, default area and legend.
        Public Sub Reset()
            _groups.Clear()
            _groups.Add(New ChartGroup())
            _groups.Add(New ChartGroup())
            _area = New ChartArea()
            _legend = New Legend()
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim series As New List(Of ChartDataSeries)
            For Each grp As ChartGroup In _groups
                series.AddRange(grp.ChartData.SeriesList)
            Next
            Dim font As Font = If(_area.Style.Font, Me.Font)
            Dim xmin As Double = Double.MaxValue, xmax As Double = Double.MinValue, ymin As Double = Double.MaxValue, ymax As Double = Double.MinValue
            For Each s As ChartDataSeries In series
                For Each p As PointF In s.GetPoints()
                    xmin = Math.Min(xmin, p.X) : xmax = Math.Max(xmax, p.X)
                    ymin = Math.Min(ymin, p.Y) : ymax = Math.Max(ymax, p.Y)
                Next
            Next
            If xmin > xmax Then xmin = 0 : xmax = 1 : ymin = 0 : ymax = 1
            If Not _area.AxisX.AutoMin AndAlso Not Double.IsNaN(_area.AxisX.Min) Then xmin = _area.AxisX.Min
            If Not _area.AxisX.AutoMax AndAlso Not Double.IsNaN(_area.AxisX.Max) Then xmax = _area.AxisX.Max
            If Not _area.AxisY.AutoMin AndAlso Not Double.IsNaN(_area.AxisY.Min) Then ymin = _area.AxisY.Min
            If Not _area.AxisY.AutoMax AndAlso Not Double.IsNaN(_area.AxisY.Max) Then ymax = _area.AxisY.Max
            If xmax <= xmin Then xmax = xmin + 1
            If ymax <= ymin Then ymax = ymin + 1
            Dim legendW As Integer = 0
            If _legend.Visible AndAlso series.Count > 0 Then legendW = 110
            Dim plot As New Rectangle(60, 10, Math.Max(10, Width - 80 - legendW), Math.Max(10, Height - 60))
            If Not _area.Visible Then Return
            g.DrawRectangle(Pens.Black, plot)
            ' axis ticks and labels
            For i As Integer = 0 To 5
                Dim yv As Double = ymin + (ymax - ymin) * i / 5
                Dim py As Integer = plot.Bottom - CInt(plot.Height * i / 5)
                g.DrawLine(Pens.LightGray, plot.Left + 1, py, plot.Right - 1, py)
                TextRenderer.DrawText(g, yv.ToString("G4"), Me.Font, New Rectangle(0, py - 8, plot.Left - 4, 16), Color.Black, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
                Dim xv As Double = xmin + (xmax - xmin) * i / 5
                Dim px As Integer = plot.Left + CInt(plot.Width * i / 5)
                TextRenderer.DrawText(g, xv.ToString("G4"), Me.Font, New Rectangle(px - 30, plot.Bottom + 2, 60, 16), Color.Black, TextFormatFlags.HorizontalCenter)
            Next
            TextRenderer.DrawText(g, _area.AxisX.Text, font, New Rectangle(plot.Left, plot.Bottom + 20, plot.Width, 20), Color.Black, TextFormatFlags.HorizontalCenter)
            Dim st As Drawing2D.GraphicsState = g.Save()
            g.TranslateTransform(2, plot.Top + plot.Height \ 2)
            g.RotateTransform(-90)
            Dim sz As SizeF = g.MeasureString(_area.AxisY.Text, font)
            g.DrawString(_area.AxisY.Text, font, Brushes.Black, -sz.Width / 2, 0)
            g.Restore(st)
            ' series
            g.SetClip(plot)
            For i As Integer = 0 To series.Count - 1
                Dim s As ChartDataSeries = series(i)
                Dim col As Color = If(s.LineStyle.Color.IsEmpty, Palette(i Mod Palette.Length), s.LineStyle.Color)
                Dim pts As New List(Of PointF)
                For Each p As PointF In s.GetPoints()
                    pts.Add(New PointF(CSng(plot.Left + (p.X - xmin) / (xmax - xmin) * plot.Width), CSng(plot.Bottom - (p.Y - ymin) / (ymax - ymin) * plot.Height)))
                Next
                Using pen As New Pen(col, Math.Max(1, s.LineStyle.Thickness))
                    If pts.Count > 1 Then
                        If s.FitType = FitTypeEnum.Spline Then g.DrawCurve(pen, pts.ToArray()) Else g.DrawLines(pen, pts.ToArray())
                    End If
                    For Each p As PointF In pts
                        g.FillRectangle(New SolidBrush(col), p.X - 2, p.Y - 2, 4, 4)
                    Next
                End Using
            Next
            g.ResetClip()
            ' legend
            If legendW > 0 Then
                Dim lf As Font = If(_legend.Style.Font, Me.Font)
                Dim lx As Integer = plot.Right + 10, ly As Integer = plot.Top
                TextRenderer.DrawText(g, _legend.Text, lf, New Point(lx, ly), Color.Black)
                ly += lf.Height + 4
                For i As Integer = 0 To series.Count - 1
                    Dim col As Color = If(series(i).LineStyle.Color.IsEmpty, Palette(i Mod Palette.Length), series(i).LineStyle.Color)
                    Using pen As New Pen(col, 2)
                        g.DrawLine(pen, lx, ly + 7, lx + 16, ly + 7)
                    End Using
                    TextRenderer.DrawText(g, series(i).Label, Me.Font, New Point(lx + 20, ly), Color.Black)
                    ly += Me.Font.Height + 2
                Next
                ' Border Color and Thickness are ignored here: any nonzero BorderStyle gives a
                ' one-pixel black frame.
                If _legend.Style.Border.BorderStyle <> 0 Then g.DrawRectangle(Pens.Black, plot.Right + 6, plot.Top - 2, legendW - 10, ly - plot.Top + 4)
            End If
        End Sub
    End Class

End Namespace
