' Stands in for Microsoft.Office.Interop.Excel (Excel automation): charts, series, trendlines and
' shapes. Excel is a host program and is not rebuilt; these calls are accepted and kept as plain properties.
Namespace Microsoft.Office.Interop.Excel

    Public Class ChartObjects
        Implements IEnumerable
        Private ReadOnly m_list As New List(Of ChartObject)

        Public Function Add(ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As ChartObject
            Dim item As New ChartObject(Me) With {.Left = Left, .Top = Top, .Width = Width, .Height = Height}
            item.Name = "Chart " & (m_list.Count + 1)
            m_list.Add(item)
            Return item
        End Function

        ' Index is 1-based or a chart name.
        Default Public ReadOnly Property Item(ByVal Index As Object) As ChartObject
            Get
                ' An unknown name makes First throw InvalidOperationException here, whereas Excel
                ' raises a COM error.
                If TypeOf Index Is String Then Return m_list.First(Function(c) String.Equals(c.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return m_list(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_list.Count
            End Get
        End Property

        Friend Sub Remove(ByVal item As ChartObject)
            m_list.Remove(item)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_list.GetEnumerator()
        End Function
    End Class

    Public Class ChartObject
        Private ReadOnly m_parent As ChartObjects
        Public Property Name As String
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double
        Public Property Height As Double
        Public ReadOnly Property Chart As New Chart()

        Friend Sub New(ByVal parent As ChartObjects)
            m_parent = parent
        End Sub

        Public Sub Delete()
            m_parent.Remove(Me)
        End Sub
    End Class

    Public Class Chart
        Private ReadOnly m_series As New SeriesCollection()
        Private ReadOnly m_axes As New Dictionary(Of String, Axis)
        Private ReadOnly m_groups As New Dictionary(Of Integer, ChartGroup)
        Public Property ChartType As XlChartType
        Public Property HasLegend As Boolean
        Public Property HasTitle As Boolean
        Public ReadOnly Property ChartTitle As New ChartTitle()
        Public ReadOnly Property ChartArea As New ChartArea()
        Public ReadOnly Property Shapes As New Shapes()
        Public Property SourceData As Range
        Public Property PlotBy As Object

        Public Function SeriesCollection(Optional ByVal Index As Object = Nothing) As Object
            If Index Is Nothing OrElse TypeOf Index Is System.Reflection.Missing Then Return m_series
            Return m_series.Item(Index)
        End Function

        ''' <summary>
        ''' Each Type and AxisGroup pair gets one Axis, made on first use. With Type omitted, Excel
        ''' returns the Axes collection, but here another lone Axis comes back.
        ''' </summary>
        Public Function Axes(Optional ByVal Type As Object = Nothing, Optional ByVal AxisGroup As XlAxisGroup = XlAxisGroup.xlPrimary) As Object
            Dim key As String = CStr(Type) & "/" & CInt(AxisGroup)
            If Not m_axes.ContainsKey(key) Then m_axes(key) = New Axis()
            Return m_axes(key)
        End Function

        Public Function ChartGroups(Optional ByVal Index As Object = Nothing) As Object
            ' With Index omitted this gives group 1, where Excel returns the ChartGroups
            ' collection.
            Dim i As Integer = If(Index Is Nothing OrElse TypeOf Index Is System.Reflection.Missing, 1, CInt(Index))
            If Not m_groups.ContainsKey(i) Then m_groups(i) = New ChartGroup()
            Return m_groups(i)
        End Function

        ''' <summary>
        ''' Only the range and PlotBy are stored. Excel also rebuilds the chart's series from
        ''' Source.
        ''' </summary>
        Public Sub SetSourceData(ByVal Source As Range, Optional ByVal PlotBy As Object = Nothing)
            Me.SourceData = Source
            Me.PlotBy = PlotBy
        End Sub
    End Class

    Public Class ChartGroup
        Public Property GapWidth As Integer
        Public Property Overlap As Integer
    End Class

    Public Class Axis
        Public Property HasTitle As Boolean
        Public ReadOnly Property AxisTitle As New AxisTitle()
        Public Property MinimumScale As Double
        Public Property MaximumScale As Double
        Public Property HasMajorGridlines As Boolean
        Public Property HasMinorGridlines As Boolean
        Public Property CrossesAt As Double
        Public Property TickLabelSpacing As Integer
        Public Property TickMarkSpacing As Integer
        Public Property AxisBetweenCategories As Boolean
        Public Property ReversePlotOrder As Boolean
        Public Property MajorTickMark As Object
        Public Property MinorTickMark As Object
        Public Property TickLabelPosition As Object
    End Class

    Public Class AxisTitle
        Public Property Text As String
        Public Property Caption As String
    End Class

    Public Class ChartTitle
        Public Property Text As String
        Public Property Caption As String
    End Class

    Public Class ChartArea
        Public ReadOnly Property Border As New Border()

        ' The chart goes to the clipboard; a sheet's Paste then places it as a chart shape.
        Public Sub Copy()
            Shapes.Clipboard = "Chart"
        End Sub
    End Class

    Public Class SeriesCollection
        Implements IEnumerable
        Private ReadOnly m_list As New List(Of Series)

        Public Function NewSeries() As Series
            Dim s As New Series()
            m_list.Add(s)
            Return s
        End Function

        Public Function Add(ByVal Source As Object, Optional ByVal Rowcol As Object = Nothing, Optional ByVal SeriesLabels As Object = Nothing,
                            Optional ByVal CategoryLabels As Object = Nothing, Optional ByVal Replace As Object = Nothing) As Series
            ' One series is made with Source as its Values, and the other arguments are ignored.
            ' Excel reads the range and can add a series for each row or column.
            Dim s As Series = NewSeries()
            s.Values = Source
            Return s
        End Function

        ' Index is 1-based or a series name; a missing series is made, as charts built from
        ' source data already hold theirs.
        Default Public ReadOnly Property Item(ByVal Index As Object) As Series
            Get
                If TypeOf Index Is String Then Return m_list.First(Function(s) String.Equals(CStr(s.Name), CStr(Index), StringComparison.OrdinalIgnoreCase))
                While m_list.Count < CInt(Index)
                    NewSeries()
                End While
                Return m_list(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_list.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_list.GetEnumerator()
        End Function
    End Class

    Public Class Series
        Private ReadOnly m_trendlines As New Trendlines()
        Public Property XValues As Object
        Public Property Values As Object
        Public Property Name As Object
        Public Property ChartType As XlChartType
        Public Property MarkerStyle As XlMarkerStyle
        Public Property MarkerSize As Integer
        Public Property MarkerForegroundColorIndex As Object
        Public Property HasDataLabels As Boolean
        Public Property HasLeaderLines As Boolean
        Public Property AxisGroup As XlAxisGroup = XlAxisGroup.xlPrimary
        Public ReadOnly Property Fill As New ChartFillFormat()
        Public ReadOnly Property Format As New ChartFormat()
        Public ReadOnly Property DataLabels As New DataLabels()

        Public Function Trendlines(Optional ByVal Index As Object = Nothing) As Object
            If Index Is Nothing OrElse TypeOf Index Is System.Reflection.Missing Then Return m_trendlines
            Return m_trendlines.Item(Index)
        End Function

        Public Sub ApplyDataLabels()
            HasDataLabels = True
        End Sub
    End Class

    Public Class DataLabels
        Public Property ShowCategoryName As Boolean
        Public Property ShowPercentage As Boolean
        Public Property ShowValue As Boolean
    End Class

    Public Class ChartFillFormat
        Public Property PictureFile As String

        Public Sub UserPicture(Optional ByVal PictureFile As Object = Nothing)
            ' Only the path is kept. The file is neither read nor checked, unlike Excel, which
            ' loads the picture onto the fill.
            Me.PictureFile = CStr(PictureFile)
        End Sub
    End Class

    Public Class ChartFormat
        Public ReadOnly Property Line As New LineFormat()
        Public ReadOnly Property Fill As New FillFormat()
    End Class

    Public Class ColorFormat
        Public Property RGB As Integer
    End Class

    Public Class LineFormat
        Public Property Visible As Object
        Public ReadOnly Property ForeColor As New ColorFormat()
    End Class

    Public Class FillFormat
        Public Property Visible As Object
        Public Property IsSolid As Boolean
        Public ReadOnly Property ForeColor As New ColorFormat()

        Public Sub Solid()
            IsSolid = True
        End Sub
    End Class

    Public Class Trendlines
        Implements IEnumerable
        Private ReadOnly m_list As New List(Of Trendline)

        Public Function Add(Optional ByVal Type As XlTrendlineType = XlTrendlineType.xlLinear, Optional ByVal Order As Object = Nothing, Optional ByVal Period As Object = Nothing,
                            Optional ByVal Forward As Object = Nothing, Optional ByVal Backward As Object = Nothing, Optional ByVal Intercept As Object = Nothing,
                            Optional ByVal DisplayEquation As Object = Nothing, Optional ByVal DisplayRSquared As Object = Nothing, Optional ByVal Name As Object = Nothing) As Trendline
            ' Period, Forward, Backward, Intercept and Name are ignored. Order is taken only when
            ' boxed as an Integer, so a Short or Double order stays zero, where Excel accepts any
            ' number.
            Dim t As New Trendline() With {.Type = Type}
            If TypeOf DisplayEquation Is Boolean Then t.DisplayEquation = CBool(DisplayEquation)
            If TypeOf DisplayRSquared Is Boolean Then t.DisplayRSquared = CBool(DisplayRSquared)
            If TypeOf Order Is Integer Then t.Order = CInt(Order)
            m_list.Add(t)
            Return t
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Object) As Trendline
            Get
                Return m_list(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_list.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_list.GetEnumerator()
        End Function
    End Class

    Public Class Trendline
        Public Property Type As XlTrendlineType
        Public Property Order As Integer
        Public Property DisplayEquation As Boolean
        Public Property DisplayRSquared As Boolean
        Public Property NameIsAuto As Boolean = True
        Public ReadOnly Property Border As New Border()

        Public Sub [Select]()
        End Sub
    End Class

    Public Class Shapes
        Implements IEnumerable
        Private ReadOnly m_list As New List(Of Shape)
        ' Excel numbers the shapes of a sheet or chart with one counter, whatever their kind.
        Private m_count As Integer
        Friend Shared Property Clipboard As String

        Friend Function AddShape(ByVal prefix As String, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            Dim s As New Shape(Me) With {.Left = Left, .Top = Top, .Width = Width, .Height = Height}
            m_count += 1
            s.Name = prefix & " " & m_count
            m_list.Add(s)
            Return s
        End Function

        Public Function AddTextbox(ByVal Orientation As Global.Microsoft.Office.Core.MsoTextOrientation, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            Return AddShape("TextBox", Left, Top, Width, Height)
        End Function

        Public Function AddPicture(ByVal Filename As String, ByVal LinkToFile As Global.Microsoft.Office.Core.MsoTriState, ByVal SaveWithDocument As Global.Microsoft.Office.Core.MsoTriState,
                                   ByVal Left As Single, ByVal Top As Single, Optional ByVal Width As Single = -1, Optional ByVal Height As Single = -1) As Shape
            Dim s As Shape = AddShape("Picture", Left, Top, Width, Height)
            s.PictureFile = Filename
            Return s
        End Function

        ' Index is 1-based or a shape name.
        Public Function Item(ByVal Index As Object) As Shape
            If TypeOf Index Is String Then Return m_list.First(Function(s) String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
            Return m_list(CInt(Index) - 1)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return m_list.Count
            End Get
        End Property

        ' A copied sheet keeps its shapes, their names and sizes.
        Friend Sub CopyFrom(ByVal source As Shapes)
            For Each s As Shape In source.m_list
                m_list.Add(New Shape(Me) With {.Name = s.Name, .Left = s.Left, .Top = s.Top, .Width = s.Width, .Height = s.Height, .PictureFile = s.PictureFile})
            Next
            m_count = source.m_count
        End Sub

        Friend Sub Remove(ByVal s As Shape)
            m_list.Remove(s)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_list.GetEnumerator()
        End Function
    End Class

    Public Class Shape
        Private ReadOnly m_parent As Shapes
        Public Property Name As String
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property PictureFile As String
        Public ReadOnly Property TextFrame As New TextFrame()

        Friend Sub New(ByVal parent As Shapes)
            m_parent = parent
        End Sub

        Public Sub ScaleWidth(ByVal Factor As Single, ByVal RelativeToOriginalSize As Global.Microsoft.Office.Core.MsoTriState, Optional ByVal Scale As Object = Nothing)
            ' The factor always applies to the current width, and RelativeToOriginalSize and Scale
            ' are ignored. Excel with msoTrue scales from the original size.
            Width *= Factor
        End Sub

        Public Sub ScaleHeight(ByVal Factor As Single, ByVal RelativeToOriginalSize As Global.Microsoft.Office.Core.MsoTriState, Optional ByVal Scale As Object = Nothing)
            Height *= Factor
        End Sub

        Public Sub IncrementLeft(ByVal Increment As Single)
            Left += Increment
        End Sub

        Public Sub IncrementTop(ByVal Increment As Single)
            Top += Increment
        End Sub

        Public Sub Delete()
            m_parent.Remove(Me)
        End Sub
    End Class

    Public Class TextFrame
        Private ReadOnly m_characters As New Characters()

        Public Function Characters(Optional ByVal Start As Object = Nothing, Optional ByVal Length As Object = Nothing) As Characters
            ' Start and Length are ignored and the one shared Characters object comes back, so
            ' every span sees the same Text and Font. Excel gives an object for that span only.
            Return m_characters
        End Function
    End Class

End Namespace
