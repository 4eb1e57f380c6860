' Stands in for System.Windows.Forms.DataVisualization (Microsoft Chart Controls), which Mono ships
' without an implementation: the Chart control. It draws its titles, a legend per Legend, and the
' series of each chart area as a pie (flat or 3D) or as columns, and hit-tests what it drew.
Imports ChartSeries = System.Windows.Forms.DataVisualization.Charting.Series

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly s_earthTones As Color() = {Color.FromArgb(255, 128, 0), Color.DarkGoldenrod, Color.FromArgb(192, 64, 0), Color.OliveDrab, Color.Peru, Color.FromArgb(192, 192, 0), Color.ForestGreen, Color.Chocolate, Color.Olive, Color.LightSeaGreen, Color.SandyBrown, Color.FromArgb(0, 192, 0), Color.DarkSeaGreen, Color.Firebrick, Color.SaddleBrown, Color.FromArgb(192, 0, 0)}
        Private Shared ReadOnly s_brightPastel As Color() = {Color.FromArgb(65, 140, 240), Color.FromArgb(252, 180, 65), Color.FromArgb(224, 64, 10), Color.FromArgb(5, 100, 146), Color.FromArgb(191, 191, 191), Color.FromArgb(26, 59, 105), Color.FromArgb(255, 227, 130), Color.FromArgb(18, 156, 221), Color.FromArgb(202, 107, 75), Color.FromArgb(0, 92, 219), Color.FromArgb(243, 210, 136), Color.FromArgb(80, 99, 129), Color.FromArgb(241, 185, 168), Color.FromArgb(224, 131, 10), Color.FromArgb(120, 147, 190)}

        Private Class Hit
            Public Path As GraphicsPath
            Public Result As HitTestResult
        End Class

        Private m_initializing As Boolean
        Private m_palette As ChartColorPalette = ChartColorPalette.BrightPastel
        Private m_borderlineColor As Color = Color.Empty
        Private m_borderlineDashStyle As ChartDashStyle = ChartDashStyle.NotSet

        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Legends As LegendCollection
        Public ReadOnly Property Titles As TitleCollection

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
            ChartAreas = New ChartAreaCollection(Me)
            Series = New SeriesCollection(Me)
            Legends = New LegendCollection(Me)
            Titles = New TitleCollection(Me)
        End Sub

        Public Property Palette As ChartColorPalette
            Get
                Return m_palette
            End Get
            Set(ByVal value As ChartColorPalette)
                m_palette = value
                Invalidate()
            End Set
        End Property

        Public Property BorderlineColor As Color
            Get
                Return m_borderlineColor
            End Get
            Set(ByVal value As Color)
                m_borderlineColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderlineDashStyle As ChartDashStyle
            Get
                Return m_borderlineDashStyle
            End Get
            Set(ByVal value As ChartDashStyle)
                m_borderlineDashStyle = value
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_initializing = False
            Invalidate()
        End Sub

        ''' <summary>What the chart shows at (x, y): a data point, its label or a legend entry.</summary>
        Public Function HitTest(ByVal x As Integer, ByVal y As Integer) As HitTestResult
            ' Hit areas come from drawing the whole chart again into a scratch bitmap. Only data
            ' points, their labels and legend rows are recorded, so titles, axes and the plot area
            ' return the default result. The Chart control's HitTest reports those elements too.
            Dim hits As New List(Of Hit)
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height)), g As Graphics = Graphics.FromImage(bmp)
                Render(g, hits)
            End Using
            Dim result As New HitTestResult
            For i As Integer = hits.Count - 1 To 0 Step -1
                If hits(i).Path.IsVisible(x, y) Then
                    result = hits(i).Result
                    Exit For
                End If
            Next
            For Each h As Hit In hits
                h.Path.Dispose()
            Next
            Return result
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not m_initializing Then Render(e.Graphics, Nothing)
        End Sub

        Private Function PaletteColor(ByVal index As Integer) As Color
            ' Only EarthTones selects its own colours; every other palette value falls back to
            ' BrightPastel. The Chart control has a colour set for each named palette.
            Dim colors As Color() = If(m_palette = ChartColorPalette.EarthTones, s_earthTones, s_brightPastel)
            Return colors(index Mod colors.Length)
        End Function

        Private Shared Sub AddHit(ByVal hits As List(Of Hit), ByVal path As GraphicsPath, ByVal type As ChartElementType, ByVal obj As Object, ByVal subObj As Object)
            If hits Is Nothing Then
                path.Dispose()
            Else
                hits.Add(New Hit With {.Path = path, .Result = New HitTestResult With {.ChartElementType = type, .Object = obj, .SubObject = subObj}})
            End If
        End Sub

        Private Shared Function RectPath(ByVal r As RectangleF) As GraphicsPath
            Dim p As New GraphicsPath
            p.AddRectangle(r)
            Return p
        End Function

        Private Function InArea(ByVal s As ChartSeries, ByVal area As ChartArea) As Boolean
            Return s.ChartArea = area.Name OrElse (s.ChartArea = "" AndAlso area Is ChartAreas(0))
        End Function

        Private Function InLegend(ByVal s As ChartSeries, ByVal legend As Legend) As Boolean
            Return s.Legend = legend.Name OrElse (s.Legend = "" AndAlso legend Is Legends(0))
        End Function

        Private Sub Render(ByVal g As Graphics, ByVal hits As List(Of Hit))
            g.SmoothingMode = SmoothingMode.AntiAlias
            ' Any style other than NotSet draws the same solid one-pixel line, so dash patterns
            ' never show. The Chart control draws the border in the chosen dash style.
            If m_borderlineDashStyle <> ChartDashStyle.NotSet AndAlso Not m_borderlineColor.IsEmpty Then
                Using p As New Pen(m_borderlineColor)
                    g.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                End Using
            End If
            Dim r As New RectangleF(4, 4, Width - 8, Height - 8)

            ' Titles are stacked at the top in collection order, and only the horizontal part of
            ' Alignment is used. Docking is not read, unlike the Chart control, which places each
            ' Title by its Docking.
            For Each t As Title In Titles
                If t.Text = "" Then Continue For
                Dim h As Single = g.MeasureString(t.Text, t.Font, CInt(Math.Max(1, r.Width))).Height
                Using b As New SolidBrush(t.ForeColor), f As New StringFormat
                    Select Case t.Alignment
                        Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                            f.Alignment = StringAlignment.Near
                        Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                            f.Alignment = StringAlignment.Far
                        Case Else
                            f.Alignment = StringAlignment.Center
                    End Select
                    g.DrawString(t.Text, t.Font, b, New RectangleF(r.X, r.Y, r.Width, h), f)
                End Using
                r.Y += h + 2
                r.Height -= h + 2
            Next

            ' Legends stand in a column at the right: a pie lists its points, columns list their series.
            Dim entries As New List(Of Tuple(Of Legend, String, Color))
            ' Entries of all legends share one column, centred vertically, and no Legend's docking
            ' or alignment is read. The Chart control draws each Legend as a separate box placed
            ' by its own Docking.
            For Each lg As Legend In Legends
                For si As Integer = 0 To Series.Count - 1
                    Dim s As ChartSeries = Series(si)
                    If Not InLegend(s, lg) Then Continue For
                    If s.ChartType = SeriesChartType.Pie Then
                        For pi As Integer = 0 To s.Points.Count - 1
                            entries.Add(Tuple.Create(lg, s.Points(pi).AxisLabel, PaletteColor(pi)))
                        Next
                    Else
                        entries.Add(Tuple.Create(lg, s.Name, PaletteColor(si)))
                    End If
                Next
            Next
            If entries.Count > 0 Then
                Dim legendWidth As Single = 0, legendHeight As Single = 0
                For Each en In entries
                    Dim sz As SizeF = g.MeasureString(en.Item2, en.Item1.Font)
                    legendWidth = Math.Max(legendWidth, sz.Width + 18)
                    legendHeight += en.Item1.Font.Height + 2
                Next
                legendWidth = Math.Min(legendWidth, r.Width / 2)
                Dim x As Single = r.Right - legendWidth
                Dim y As Single = r.Y + Math.Max(0, (r.Height - legendHeight) / 2)
                For Each en In entries
                    Dim rowH As Single = en.Item1.Font.Height + 2
                    Using b As New SolidBrush(en.Item3), tb As New SolidBrush(en.Item1.ForeColor), f As New StringFormat With {.Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
                        g.FillRectangle(b, x, y + (rowH - 10) / 2, 12, 10)
                        g.DrawRectangle(Pens.Gray, x, y + (rowH - 10) / 2, 12, 10)
                        g.DrawString(en.Item2, en.Item1.Font, tb, New RectangleF(x + 16, y, legendWidth - 16, rowH), f)
                    End Using
                    AddHit(hits, RectPath(New RectangleF(x, y, legendWidth, rowH)), ChartElementType.LegendItem, en.Item1, New LegendCell With {.Text = en.Item2})
                    y += rowH
                Next
                r.Width -= legendWidth + 4
            End If

            ' The chart areas share what is left, one above the other.
            If ChartAreas.Count = 0 OrElse r.Width <= 0 OrElse r.Height <= 0 Then Return
            Dim areaHeight As Single = r.Height / ChartAreas.Count
            For ai As Integer = 0 To ChartAreas.Count - 1
                Dim area As ChartArea = ChartAreas(ai)
                Dim ar As New RectangleF(r.X, r.Y + ai * areaHeight, r.Width, areaHeight)
                Dim areaSeries As List(Of ChartSeries) = Series.Where(Function(s) InArea(s, area)).ToList()
                If areaSeries.Count = 0 Then Continue For
                ' Only a leading pie series or Column series are drawn, and any other chart type
                ' is left blank, whereas the Chart control renders those types too.
                If areaSeries(0).ChartType = SeriesChartType.Pie Then
                    DrawPie(g, ar, areaSeries(0), area.Area3DStyle.Enable3D, hits)
                Else
                    DrawColumns(g, ar, areaSeries.Where(Function(s) s.ChartType = SeriesChartType.Column).ToList(), hits)
                End If
            Next
        End Sub

        Private Sub DrawLabel(ByVal g As Graphics, ByVal s As ChartSeries, ByVal p As DataPoint, ByVal cx As Single, ByVal cy As Single, ByVal hits As List(Of Hit))
            ' The label is the plain ToString of the first Y value, and no label format is
            ' applied, unlike the Chart control's LabelFormat.
            Dim text As String = p.YValues(0).ToString()
            Dim sz As SizeF = g.MeasureString(text, Font)
            Dim lr As New RectangleF(cx - sz.Width / 2, cy - sz.Height / 2, sz.Width, sz.Height)
            Using b As New SolidBrush(s.LabelForeColor)
                g.DrawString(text, Font, b, lr)
            End Using
            AddHit(hits, RectPath(lr), ChartElementType.DataPointLabel, p, Nothing)
        End Sub

        Private Sub DrawPie(ByVal g As Graphics, ByVal ar As RectangleF, ByVal s As ChartSeries, ByVal threeD As Boolean, ByVal hits As List(Of Hit))
            Dim total As Double = s.Points.Sum(Function(p) Math.Abs(p.YValues(0)))
            If total <= 0 Then Return
            ' The 3D look is a fixed squash to 0.6 of the width plus a depth of 0.12, and
            ' Area3DStyle is read only for Enable3D. The Chart control also applies Inclination
            ' and Rotation.
            Dim ratio As Single = If(threeD, 0.6F, 1.0F)
            Dim depthRatio As Single = If(threeD, 0.12F, 0.0F)
            Dim w As Single = Math.Min(ar.Width, ar.Height / (ratio + depthRatio)) * 0.9F
            Dim h As Single = w * ratio
            Dim depth As Single = w * depthRatio
            Dim px As Single = ar.X + (ar.Width - w) / 2
            Dim py As Single = ar.Y + (ar.Height - h - depth) / 2
            If w < 1 Then Return

            Dim starts As New List(Of Single), sweeps As New List(Of Single)
            Dim angle As Single = -90
            For Each p As DataPoint In s.Points
                Dim sweep As Single = CSng(Math.Abs(p.YValues(0)) / total * 360)
                starts.Add(angle)
                sweeps.Add(sweep)
                angle += sweep
            Next

            For d As Integer = CInt(depth) To 1 Step -1
                For i As Integer = 0 To s.Points.Count - 1
                    If sweeps(i) <= 0 Then Continue For
                    Using b As New SolidBrush(ControlPaint.Dark(PaletteColor(i), 0.1F))
                        g.FillPie(b, px, py + d, w, h, starts(i), sweeps(i))
                    End Using
                Next
            Next
            For i As Integer = 0 To s.Points.Count - 1
                If sweeps(i) <= 0 Then Continue For
                Using b As New SolidBrush(PaletteColor(i))
                    g.FillPie(b, px, py, w, h, starts(i), sweeps(i))
                End Using
                If Not s.BorderColor.IsEmpty Then
                    Using pen As New Pen(s.BorderColor)
                        g.DrawPie(pen, px, py, w, h, starts(i), sweeps(i))
                    End Using
                End If
                Dim path As New GraphicsPath
                path.AddPie(px, py, w, h, starts(i), sweeps(i))
                AddHit(hits, path, ChartElementType.DataPoint, s.Points(i), Nothing)
            Next
            If s.IsValueShownAsLabel Then
                For i As Integer = 0 To s.Points.Count - 1
                    If sweeps(i) <= 0 Then Continue For
                    Dim mid As Double = (starts(i) + sweeps(i) / 2) * Math.PI / 180
                    DrawLabel(g, s, s.Points(i), CSng(px + w / 2 + Math.Cos(mid) * w * 0.3), CSng(py + h / 2 + Math.Sin(mid) * h * 0.3), hits)
                Next
            End If
        End Sub

        Private Sub DrawColumns(ByVal g As Graphics, ByVal ar As RectangleF, ByVal list As List(Of ChartSeries), ByVal hits As List(Of Hit))
            If list.Count = 0 Then Return
            Dim values As List(Of Double) = list.SelectMany(Function(s) s.Points.Select(Function(p) p.YValues(0))).ToList()
            ' The value axis always spans zero and is cut into four equal steps labelled with G4.
            ' The Chart control picks rounded intervals and honours the axis Minimum, Maximum and
            ' Interval.
            Dim maxY As Double = Math.Max(0, If(values.Count = 0, 0, values.Max()))
            Dim minY As Double = Math.Min(0, If(values.Count = 0, 0, values.Min()))
            If maxY = minY Then maxY = minY + 1
            Dim fh As Single = Font.Height
            Dim labelW As Single = Enumerable.Range(0, 5).Max(Function(i) g.MeasureString((minY + (maxY - minY) * i / 4).ToString("G4"), Font).Width) + 4
            Dim plot As New RectangleF(ar.X + labelW, ar.Y + fh / 2, ar.Width - labelW - 4, ar.Height - fh * 1.5F - 4)
            If plot.Width <= 0 OrElse plot.Height <= 0 Then Return
            Dim yPos = Function(v As Double) CSng(plot.Bottom - (v - minY) / (maxY - minY) * plot.Height)

            Using right As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center},
                  centre As New StringFormat With {.Alignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoWrap, .Trimming = StringTrimming.EllipsisCharacter},
                  textBrush As New SolidBrush(ForeColor)
                For i As Integer = 0 To 4
                    Dim v As Double = minY + (maxY - minY) * i / 4
                    Dim y As Single = yPos(v)
                    g.DrawLine(Pens.Gainsboro, plot.Left, y, plot.Right, y)
                    g.DrawString(v.ToString("G4"), Font, textBrush, New RectangleF(ar.X, y - fh / 2, labelW - 2, fh), right)
                Next
                g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom)
                g.DrawLine(Pens.Black, plot.Left, yPos(0), plot.Right, yPos(0))

                Dim count As Integer = list.Max(Function(s) s.Points.Count)
                If count = 0 Then Return
                Dim slot As Single = plot.Width / count
                Dim barW As Single = slot * 0.8F / list.Count
                For i As Integer = 0 To count - 1
                    Dim index As Integer = i
                    Dim first As DataPoint = list.Select(Function(s) If(index < s.Points.Count, s.Points(index), Nothing)).First(Function(p) p IsNot Nothing)
                    Dim axisText As String = If(first.AxisLabel <> "", first.AxisLabel, If(first.XValue <> 0, first.XValue.ToString(), (i + 1).ToString()))
                    g.DrawString(axisText, Font, textBrush, New RectangleF(plot.Left + slot * i, plot.Bottom + 2, slot, fh), centre)
                    For k As Integer = 0 To list.Count - 1
                        Dim s As ChartSeries = list(k)
                        If i >= s.Points.Count Then Continue For
                        Dim v As Double = s.Points(i).YValues(0)
                        Dim top As Single = yPos(Math.Max(v, 0)), bottom As Single = yPos(Math.Min(v, 0))
                        Dim bar As New RectangleF(plot.Left + slot * i + slot * 0.1F + k * barW, top, barW, Math.Max(1, bottom - top))
                        Using b As New SolidBrush(PaletteColor(Series.IndexOf(s)))
                            g.FillRectangle(b, bar)
                        End Using
                        If Not s.BorderColor.IsEmpty Then
                            Using pen As New Pen(s.BorderColor)
                                g.DrawRectangle(pen, bar.X, bar.Y, bar.Width, bar.Height)
                            End Using
                        End If
                        AddHit(hits, RectPath(bar), ChartElementType.DataPoint, s.Points(i), Nothing)
                        If s.IsValueShownAsLabel Then DrawLabel(g, s, s.Points(i), bar.X + bar.Width / 2, If(v >= 0, bar.Top - fh / 2, bar.Bottom + fh / 2), hits)
                    Next
                Next
            End Using
        End Sub

    End Class

End Namespace
