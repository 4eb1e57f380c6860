''' <summary>
''' Shows a grid of numbers held in a ValueTable both as a drawn table in a picture box and as a
''' line chart. Row 0 and column 0 of the value array hold the axis header values, and the cells
''' from index 1 upward hold the results. The table paint, the chart build and the Y range all read
''' this same array. A caller fills ValueTable.Value, calls calcYMinMax to set and round the Y
''' range, then calls Refresh, which repaints the table and rebuilds the chart from that range. The
''' two axis text boxes let the user overwrite the range, and each key release redraws the chart.
''' </summary>
Public Class ctlSoilAnalysis
    Inherits System.Windows.Forms.UserControl

#Region "Properities"
    ''' <summary>
    ''' Selects the cell number format in the table: GrossMargin cells show whole numbers, while
    ''' Yield and Protein show two decimals.
    ''' </summary>
    Public Enum AnalysisTypes
        GrossMargin
        Yield
        Protein
    End Enum

    ''' <summary>
    ''' Column width in pixels of the drawn table; paintValue also uses it as the box each value is
    ''' right-aligned within.
    ''' </summary>
    Private Const m_xGap As Integer = 45
    ''' <summary>
    ''' Row height in pixels of the drawn table.
    ''' </summary>
    Private Const m_yGap As Integer = 15
    Private m_valueTable As New ValueTable
    Private m_title As String
    Private m_analysisType As AnalysisTypes
    Private m_isNPGraph As Boolean
    Private m_xAxisLabel As String
    Private m_yAxisLabel As String
    ''' <summary>
    ''' Header values, not indexes, of the cell to highlight; paintValueTable compares them to row 0
    ''' and column 0, and a value of zero or less on either one turns highlighting off.
    ''' </summary>
    Private m_xMid As Double
    Private m_yMid As Double
    ''' <summary>
    ''' Set during each paint of the table, so it reports whether the most recent paint found a
    ''' matching cell.
    ''' </summary>
    Private m_hasHighlight As Boolean = False

    ''' <summary>
    ''' The Value Table
    ''' </summary>
    ''' <remarks>
    ''' This is the internal working of the user control, it stores all the values needed to
    ''' draw the Value Table.  The minY and maxY values are calculated in calcYMinMax.  
    ''' The dimensions of Value depends on Graph Type.  The first value made the X axis and 
    ''' the second the Y axis.  This means that the first dimension has the number of points for
    ''' the X axis and the second has the number of lines on the chart
    ''' </remarks>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property ValueTable() As ValueTable
        Get
            Return m_valueTable
        End Get
    End Property

    ''' <summary>
    ''' Title of the Chart.
    ''' </summary>
    Public Property Title() As String
        Get
            Return m_title
        End Get
        Set(ByVal Value As String)
            m_title = Value
        End Set
    End Property

    ''' <summary>
    ''' Analysis Type, used to decide on the format of the text inside the Value Table,
    ''' if it is yield or protein it keeps two decimal places.
    ''' </summary>
    Public Property AnalysisType() As AnalysisTypes
        Get
            Return m_analysisType
        End Get
        Set(ByVal Value As AnalysisTypes)
            m_analysisType = Value
        End Set
    End Property

    ''' <summary>
    ''' Used to define the orientation of the chart.
    ''' </summary>
    Public Property IsNPGraph() As Boolean
        Get
            Return m_isNPGraph
        End Get
        Set(ByVal Value As Boolean)
            m_isNPGraph = Value
        End Set
    End Property

    ''' <summary>
    ''' X Axis Label.
    ''' </summary>
    <System.ComponentModel.Description("X Axis Label")> _
    Public Property xAxisLabel() As String
        Get
            Return m_xAxisLabel
        End Get
        Set(ByVal Value As String)
            m_xAxisLabel = Value
        End Set
    End Property

    ''' <summary>
    ''' Y Axis Label.
    ''' </summary>
    <System.ComponentModel.Description("Y Axis Label")> _
    Public Property yAxisLabel() As String
        Get
            Return m_yAxisLabel
        End Get
        Set(ByVal Value As String)
            m_yAxisLabel = Value
        End Set
    End Property

    ''' <summary>
    ''' X Coordinate of the Value to highlight.
    ''' </summary>
    Public Property xMid() As Double
        Get
            Return m_xMid
        End Get
        Set(ByVal Value As Double)
            m_xMid = Value
        End Set
    End Property

    ''' <summary>
    ''' Y Coordinate of the Value to highlight.
    ''' </summary>
    Public Property yMid() As Double
        Get
            Return m_yMid
        End Get
        Set(ByVal Value As Double)
            m_yMid = Value
        End Set
    End Property

    ''' <summary>
    ''' Only meaningful after the table has been painted, since paintValueTable resets and sets the
    ''' flag.
    ''' </summary>
    Public ReadOnly Property HasValueHighlighted() As Boolean
        Get
            Return m_hasHighlight
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Does not recalculate the Y range; calcYMinMax must run first, or the chart axis keeps
    ''' whatever minY and maxY already hold.
    ''' </summary>
    Public Overrides Sub Refresh()
        groupbox_Axis.Text = "Change Chart Axes for " & m_title
        picture.Refresh()
        RefreshChart()
    End Sub

    ''' <summary>
    ''' Scans every data cell, indexes 1 upward in both dimensions so the header row and column are
    ''' skipped, for the smallest and largest value. It then rounds the range outward through
    ''' setMinMax and shows it in the axis text boxes.
    ''' </summary>
    Public Sub calcYMinMax()
        With m_valueTable
            .minY = 0
            .maxY = 0
            If m_valueTable Is Nothing Then
                Exit Sub
            End If

            Dim Value As Double
            Dim N As Integer
            Dim R As Integer
            Dim MaxR As Integer
            Dim MaxN As Integer
            MaxN = m_valueTable.Value.GetUpperBound(0)
            MaxR = m_valueTable.Value.GetUpperBound(1)

            ' Both branches visit the same cells and differ only in loop order and the seed cell,
            ' so the resulting range is the same either way.
            If m_isNPGraph = True Then
                .minY = .Value(1, 2)
                .maxY = .minY
                For R = 1 To MaxR
                    For N = 1 To MaxN
                        Value = .Value(N, R)
                        If Value < .minY Then
                            .minY = Value
                        End If
                        If Value > .maxY Then
                            .maxY = Value
                        End If
                    Next
                Next
            Else
                .minY = .Value(3, 1)
                .maxY = .minY
                For N = 1 To MaxN
                    For R = 1 To MaxR
                        Value = .Value(N, R)
                        If Value < .minY Then
                            .minY = Value
                        End If
                        If Value > .maxY Then
                            .maxY = Value
                        End If
                    Next
                Next
            End If

            ' Worked example: cells from 12.3 to 45.6 give a spread above 0.1, so the range
            ' becomes 12 to 46.
            .setMinMax()


            ' The rounded bounds are written back so the user can edit them; the KeyUp handlers
            ' read them again.
            text_AxisFrom.Text = .minY
            text_AxisTo.Text = .maxY

        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the chart from scratch: Reset and SeriesList.Clear drop earlier series, so each
    ''' call draws only the current table.
    ''' </summary>
    Private Sub RefreshChart()

        With chart
            .Reset()

            With .Legend
                ' The legend names the dimension whose header values label the lines, which is the
                ' opposite of the one on the X axis.
                If m_isNPGraph = True Then
                    .Text = m_yAxisLabel & " (kg/ha)"
                Else
                    .Text = xAxisLabel & " (kg/ha)"
                End If
                .Style.Font = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Italic)
                .Style.Border.BorderStyle = 3
                .Style.Border.Thickness = 1
                .Visible = True
            End With

            With .ChartArea
                .Style.Font = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Italic)
                .Visible = True
                If m_isNPGraph = True Then
                    .AxisX.Text = m_xAxisLabel & " (kg/ha)"
                Else
                    .AxisX.Text = m_yAxisLabel & " (kg/ha)"
                End If
                .AxisY.Text = m_title

                ' Uses the stored range as is, whether it came from calcYMinMax or from the text
                ' boxes.
                .AxisY.SetMinMax(m_valueTable.minY, m_valueTable.maxY)
            End With
            With .ChartGroups(0).ChartData

                .SeriesList.Clear()

                Dim I As Integer
                Dim J As Integer
                Dim MaxI As Integer
                Dim MaxJ As Integer

                MaxI = m_valueTable.Value.GetUpperBound(0)
                MaxJ = m_valueTable.Value.GetUpperBound(1)

                ' NP orientation: the first-dimension headers Value(j, 0) are the X positions, and
                ' each second-dimension index k becomes one line labelled with Value(0, k). With
                ' the default 6 by 6 array that is five lines of five points.
                If m_isNPGraph = True Then
                    Dim points(MaxI - 1) As System.Drawing.PointF
                    For j = 1 To MaxI
                        points(j - 1).X = m_valueTable.Value(j, 0)
                    Next j

                    Dim newSeries As C1.Win.C1Chart.ChartDataSeries
                    For k As Integer = 1 To MaxJ
                        For j = 1 To MaxI
                            points(j - 1).Y = m_valueTable.Value(j, k)
                        Next j
                        newSeries = New C1.Win.C1Chart.ChartDataSeries

                        'We begin plotting data here
                        .SeriesList.Add(newSeries)

                        With newSeries

                            'The CopyDataIn function plots the points. 
                            .PointData.CopyDataIn(points)
                            .LineStyle.Thickness = 1
                            .FitType = C1.Win.C1Chart.FitTypeEnum.None
                            .Label = Format(m_valueTable.Value(0, k), "#,##0")

                        End With
                    Next
                Else
                    ' Other orientation: the second-dimension headers Value(0, k) are the X
                    ' positions, and each first-dimension index j becomes one line labelled with
                    ' Value(j, 0).
                    Dim points(MaxJ - 1) As System.Drawing.PointF
                    For k As Integer = 1 To MaxJ
                        points(k - 1).X = m_valueTable.Value(0, k)
                    Next

                    Dim newSeries As C1.Win.C1Chart.ChartDataSeries
                    For j = 1 To MaxI
                        For k As Integer = 1 To MaxJ
                            points(k - 1).Y = m_valueTable.Value(j, k)
                        Next

                        newSeries = New C1.Win.C1Chart.ChartDataSeries

                        'We begin plotting data here
                        .SeriesList.Add(newSeries)

                        With newSeries

                            'The CopyDataIn function plots the points. 
                            .PointData.CopyDataIn(points)
                            .LineStyle.Thickness = 1
                            .FitType = C1.Win.C1Chart.FitTypeEnum.None
                            .Label = Format(m_valueTable.Value(j, 0), "#,##0")

                        End With
                    Next
                End If

            End With
        End With

    End Sub

    ''' <summary>
    ''' Draws the value table: column headers come from Value(i, 0) along the top and row headers
    ''' from Value(0, j) down the left. Each cell is right-aligned in a column m_xGap pixels wide.
    ''' </summary>
    Private Sub paintValueTable(ByVal Graphics As Graphics)

        With Graphics

            Dim x As Single
            Dim y As Single
            Dim Value As String

            Dim Font As Font
            Dim boldFont As Font
            Dim fontTitle As Font
            Dim Brush As SolidBrush
            Dim HighlightBrush As SolidBrush

            Font = New Font("Arial", 8)
            boldFont = New Font("Arial", 8, FontStyle.Bold)
            fontTitle = New Font("Arial", 8, FontStyle.Bold)

            Brush = New SolidBrush(Color.Black)
            HighlightBrush = New SolidBrush(Color.Red)

            Dim i As Integer
            Dim j As Integer

            Dim MaxI As Integer
            Dim MaxJ As Integer

            Dim s As SizeF

            .Clear(Color.White)
            ' Cleared before the loop so a highlight from an earlier paint does not survive a
            ' change of xMid, yMid or the data.
            m_hasHighlight = False
            .DrawString(m_title, fontTitle, Brush, 0, 0)

            Value = m_xAxisLabel & " (kg/ha)"
            s = .MeasureString(Value, Font)
            x = (picture.Width - s.Width) / 2
            .DrawString(Value, fontTitle, Brush, x, 0)

            .DrawString(m_yAxisLabel, fontTitle, Brush, 20, 55)
            .DrawString("(kg/ha)", fontTitle, Brush, 5, 70)


            MaxI = m_valueTable.Value.GetUpperBound(0)
            MaxJ = m_valueTable.Value.GetUpperBound(1)

            For i = 1 To MaxI
                ' Cell position example: i = 2 and j = 3 give x = 110 and y = 65; since paintValue
                ' right-aligns, the text ends at x = 155.
                x = 20 + (i * m_xGap)
                For j = 1 To MaxJ
                    y = 20 + (j * m_yGap)
                    ' Headers are drawn inside the same loop as the cells: once per column on its
                    ' first row at y = 20, and once per row in the first column at x = 30.
                    If j = 1 Then
                        Value = Format(m_valueTable.Value(i, 0), "#,##0")
                        paintValue(Graphics, Value, fontTitle, Brush, x, 20)
                    End If
                    If i = 1 Then
                        Value = Format(m_valueTable.Value(0, j), "#,##0")
                        paintValue(Graphics, Value, fontTitle, Brush, 30, y)
                    End If
                    Select Case m_analysisType
                        Case AnalysisTypes.GrossMargin
                            Value = Format(m_valueTable.Value(i, j), "#,##0")
                        Case Else
                            Value = Format(m_valueTable.Value(i, j), "#,##0.00")
                    End Select
                    ' Matches on exact equality of the header values, so xMid and yMid must equal
                    ' a header exactly for a cell to be highlighted.
                    If m_xMid > 0 AndAlso m_yMid > 0 Then
                        If m_valueTable.Value(i, 0) = m_xMid And m_valueTable.Value(0, j) = m_yMid Then
                            paintValue(Graphics, Value, boldFont, HighlightBrush, x, y)
                            m_hasHighlight = True
                            ' Skips the normal draw below, so the highlighted cell is painted only
                            ' once, in bold red.
                            Continue For
                        End If
                    End If
                    paintValue(Graphics, Value, Font, Brush, x, y)
                Next
            Next

            Font.Dispose()
            boldFont.Dispose()
            fontTitle.Dispose()
            Brush.Dispose()
            HighlightBrush.Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Right-aligns Value so its right edge sits at X + m_xGap, by measuring the string and moving
    ''' the start left by its width.
    ''' </summary>
    Private Sub paintValue(ByVal Graphics As Graphics, ByVal Value As String, ByVal Font As Font, ByVal Brush As Brush, ByVal X As Single, ByVal Y As Single)

        Dim s As SizeF
        s = Graphics.MeasureString(Value, Font)
        Graphics.DrawString(Value, Font, Brush, X + m_xGap - s.Width, Y)
    End Sub

    ''' <summary>
    ''' Any exception while painting is shown in a message box with its stack trace instead of
    ''' propagating out of the paint event.
    ''' </summary>
    Private Sub picture_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picture.Paint
        Try
            paintValueTable(e.Graphics)
        Catch ex As Exception
            MsgBox("Error Painting " & Me.Name & " - " & ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Every key release re-reads the box and redraws the chart; the typed value is not rounded by
    ''' setMinMax.
    ''' </summary>
    Private Sub text_AxisFrom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles text_AxisFrom.KeyUp
        m_valueTable.minY = Data.DataUtil.convDouble(text_AxisFrom.Text, m_valueTable.minY)
        RefreshChart()
    End Sub

    Private Sub text_AxisTo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles text_AxisTo.KeyUp
        m_valueTable.maxY = Data.DataUtil.convDouble(text_AxisTo.Text, m_valueTable.maxY)
        RefreshChart()
    End Sub

End Class

''' <summary>
''' Holds the grid shared by the control: Value(0, j) and Value(i, 0) are header values, the rest
''' are cells, and minY and maxY are the chart's Y range.
''' </summary>
Public Class ValueTable
    Public Sub New()
        ' Bounds of 5 give indexes 0 to 5, so the default table has one header row and one header
        ' column plus five by five cells.
        ReDim Value(5, 5)
    End Sub
    Public Value(,) As Double
    Public minY As Double
    Public maxY As Double

    ''' <summary>
    ''' Order matters: minY is rounded first, and maxYValue then measures its spread against the new
    ''' minY. If every cell is 5, the spread is 0, so minY becomes 0; maxY then sees a spread of 5
    ''' and becomes 5.
    ''' </summary>
    Public Sub setMinMax()
        minY = minYValue
        maxY = maxYValue
    End Sub

    ''' <summary>
    ''' Rounds minY down to a step chosen by the spread: to 0 when it is at most 0.001, to
    ''' hundredths when at most 0.01, to tenths when at most 0.1, and to whole numbers above that.
    ''' </summary>
    Public ReadOnly Property minYValue() As Double
        Get
            Dim Diff As Double = maxY - minY
            If Diff <= 0.001 Then
                Return 0
            ElseIf Diff <= 0.01 Then
                Return Math.Floor(minY * 100) / 100
            ElseIf Diff <= 0.1 Then
                Return Math.Floor(minY * 10) / 10
            Else
                Return Math.Floor(minY)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Rounds maxY up with the same spread steps as minYValue; for a spread of at most 0.001 it
    ''' returns 0.001, so a range that is flat at zero still spans from 0 to 0.001.
    ''' </summary>
    Public ReadOnly Property maxYValue() As Double
        Get
            Dim Diff As Double = maxY - minY
            If Diff <= 0.001 Then
                Return 0.001
            ElseIf Diff <= 0.01 Then
                Return Math.Ceiling(maxY * 100) / 100
            ElseIf Diff <= 0.1 Then
                Return Math.Ceiling(maxY * 10) / 10
            Else
                Return Math.Ceiling(maxY)
            End If
        End Get
    End Property
End Class
