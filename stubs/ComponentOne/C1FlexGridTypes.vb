' Stands in for ComponentOne C1.Win.C1FlexGrid (C1.Win.C1FlexGrid.2): the grid's rows, columns, cell ranges,
' styles, enums and event argument types, as the program calls them.
Imports System.Drawing.Drawing2D

Namespace C1.Win.C1FlexGrid

    Public Enum AllowDraggingEnum
        None
        Columns
        Rows
        Both
    End Enum

    Public Enum AllowFreezingEnum
        None
        Columns
        Rows
        Both
    End Enum

    Public Enum AllowMergingEnum
        None
        Free
        RestrictRows
        RestrictCols
        RestrictAll
        FixedOnly
        Spill
        Nodes
        Custom
    End Enum

    Public Enum AllowResizingEnum
        None
        Columns
        Rows
        Both
    End Enum

    Public Enum AllowSortingEnum
        None
        SingleColumn
        MultiColumn
    End Enum

    Public Enum CheckEnum
        None
        Checked
        Unchecked
    End Enum

    Public Enum DisplayEnum
        TextOnly
        ImageOnly
        Overlay
        Stack
        None
    End Enum

    Public Enum DragModeEnum
        Manual
        Automatic
    End Enum

    Public Enum DrawModeEnum
        Normal
        OwnerDraw
    End Enum

    Public Enum DropModeEnum
        None
        Manual
    End Enum

    <Flags()> Public Enum EditFlags
        None = 0
        AutoSearch = 1
        MultiCheck = 2
    End Enum

    Public Enum FocusRectEnum
        None
        Light
        Heavy
        Solid
        Raised
        Inset
    End Enum

    Public Enum HighLightEnum
        Never
        Always
        WithFocus
    End Enum

    Public Enum ImageAlignEnum
        LeftTop
        LeftCenter
        LeftBottom
        CenterTop
        CenterCenter
        CenterBottom
        RightTop
        RightCenter
        RightBottom
        Scale
        Stretch
        Tile
        Hide
    End Enum

    Public Enum KeyActionEnum
        None
        MoveDown
        MoveAcross
        MoveAcrossOut
    End Enum

    <Flags()> Public Enum ScrollFlags
        None = 0
        AlwaysVisible = 1
        ScrollByRowColumn = 2
    End Enum

    Public Enum SelectionModeEnum
        [Default]
        Cell
        CellRange
        Row
        RowRange
        Column
        ColumnRange
        ListBox
        MultiRange
    End Enum

    Public Enum ShowButtonsEnum
        WithFocus
        Always
        WhenEditing
    End Enum

    <Flags()> Public Enum SortFlags
        None = 0
        Ascending = 1
        Descending = 2
    End Enum

    Public Enum TextAlignEnum
        LeftTop
        LeftCenter
        LeftBottom
        CenterTop
        CenterCenter
        CenterBottom
        RightTop
        RightCenter
        RightBottom
        GeneralTop
        GeneralCenter
        GeneralBottom
    End Enum

    <Flags()> Public Enum TreeStyleFlags
        None = 0
        Lines = 1
        Symbols = 2
        Complete = 3
    End Enum

    Public Class RowColEventArgs
        Inherits EventArgs
        Private _row, _col As Integer
        Public Property Cancel As Boolean
        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            _row = row : _col = col
        End Sub
        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property
        Public ReadOnly Property Col As Integer
            Get
                Return _col
            End Get
        End Property
    End Class

    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs
        Private _check As CheckEnum
        Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal check As CheckEnum)
            MyBase.New(row, col)
            _check = check
        End Sub
        Public ReadOnly Property Checkbox As CheckEnum
            Get
                Return _check
            End Get
        End Property
    End Class

    Public Class RangeEventArgs
        Inherits EventArgs
        Private _old, _new As CellRange
        Public Property Cancel As Boolean
        Public Sub New(ByVal oldRange As CellRange, ByVal newRange As CellRange)
            _old = oldRange : _new = newRange
        End Sub
        Public ReadOnly Property OldRange As CellRange
            Get
                Return _old
            End Get
        End Property
        Public ReadOnly Property NewRange As CellRange
            Get
                Return _new
            End Get
        End Property
    End Class

    Public Class SortColEventArgs
        Inherits EventArgs
        Private _col As Integer
        Private _order As SortFlags
        Public Property Cancel As Boolean
        Public Property Handled As Boolean
        Public Sub New(ByVal col As Integer, ByVal order As SortFlags)
            _col = col : _order = order
        End Sub
        Public ReadOnly Property Col As Integer
            Get
                Return _col
            End Get
        End Property
        Public ReadOnly Property Order As SortFlags
            Get
                Return _order
            End Get
        End Property
    End Class

    Public Class OwnerDrawCellEventArgs
        Inherits EventArgs
        Private _grid As C1FlexGrid
        Private _row, _col As Integer
        Public Property Graphics As Graphics
        Public Property Bounds As Rectangle
        Public Property Style As CellStyle
        Public Property Text As String
        Public Property Image As Image
        Public Property Handled As Boolean
        Friend Sub New(ByVal grid As C1FlexGrid, ByVal g As Graphics, ByVal row As Integer, ByVal col As Integer, ByVal bounds As Rectangle, ByVal style As CellStyle, ByVal text As String)
            _grid = grid : Graphics = g : _row = row : _col = col : Me.Bounds = bounds : Me.Style = style : Me.Text = text
        End Sub
        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property
        Public ReadOnly Property Col As Integer
            Get
                Return _col
            End Get
        End Property
        Public Sub DrawCell()
            _grid.DrawCellContent(Graphics, _row, _col, Bounds, Style, Text)
            Handled = True
        End Sub
    End Class

    Public Class HitTestInfo
        Private _row, _col As Integer
        Friend Sub New(ByVal row As Integer, ByVal col As Integer)
            _row = row : _col = col
        End Sub
        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property
        Public ReadOnly Property Column As Integer
            Get
                Return _col
            End Get
        End Property
    End Class

    Public Class GridTree
        Private _grid As C1FlexGrid
        Friend Sub New(ByVal grid As C1FlexGrid)
            _grid = grid
        End Sub
        Public Property Column As Integer = -1
        Public Property LineColor As Color = Color.DarkGray
        Public Property Indent As Integer = 15
        Public Property Style As TreeStyleFlags = TreeStyleFlags.Complete
        Public Property LineStyle As DashStyle = DashStyle.Dot
    End Class

    ''' A style: only the values set on it count; the rest fall through to the styles beneath it.
    Public Class CellStyle
        Friend _grid As C1FlexGrid
        Private _name As String
        Private _vals As New Dictionary(Of String, Object)
        Friend Sub New(ByVal grid As C1FlexGrid, ByVal name As String)
            _grid = grid : _name = name
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property
        Private Function GetV(Of T)(ByVal key As String, ByVal dflt As T) As T
            Dim v As Object = Nothing
            If _vals.TryGetValue(key, v) Then Return CType(v, T)
            Return dflt
        End Function
        Private Sub SetV(ByVal key As String, ByVal value As Object)
            _vals(key) = value
            If _grid IsNot Nothing Then _grid.Invalidate()
        End Sub
        Friend Sub SetQuiet(ByVal key As String, ByVal value As Object)
            _vals(key) = value
        End Sub
        Friend Function IsSet(ByVal key As String) As Boolean
            Return _vals.ContainsKey(key)
        End Function
        Public Property Font As Font
            Get
                ' an unset font is inherited, as the grid draws it
                Return GetV(Of Font)("Font", If(_grid IsNot Nothing, _grid.Font, Nothing))
            End Get
            Set(ByVal value As Font)
                SetV("Font", value)
            End Set
        End Property
        Public Property BackColor As Color
            Get
                ' An unset BackColor reads as Color.Empty in this stub, and the other unset
                ' elements here (all but Font) likewise read as fixed defaults. In ComponentOne's
                ' grid, an element a style does not define reads as the value inherited from its
                ' parent style, such as Normal.
                Return GetV("BackColor", Color.Empty)
            End Get
            Set(ByVal value As Color)
                SetV("BackColor", value)
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return GetV("ForeColor", Color.Empty)
            End Get
            Set(ByVal value As Color)
                SetV("ForeColor", value)
            End Set
        End Property
        Public Property BackgroundImage As Image
            Get
                Return GetV(Of Image)("BackgroundImage", Nothing)
            End Get
            Set(ByVal value As Image)
                SetV("BackgroundImage", value)
            End Set
        End Property
        Public Property BackgroundImageLayout As ImageAlignEnum
            Get
                Return GetV("BackgroundImageLayout", ImageAlignEnum.CenterCenter)
            End Get
            Set(ByVal value As ImageAlignEnum)
                SetV("BackgroundImageLayout", value)
            End Set
        End Property
        Public Property DataType As Type
            Get
                Return GetV(Of Type)("DataType", Nothing)
            End Get
            Set(ByVal value As Type)
                SetV("DataType", value)
            End Set
        End Property
        Public Property TextAlign As TextAlignEnum
            Get
                Return GetV("TextAlign", TextAlignEnum.GeneralCenter)
            End Get
            Set(ByVal value As TextAlignEnum)
                SetV("TextAlign", value)
            End Set
        End Property
        Public Property WordWrap As Boolean
            Get
                Return GetV("WordWrap", False)
            End Get
            Set(ByVal value As Boolean)
                SetV("WordWrap", value)
            End Set
        End Property
        Public Property ComboList As String
            Get
                Return GetV(Of String)("ComboList", Nothing)
            End Get
            Set(ByVal value As String)
                SetV("ComboList", value)
            End Set
        End Property
        Public Property ImageAlign As ImageAlignEnum
            Get
                Return GetV("ImageAlign", ImageAlignEnum.LeftCenter)
            End Get
            Set(ByVal value As ImageAlignEnum)
                SetV("ImageAlign", value)
            End Set
        End Property
        Public Property DataMap As IDictionary
            Get
                Return GetV(Of IDictionary)("DataMap", Nothing)
            End Get
            Set(ByVal value As IDictionary)
                SetV("DataMap", value)
            End Set
        End Property
        Public Property Display As DisplayEnum
            Get
                Return GetV("Display", DisplayEnum.Overlay)
            End Get
            Set(ByVal value As DisplayEnum)
                SetV("Display", value)
            End Set
        End Property
        Public Property Format As String
            Get
                Return GetV(Of String)("Format", Nothing)
            End Get
            Set(ByVal value As String)
                SetV("Format", value)
            End Set
        End Property
        Public ReadOnly Property StyleNew As CellStyle
            Get
                Return Me
            End Get
        End Property
        ''' A new unnamed style: this one's values with those set on the other laid over them.
        Friend Function Merge(ByVal over As CellStyle) As CellStyle
            Dim s As New CellStyle(_grid, "")
            For Each kv As KeyValuePair(Of String, Object) In _vals
                s._vals(kv.Key) = kv.Value
            Next
            If over IsNot Nothing Then
                For Each kv As KeyValuePair(Of String, Object) In over._vals
                    s._vals(kv.Key) = kv.Value
                Next
            End If
            Return s
        End Function
    End Class

    Public Class CellStyleCollection
        Implements IEnumerable
        Private _grid As C1FlexGrid
        Private _list As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)
        Friend Sub New(ByVal grid As C1FlexGrid)
            _grid = grid
            ' Only these eight built-in styles are created here. ComponentOne's collection also
            ' builds others, such as Search, Frozen and the subtotal styles, so looking those
            ' names up gives Nothing in this stub but a style in the library.
            For Each n As String In New String() {"Normal", "Fixed", "Highlight", "Focus", "Editor", "Alternate", "NewRow", "EmptyArea"}
                _list(n) = New CellStyle(grid, n)
            Next
            _list("Normal").Font = Control.DefaultFont
            _list("Normal").BackColor = SystemColors.Window
            _list("Normal").ForeColor = SystemColors.WindowText
            _list("Fixed").BackColor = SystemColors.Control
            _list("Fixed").ForeColor = SystemColors.ControlText
            _list("Highlight").BackColor = SystemColors.Highlight
            _list("Highlight").ForeColor = SystemColors.HighlightText
            _list("EmptyArea").BackColor = SystemColors.AppWorkspace
        End Sub
        Public Function Add(ByVal name As String) As CellStyle
            Dim s As New CellStyle(_grid, name)
            _list(name) = s
            Return s
        End Function
        Public Function Add(ByVal name As String, ByVal basedOn As CellStyle) As CellStyle
            Dim s As CellStyle = New CellStyle(_grid, name).Merge(basedOn)
            _list(name) = s
            Return s
        End Function
        Default Public ReadOnly Property Item(ByVal name As String) As CellStyle
            Get
                Dim s As CellStyle = Nothing
                If _list.TryGetValue(name, s) Then Return s
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property Normal As CellStyle
            Get
                Return _list("Normal")
            End Get
        End Property
        Public ReadOnly Property Fixed As CellStyle
            Get
                Return _list("Fixed")
            End Get
        End Property
        Public ReadOnly Property Highlight As CellStyle
            Get
                Return _list("Highlight")
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.Values.GetEnumerator()
        End Function
    End Class

    ''' One cell's stored state.
    Friend Class CellData
        Public Value As Object
        Public Style As CellStyle
        Public Check As CheckEnum
        Public Image As Image
    End Class

    Public Class RowCol
        Friend _grid As C1FlexGrid
        Friend _style As CellStyle
        Friend _visible As Boolean = True
        Friend _allowEditing As Boolean = True
        Public Property UserData As Object
        Public Overridable Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                If _grid IsNot Nothing Then _grid.LayoutChanged()
            End Set
        End Property
        Public Property AllowEditing As Boolean
            Get
                Return _allowEditing
            End Get
            Set(ByVal value As Boolean)
                _allowEditing = value
            End Set
        End Property
        Public Property Style As CellStyle
            Get
                Return _style
            End Get
            Set(ByVal value As CellStyle)
                _style = value
                If _grid IsNot Nothing Then _grid.Invalidate()
            End Set
        End Property
        Public ReadOnly Property StyleNew As CellStyle
            Get
                If _style Is Nothing OrElse _grid Is Nothing OrElse Object.ReferenceEquals(_grid.Styles(_style.Name), _style) Then
                    _style = New CellStyle(_grid, "").Merge(_style)
                End If
                If _grid IsNot Nothing Then _grid.Invalidate()
                Return _style
            End Get
        End Property
        Public Property DataType As Type
            Get
                If _style Is Nothing Then Return Nothing
                Return _style.DataType
            End Get
            Set(ByVal value As Type)
                StyleNew.DataType = value
            End Set
        End Property
    End Class

    Public Class Row
        Inherits RowCol
        Friend _cells As New Dictionary(Of Column, CellData)
        Friend _height As Integer = -1
        Friend _node As Node
        Friend _isNode As Boolean
        Friend _dataSource As Object
        Public Property Selected As Boolean
        Friend Sub New(ByVal grid As C1FlexGrid)
            _grid = grid
        End Sub
        Public ReadOnly Property Index As Integer
            Get
                Return _grid.Rows.IndexOf(Me)
            End Get
        End Property
        Default Public Property Item(ByVal col As Integer) As Object
            Get
                Return _grid.GetData(Index, col)
            End Get
            Set(ByVal value As Object)
                _grid.SetData(Index, col, value)
            End Set
        End Property
        Default Public Property Item(ByVal colName As String) As Object
            Get
                Return _grid.GetData(Index, _grid.Cols.IndexOfName(colName, True))
            End Get
            Set(ByVal value As Object)
                _grid.SetData(Index, _grid.Cols.IndexOfName(colName, True), value)
            End Set
        End Property
        Public Property Height As Integer
            Get
                Return _height
            End Get
            Set(ByVal value As Integer)
                _height = value
                _grid.LayoutChanged()
            End Set
        End Property
        Public Property HeightDisplay As Integer
            Get
                If _height >= 0 Then Return _height
                Return _grid.Rows.DefaultSize
            End Get
            Set(ByVal value As Integer)
                Height = value
            End Set
        End Property
        Public ReadOnly Property StyleDisplay As CellStyle
            Get
                Return _grid.GetStyleDisplay(Index, -1)
            End Get
        End Property
        Public Property IsNode As Boolean
            Get
                Return _isNode
            End Get
            Set(ByVal value As Boolean)
                _isNode = value
                If value AndAlso _node Is Nothing Then _node = New Node(Me)
                _grid.Invalidate()
            End Set
        End Property
        Public ReadOnly Property Node As Node
            Get
                If _node Is Nothing Then _node = New Node(Me)
                Return _node
            End Get
        End Property
        Public ReadOnly Property DataSource As Object
            Get
                Return _dataSource
            End Get
        End Property
    End Class

    Public Class Node
        Private _row As Row
        Private _level As Integer
        Private _expanded As Boolean = True
        Friend Sub New(ByVal row As Row)
            _row = row
        End Sub
        Public ReadOnly Property Row As Row
            Get
                Return _row
            End Get
        End Property
        Public Property Level As Integer
            Get
                Return _level
            End Get
            Set(ByVal value As Integer)
                _level = value
                _row._isNode = True
                _row._grid.Invalidate()
            End Set
        End Property
        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(ByVal value As Boolean)
                _expanded = value
                Dim rows As RowCollection = _row._grid.Rows
                Dim i As Integer = _row.Index + 1
                While i < rows.Count
                    Dim r As Row = rows(i)
                    If r._isNode AndAlso r.Node.Level <= _level Then Exit While
                    r._visible = value
                    If value AndAlso r._isNode AndAlso Not r.Node.Expanded Then
                        ' keep a collapsed child's own children hidden
                        Dim lvl As Integer = r.Node.Level
                        i += 1
                        While i < rows.Count AndAlso Not (rows(i)._isNode AndAlso rows(i).Node.Level <= lvl)
                            i += 1
                        End While
                        Continue While
                    End If
                    i += 1
                End While
                _row._grid.LayoutChanged()
            End Set
        End Property
    End Class

    Public Class Column
        Inherits RowCol
        Friend _width As Integer = -1
        ' An unnamed column's Name is "", as C1's is.
        Private _name As String = ""
        Private _caption As String
        Friend _comboList As String
        Friend _textAlign As TextAlignEnum = TextAlignEnum.GeneralCenter
        Friend _textAlignFixed As TextAlignEnum = TextAlignEnum.GeneralCenter
        Friend _imageAlign As ImageAlignEnum = ImageAlignEnum.LeftCenter
        Friend Sub New(ByVal grid As C1FlexGrid)
            _grid = grid
        End Sub
        Public ReadOnly Property Index As Integer
            Get
                Return _grid.Cols.IndexOf(Me)
            End Get
        End Property
        Public ReadOnly Property SafeIndex As Integer
            Get
                Return Index
            End Get
        End Property
        Public Property Name As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property
        ''' The caption is the text of the column's first fixed row.
        Public Property Caption As String
            Get
                If _grid.Rows.Fixed > 0 Then
                    Dim v As Object = _grid.GetData(0, Index)
                    Return If(v Is Nothing, "", v.ToString())
                End If
                Return If(_caption, "")
            End Get
            Set(ByVal value As String)
                _caption = value
                If _grid.Rows.Fixed > 0 Then _grid.SetData(0, Index, value)
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(ByVal value As Integer)
                _width = value
                _grid.LayoutChanged()
            End Set
        End Property
        Public Property WidthDisplay As Integer
            Get
                If _width >= 0 Then Return _width
                Return _grid.Cols.DefaultSize
            End Get
            Set(ByVal value As Integer)
                Width = value
            End Set
        End Property
        Public Property ComboList As String
            Get
                Return _comboList
            End Get
            Set(ByVal value As String)
                _comboList = value
                _grid.Invalidate()
            End Set
        End Property
        Public Property TextAlign As TextAlignEnum
            Get
                Return _textAlign
            End Get
            Set(ByVal value As TextAlignEnum)
                _textAlign = value
                _grid.Invalidate()
            End Set
        End Property
        Public Property TextAlignFixed As TextAlignEnum
            Get
                Return _textAlignFixed
            End Get
            Set(ByVal value As TextAlignEnum)
                _textAlignFixed = value
                _grid.Invalidate()
            End Set
        End Property
        Public Property ImageAlign As ImageAlignEnum
            Get
                Return _imageAlign
            End Get
            Set(ByVal value As ImageAlignEnum)
                _imageAlign = value
                _grid.Invalidate()
            End Set
        End Property
        Public ReadOnly Property StyleDisplay As CellStyle
            Get
                Return _grid.GetStyleDisplay(-1, Index)
            End Get
        End Property
        Public Property Format As String
    End Class

    Public Class RowCollection
        Implements IEnumerable
        Private _grid As C1FlexGrid
        Friend _list As New List(Of Row)
        Private _fixed As Integer = 1
        Private _defaultSize As Integer = 17
        Friend Sub New(ByVal grid As C1FlexGrid)
            _grid = grid
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return _list(index)
            End Get
        End Property
        Public Property Count As Integer
            Get
                Return _list.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                While _list.Count < value
                    _list.Add(New Row(_grid))
                End While
                If _list.Count > value Then _list.RemoveRange(value, _list.Count - value)
                ' With AllowAddNew the value is the number of rows before the new-row template, which follows them empty (Count counts it).
                If _grid.AllowAddNew AndAlso value >= _fixed Then _list.Add(New Row(_grid))
                _grid.LayoutChanged()
            End Set
        End Property
        Public Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(ByVal value As Integer)
                _fixed = value
                If Count < value Then Count = value
                _grid.LayoutChanged()
            End Set
        End Property
        Public Property DefaultSize As Integer
            Get
                Return _defaultSize
            End Get
            Set(ByVal value As Integer)
                _defaultSize = value
                _grid.LayoutChanged()
            End Set
        End Property
        Public Function IndexOf(ByVal row As Row) As Integer
            Return _list.IndexOf(row)
        End Function
        Public Function Add() As Row
            Dim r As New Row(_grid)
            _list.Add(r)
            _grid.LayoutChanged()
            Return r
        End Function
        Public Function Insert(ByVal index As Integer) As Row
            Dim r As New Row(_grid)
            _list.Insert(index, r)
            _grid.LayoutChanged()
            Return r
        End Function
        Public Function InsertNode(ByVal index As Integer, ByVal level As Integer) As Node
            Dim r As Row = Insert(index)
            r.IsNode = True
            r.Node.Level = level
            Return r.Node
        End Function
        Public Sub Remove(ByVal index As Integer)
            _list.RemoveAt(index)
            _grid.LayoutChanged()
        End Sub
        Public Sub Remove(ByVal row As Row)
            _list.Remove(row)
            _grid.LayoutChanged()
        End Sub
        Public Sub RemoveRange(ByVal index As Integer, ByVal count As Integer)
            _list.RemoveRange(index, Math.Min(count, _list.Count - index))
            _grid.LayoutChanged()
        End Sub
        Public Sub MoveRange(ByVal index As Integer, ByVal count As Integer, ByVal indexNew As Integer)
            Dim moved As List(Of Row) = _list.GetRange(index, count)
            _list.RemoveRange(index, count)
            _list.InsertRange(Math.Min(Math.Max(indexNew, 0), _list.Count), moved)
            _grid.LayoutChanged()
        End Sub
        ''' Rows the user has selected: rows flagged Selected, else the rows of the current selection range.
        Public ReadOnly Property Selected As IList(Of Row)
            Get
                Dim res As New List(Of Row)
                For Each r As Row In _list
                    If r.Selected Then res.Add(r)
                Next
                If res.Count = 0 Then
                    Dim sel As CellRange = _grid.Selection
                    If sel.IsValid Then
                        For i As Integer = sel.TopRow To sel.BottomRow
                            If i >= _fixed Then res.Add(_list(i))
                        Next
                    End If
                End If
                Return res
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class ColumnCollection
        Implements IEnumerable
        Private _grid As C1FlexGrid
        Friend _list As New List(Of Column)
        Private _fixed As Integer = 1
        Private _defaultSize As Integer = 75
        Friend Sub New(ByVal grid As C1FlexGrid)
            _grid = grid
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return _list(index)
            End Get
        End Property
        ''' The column of that name, or Nothing when there is none (as the library returns).
        Default Public ReadOnly Property Item(ByVal name As String) As Column
            Get
                Dim i As Integer = IndexOfName(name, False)
                Return If(i < 0, Nothing, _list(i))
            End Get
        End Property
        Friend Function IndexOfName(ByVal name As String, ByVal mustExist As Boolean) As Integer
            For i As Integer = 0 To _list.Count - 1
                If String.Equals(_list(i).Name, name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            If mustExist Then Throw New ArgumentException("Column '" & name & "' not found.")
            Return -1
        End Function
        Public Function IndexOf(ByVal name As String) As Integer
            Return IndexOfName(name, False)
        End Function
        Public Function IndexOf(ByVal col As Column) As Integer
            Return _list.IndexOf(col)
        End Function
        Public Function Contains(ByVal name As String) As Boolean
            Return IndexOfName(name, False) >= 0
        End Function
        Public Property Count As Integer
            Get
                Return _list.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                While _list.Count < value
                    _list.Add(New Column(_grid))
                End While
                If _list.Count > value Then _list.RemoveRange(value, _list.Count - value)
                _grid.LayoutChanged()
            End Set
        End Property
        Public Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(ByVal value As Integer)
                _fixed = value
                If Count < value Then Count = value
                _grid.LayoutChanged()
            End Set
        End Property
        Public Property DefaultSize As Integer
            Get
                Return _defaultSize
            End Get
            Set(ByVal value As Integer)
                _defaultSize = value
                _grid.LayoutChanged()
            End Set
        End Property
        Public Function Add() As Column
            Dim c As New Column(_grid)
            _list.Add(c)
            _grid.LayoutChanged()
            Return c
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' This stub makes CellRange a class, while ComponentOne's CellRange is a structure. Here,
    ''' assigning a range shares one object, so changing r1, c1, r2 or c2 through one variable
    ''' changes it for every holder, and a variable of this type can be Nothing. With the library's
    ''' structure, assignment copies the value and the range can never be Nothing.
    ''' </summary>
    Public Class CellRange
        Private _grid As C1FlexGrid
        Public r1, c1, r2, c2 As Integer
        Friend Sub New(ByVal grid As C1FlexGrid, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
            _grid = grid : r1 = row1 : c1 = col1 : r2 = row2 : c2 = col2
        End Sub
        Public ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property
        Public ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(r1, r2)
            End Get
        End Property
        Public ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property
        Public ReadOnly Property RightCol As Integer
            Get
                Return Math.Max(c1, c2)
            End Get
        End Property
        Public ReadOnly Property IsValid As Boolean
            Get
                Return _grid IsNot Nothing AndAlso TopRow >= 0 AndAlso LeftCol >= 0 AndAlso BottomRow < _grid.Rows.Count AndAlso RightCol < _grid.Cols.Count
            End Get
        End Property
        Public ReadOnly Property IsSingleCell As Boolean
            Get
                Return r1 = r2 AndAlso c1 = c2
            End Get
        End Property
        Public Function Contains(ByVal row As Integer, ByVal col As Integer) As Boolean
            Return row >= TopRow AndAlso row <= BottomRow AndAlso col >= LeftCol AndAlso col <= RightCol
        End Function
        Public Function GetCellRange(ByVal row As Integer, ByVal col As Integer) As CellRange
            Return New CellRange(_grid, TopRow + row, LeftCol + col, TopRow + row, LeftCol + col)
        End Function
        Public Property Data As Object
            Get
                Return _grid.GetData(TopRow, LeftCol)
            End Get
            Set(ByVal value As Object)
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        _grid.SetData(r, c, value)
                    Next
                Next
            End Set
        End Property
        ''' The range's cells as text: tabs between columns, new lines between rows.
        Public ReadOnly Property Clip As String
            Get
                Dim sb As New System.Text.StringBuilder
                For r As Integer = TopRow To BottomRow
                    If r > TopRow Then sb.Append(vbCr)
                    For c As Integer = LeftCol To RightCol
                        If c > LeftCol Then sb.Append(vbTab)
                        sb.Append(_grid.GetDataDisplay(r, c))
                    Next
                Next
                Return sb.ToString()
            End Get
        End Property
        Public Property Style As CellStyle
            Get
                Return _grid.GetCellStyle(TopRow, LeftCol)
            End Get
            Set(ByVal value As CellStyle)
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        _grid.SetCellStyle(r, c, value)
                    Next
                Next
            End Set
        End Property
        ''' A style of the range's own (made when the range has none or shares a named one).
        Public ReadOnly Property StyleNew As CellStyle
            Get
                Dim s As CellStyle = Style
                If s Is Nothing OrElse s.Name <> "" Then
                    s = New CellStyle(_grid, "").Merge(s)
                    Style = s
                Else
                    Style = s
                End If
                Return s
            End Get
        End Property
        Public ReadOnly Property StyleDisplay As CellStyle
            Get
                Return _grid.GetStyleDisplay(TopRow, LeftCol)
            End Get
        End Property
        Public Property Image As Image
            Get
                Return _grid.GetCellImage(TopRow, LeftCol)
            End Get
            Set(ByVal value As Image)
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        _grid.SetCellImage(r, c, value)
                    Next
                Next
            End Set
        End Property
    End Class

    Public Class CellRangeCollection
        Implements IEnumerable
        Private _grid As C1FlexGrid
        Friend _list As New List(Of CellRange)
        Friend Sub New(ByVal grid As C1FlexGrid)
            _grid = grid
        End Sub
        Public Function Add(ByVal rg As CellRange) As Integer
            _list.Add(rg)
            _grid.Invalidate()
            Return _list.Count - 1
        End Function
        Public Sub Clear()
            _list.Clear()
            _grid.Invalidate()
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As CellRange
            Get
                Return _list(index)
            End Get
        End Property
        Friend Function Find(ByVal row As Integer, ByVal col As Integer) As CellRange
            For Each rg As CellRange In _list
                If rg.Contains(row, col) Then Return rg
            Next
            Return Nothing
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

End Namespace

Namespace C1.Win.C1FlexGrid.Util.BaseControls
    Public Enum BorderStyleEnum
        None
        FixedSingle
        Fixed3D
        Light3D
        XpThemes
    End Enum
End Namespace
