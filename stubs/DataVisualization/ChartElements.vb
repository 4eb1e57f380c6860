' Stands in for System.Windows.Forms.DataVisualization (Microsoft Chart Controls), which Mono ships
' without an implementation: the chart's areas, series, points, legends, titles, their collections
' and the hit-test result.
Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Only Column and Pie are declared, at the numbers they carry in the Chart Controls enum,
    ''' which has many more chart types.
    ''' </summary>
    Public Enum SeriesChartType
        Column = 10
        Pie = 17
    End Enum

    Public Enum ChartDashStyle
        NotSet = 0
        Solid = 5
    End Enum

    Public Enum ChartColorPalette
        EarthTones = 6
        BrightPastel = 12
    End Enum

    Public Enum ChartElementType
        [Nothing] = 0
        DataPoint = 16
        DataPointLabel = 17
        LegendItem = 21
    End Enum

    Public MustInherit Class ChartNamedElement
        Friend Chart As Chart
        Public Property Name As String = ""

        Friend Sub Changed()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

    ''' <summary>Elements of a chart, reached by index or by name; a change redraws the chart.</summary>
    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)
        Private ReadOnly m_chart As Chart

        Friend Sub New(ByVal chart As Chart)
            m_chart = chart
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                Dim found As T = FindByName(name)
                If found Is Nothing Then Throw New ArgumentException(String.Format("A chart element with the name '{0}' could not be found in the '{1}'.", name, Me.GetType().Name))
                Return found
            End Get
        End Property

        Public Function FindByName(ByVal name As String) As T
            Return Me.FirstOrDefault(Function(e) e.Name = name)
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            If item.Name = "" Then item.Name = DefaultName(Count + 1)
            item.Chart = m_chart
            MyBase.InsertItem(index, item)
            item.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).Chart = Nothing
            MyBase.RemoveItem(index)
            m_chart.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each e As T In Me
                e.Chart = Nothing
            Next
            MyBase.ClearItems()
            m_chart.Invalidate()
        End Sub

        Private Function DefaultName(ByVal n As Integer) As String
            Dim prefix As String = GetType(T).Name
            While FindByName(prefix & n) IsNot Nothing
                n += 1
            End While
            Return prefix & n
        End Function
    End Class

    Public Class ChartAreaCollection
        Inherits ChartNamedElementCollection(Of ChartArea)
        Friend Sub New(ByVal chart As Chart)
            MyBase.New(chart)
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)
        Friend Sub New(ByVal chart As Chart)
            MyBase.New(chart)
        End Sub
    End Class

    Public Class LegendCollection
        Inherits ChartNamedElementCollection(Of Legend)
        Friend Sub New(ByVal chart As Chart)
            MyBase.New(chart)
        End Sub
    End Class

    Public Class TitleCollection
        Inherits ChartNamedElementCollection(Of Title)
        Friend Sub New(ByVal chart As Chart)
            MyBase.New(chart)
        End Sub
    End Class

    ''' <summary>
    ''' Only Enable3D is kept; the Chart Controls class also holds the rotation, inclination and
    ''' perspective of the 3D view.
    ''' </summary>
    Public Class ChartArea3DStyle
        Public Property Enable3D As Boolean
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8.0!)
        Public Property ForeColor As Color = Color.Black
        Public Property IsTextAutoFit As Boolean = True
    End Class

    Public Class Title
        Inherits ChartNamedElement
        Public Property Text As String = ""
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8.0!)
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property BorderColor As Color = Color.Empty
        Public Property IsValueShownAsLabel As Boolean
        Public Property LabelForeColor As Color = Color.Black
        Public ReadOnly Property Points As DataPointCollection

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double() = {0.0}
        Public Property AxisLabel As String = ""
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
        Private ReadOnly m_series As Series

        Friend Sub New(ByVal series As Series)
            m_series = series
        End Sub

        ''' <summary>Adds a point; a text X value becomes the point's axis label.</summary>
        Public Function AddXY(ByVal xValue As Object, ByVal ParamArray yValue As Object()) As Integer
            Dim p As New DataPoint
            If TypeOf xValue Is String Then
                p.AxisLabel = CStr(xValue)
            ElseIf TypeOf xValue Is Date Then
                p.XValue = CDate(xValue).ToOADate()
            ElseIf xValue IsNot Nothing AndAlso Not IsDBNull(xValue) Then
                p.XValue = Convert.ToDouble(xValue)
            End If
            p.YValues = yValue.Select(Function(y) If(y Is Nothing OrElse IsDBNull(y), 0.0, Convert.ToDouble(y))).ToArray()
            If p.YValues.Length = 0 Then p.YValues = {0.0}
            Add(p)
            Return Count - 1
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataPoint)
            MyBase.InsertItem(index, item)
            m_series.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            m_series.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            m_series.Changed()
        End Sub
    End Class

    Public Class LegendCell
        Public Property Text As String = ""
    End Class

    ''' <summary>
    ''' Carries only the element type and the hit objects; the Chart Controls result also gives
    ''' PointIndex, Series and ChartArea.
    ''' </summary>
    Public Class HitTestResult
        Public Property ChartElementType As ChartElementType = ChartElementType.Nothing
        Public Property [Object] As Object
        Public Property SubObject As Object
    End Class

End Namespace
