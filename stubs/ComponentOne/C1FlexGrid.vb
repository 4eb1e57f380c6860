' Stands in for ComponentOne C1.Win.C1FlexGrid (C1.Win.C1FlexGrid.2): the C1FlexGrid control. A custom-drawn
' WinForms control keeping its own cell store (fixed and scrollable rows/columns), with an in-place text/combo
' editor, check boxes, cell buttons, sorting, simple tree indentation, custom merged ranges and DataSource binding.
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' Imitates the C1FlexGrid control by drawing every cell itself, reading each cell from a
    ''' dictionary held by its row and keyed by column. A cell's look is built by layering the
    ''' Normal or Fixed style under the column, row and cell styles. SetData converts each written
    ''' value to the column's DataType and passes it on to the bound list item, and a bound
    ''' IBindingList refills the rows on every list change except an item edit. Moving the cursor
    ''' goes through Select, which ends any open edit first and raises the Before and After events.
    ''' Edits happen in a TextBox or ComboBox placed over the cell as a child control and are
    ''' committed by FinishEditing.
    ''' </summary>
    Public Class C1FlexGridBase
        Inherits Control
        Implements ISupportInitialize

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1FlexGrid
        Inherits C1FlexGridBase

        Private _rows As RowCollection
        Private _cols As ColumnCollection
        Private _styles As CellStyleCollection
        Private _tree As GridTree
        Private _merged As CellRangeCollection
        Private _row As Integer = -1, _col As Integer = -1, _rowSel As Integer = -1, _colSel As Integer = -1
        Private _sx As Integer, _sy As Integer
        Private _vs As VScrollBar, _hs As HScrollBar
        Private _editor As Control, _editRow As Integer = -1, _editCol As Integer = -1, _editCombo As String, _editMap As IDictionary
        Private _mouseRow As Integer = -1, _mouseCol As Integer = -1
        Private _resizeCol As Integer = -1, _resizeStartX As Integer, _resizeStartW As Integer
        Private _dataSource As Object
        Private _columnInfo As String = ""
        Private _extendLastCol As Boolean
        Private _inLayout As Boolean
        Private _cursorPlaced As Boolean

        Public Event RowColChange(ByVal sender As Object, ByVal e As EventArgs)
        Public Event CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs)
        Public Event BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        Public Event ValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs)
        Public Event AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        Public Event AfterResizeColumn(ByVal sender As Object, ByVal e As RowColEventArgs)
        Public Event AfterScroll(ByVal sender As Object, ByVal e As RangeEventArgs)
        Public Event OwnerDrawCell(ByVal sender As Object, ByVal e As OwnerDrawCellEventArgs)
        Public Event BeforeRowColChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        Public Event AfterRowColChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        Public Event AfterSelChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        Public Event BeforeDeleteRow(ByVal sender As Object, ByVal e As RowColEventArgs)
        Public Event AfterAddRow(ByVal sender As Object, ByVal e As RowColEventArgs)
        Public Event AfterSort(ByVal sender As Object, ByVal e As SortColEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.SupportsTransparentBackColor, True)
            _styles = New CellStyleCollection(Me)
            _tree = New GridTree(Me)
            _merged = New CellRangeCollection(Me)
            _rows = New RowCollection(Me)
            _cols = New ColumnCollection(Me)
            _vs = New VScrollBar() With {.Visible = False}
            _hs = New HScrollBar() With {.Visible = False}
            AddHandler _vs.ValueChanged, AddressOf OnScrollBar
            AddHandler _hs.ValueChanged, AddressOf OnScrollBar
            Controls.Add(_vs)
            Controls.Add(_hs)
            _rows.Count = 50
            _cols.Count = 10
            BackColor = SystemColors.Window
        End Sub

#Region "Plain settings"
        ''' <summary>
        ''' AllowDragging is only stored and never read, so dragging a column header does nothing
        ''' here. C1FlexGrid differs: with the Columns setting, the user can drag columns to a new
        ''' position.
        ''' </summary>
        Public Property AllowDragging As AllowDraggingEnum = AllowDraggingEnum.Columns
        Public Property AllowSorting As AllowSortingEnum = AllowSortingEnum.SingleColumn
        Public Property AllowEditing As Boolean = True
        Public Property AllowResizing As AllowResizingEnum = AllowResizingEnum.Columns
        Private _allowAddNew As Boolean
        ''' The new-row template follows the last row while AllowAddNew is set (Rows.Count counts it); an edit begun in it adds a row.
        Public Property AllowAddNew As Boolean
            Get
                Return _allowAddNew
            End Get
            Set(ByVal value As Boolean)
                If value = _allowAddNew Then Return
                _allowAddNew = value
                If value AndAlso _rows.Count >= _rows.Fixed Then
                    _rows.Add()
                ElseIf Not value AndAlso _rows.Count > _rows.Fixed Then
                    _rows.Remove(_rows.Count - 1)
                End If
            End Set
        End Property
        Public Property AllowDelete As Boolean
        ''' <summary>
        ''' AllowFiltering is only stored, so this stub shows no filter buttons in the column
        ''' headers and hides no rows. C1FlexGrid differs: setting it lets users filter columns from
        ''' the header.
        ''' </summary>
        Public Property AllowFiltering As Boolean
        Public Property AllowFreezing As AllowFreezingEnum
        ''' <summary>
        ''' Any value other than None only turns on the ranges kept in MergedRanges, which
        ''' PaintBlock looks up; cells with equal content are never merged automatically. C1FlexGrid
        ''' differs: settings such as Free or RestrictRows merge adjacent equal cells on their own,
        ''' and only Custom relies on MergedRanges.
        ''' </summary>
        Public Property AllowMerging As AllowMergingEnum
        ''' <summary>
        ''' AutoClipboard is stored but never read, so Ctrl+C, Ctrl+V and the other clipboard keys
        ''' do nothing here. C1FlexGrid differs: when this is True, it handles those keys itself to
        ''' cut, copy, paste and delete.
        ''' </summary>
        Public Property AutoClipboard As Boolean
        Public Property AutoGenerateColumns As Boolean = True
        Public Property BorderStyle As Util.BaseControls.BorderStyleEnum = Util.BaseControls.BorderStyleEnum.Fixed3D
        Public Property CellButtonImage As Image
        Public Property ComboList As String
        Public Property DragMode As DragModeEnum
        Public Property DrawMode As DrawModeEnum
        Public Property DropMode As DropModeEnum
        Public Property EditOptions As EditFlags
        Public Property FocusRect As FocusRectEnum = FocusRectEnum.Light
        Public Property HighLight As HighLightEnum = HighLightEnum.Always
        Public Property KeyActionTab As KeyActionEnum = KeyActionEnum.None
        Public Property KeyActionEnter As KeyActionEnum = KeyActionEnum.MoveDown
        Public Property NewRowWatermark As String
        Public Property ScrollBars As ScrollBars = ScrollBars.Both
        Public Property ScrollOptions As ScrollFlags
        Public Property SelectionMode As SelectionModeEnum
        Public Property ShowButtons As ShowButtonsEnum
        Public Property ShowCursor As Boolean
        Public Property ShowSort As Boolean = True
        ''' <summary>
        ''' StyleInfo only holds its text and is never parsed into Styles. C1FlexGrid differs:
        ''' setting it defines the grid's styles from the serialized string.
        ''' </summary>
        Public Property StyleInfo As String

        ''' Designer column layout: "count,fixed,...,Columns:i{Name:"x";Caption:"y";Width:n;...}<tab>..."
        Public Property ColumnInfo As String
            Get
                Return _columnInfo
            End Get
            Set(ByVal value As String)
                _columnInfo = value
                If String.IsNullOrEmpty(value) Then Return
                Dim head As String = value
                Dim p As Integer = value.IndexOf("Columns:")
                If p >= 0 Then head = value.Substring(0, p)
                Dim parts() As String = head.Split(","c)
                Dim n As Integer
                If parts.Length > 1 AndAlso Integer.TryParse(parts(1), n) Then _cols.Fixed = n
                If parts.Length > 0 AndAlso Integer.TryParse(parts(0), n) Then _cols.Count = n
                If p < 0 Then Return
                For Each spec As String In value.Substring(p + 8).Split(ChrW(9))
                    Dim b As Integer = spec.IndexOf("{"c)
                    If b <= 0 OrElse Not Integer.TryParse(spec.Substring(0, b), n) OrElse n >= _cols.Count Then Continue For
                    Dim c As Column = _cols(n)
                    For Each kv As KeyValuePair(Of String, String) In ColumnInfoPairs(spec.Substring(b + 1).TrimEnd("}"c))
                        ApplyColumnInfo(c, kv.Key, kv.Value)
                    Next
                Next
            End Set
        End Property

        ''' Pairs "key:value;" of a column spec; a quoted value ("" for a quote) may hold ";", as a Style's own pairs do.
        Private Shared Function ColumnInfoPairs(ByVal text As String) As List(Of KeyValuePair(Of String, String))
            Dim pairs As New List(Of KeyValuePair(Of String, String))
            Dim i As Integer = 0
            While i < text.Length
                Dim k As Integer = text.IndexOf(":"c, i)
                If k < 0 Then Exit While
                Dim key As String = text.Substring(i, k - i).Trim()
                Dim v As New System.Text.StringBuilder
                i = k + 1
                If i < text.Length AndAlso text(i) = """"c Then
                    i += 1
                    While i < text.Length AndAlso Not (text(i) = """"c AndAlso (i + 1 >= text.Length OrElse text(i + 1) <> """"c))
                        If text(i) = """"c Then i += 1
                        v.Append(text(i))
                        i += 1
                    End While
                    i += 1
                End If
                Dim e As Integer = text.IndexOf(";"c, Math.Min(i, text.Length))
                If e < 0 Then e = text.Length
                If e > i Then v.Append(text.Substring(i, e - i).Trim())
                i = e + 1
                pairs.Add(New KeyValuePair(Of String, String)(key, v.ToString()))
            End While
            Return pairs
        End Function

        Private Shared Sub ApplyColumnInfo(ByVal c As Column, ByVal key As String, ByVal v As String)
            Dim n As Integer
            Select Case key
                Case "Width" : If Integer.TryParse(v, n) Then c.Width = n
                Case "Name" : c.Name = v
                Case "Caption" : c.Caption = v
                Case "Visible" : c.Visible = (v.ToLower() <> "false")
                Case "AllowEditing" : c.AllowEditing = (v.ToLower() <> "false")
                Case "ComboList" : c.ComboList = v
                Case "Style"
                    For Each kv As KeyValuePair(Of String, String) In ColumnInfoPairs(v)
                        ApplyColumnInfo(c, kv.Key, kv.Value)
                    Next
                Case "DataType"
                    Dim t As Type = Type.GetType(v, False, True)
                    If t IsNot Nothing Then c.DataType = t
                Case "TextAlign"
                    Try
                        c.TextAlign = CType([Enum].Parse(GetType(TextAlignEnum), v, True), TextAlignEnum)
                    Catch ex As ArgumentException
                    End Try
            End Select
        End Sub

        Public Property ExtendLastCol As Boolean
            Get
                Return _extendLastCol
            End Get
            Set(ByVal value As Boolean)
                _extendLastCol = value
                LayoutChanged()
            End Set
        End Property
#End Region

#Region "Structure"
        Public ReadOnly Property Rows As RowCollection
            Get
                Return _rows
            End Get
        End Property

        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return _cols
            End Get
        End Property

        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return _styles
            End Get
        End Property

        Public ReadOnly Property Tree As GridTree
            Get
                Return _tree
            End Get
        End Property

        Public ReadOnly Property MergedRanges As CellRangeCollection
            Get
                Return _merged
            End Get
        End Property

        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return GetData(row, col)
            End Get
            Set(ByVal value As Object)
                SetData(row, col, value)
            End Set
        End Property

        Default Public Property Item(ByVal row As Integer, ByVal colName As String) As Object
            Get
                Return GetData(row, _cols.IndexOfName(colName, True))
            End Get
            Set(ByVal value As Object)
                SetData(row, _cols.IndexOfName(colName, True), value)
            End Set
        End Property

        Private Function Cell(ByVal row As Integer, ByVal col As Integer, ByVal create As Boolean) As CellData
            If row < 0 OrElse col < 0 OrElse row >= _rows.Count OrElse col >= _cols.Count Then
                If create Then Throw New IndexOutOfRangeException("Cell (" & row & ", " & col & ") is outside the grid.")
                Return Nothing
            End If
            Dim r As Row = _rows(row)
            Dim c As Column = _cols(col)
            Dim d As CellData = Nothing
            If Not r._cells.TryGetValue(c, d) AndAlso create Then
                d = New CellData()
                r._cells(c) = d
            End If
            Return d
        End Function

        Public Function GetData(ByVal row As Integer, ByVal col As Integer) As Object
            If row < 0 OrElse col < 0 OrElse row >= _rows.Count OrElse col >= _cols.Count Then
                Throw New IndexOutOfRangeException("Cell (" & row & ", " & col & ") is outside the grid.")
            End If
            Dim d As CellData = Cell(row, col, False)
            If d Is Nothing Then Return Nothing
            Return d.Value
        End Function

        Public Function SetData(ByVal row As Integer, ByVal col As Integer, ByVal value As Object) As Boolean
            Dim d As CellData = Cell(row, col, True)
            ' A value is converted to its column's DataType; one that does not convert leaves the cell as it was.
            Dim t As Type = If(row >= _rows.Fixed, GetStyleDisplay(row, col).DataType, Nothing)
            ' DBNull leaves the cell empty (reads back as Nothing), as does an empty string in a typed column; a column
            ' with no DataType (or Object, String) keeps the empty string.
            Dim typed As Boolean = t IsNot Nothing AndAlso t IsNot GetType(Object) AndAlso t IsNot GetType(String)
            If TypeOf value Is DBNull OrElse (typed AndAlso TypeOf value Is String AndAlso CStr(value).Length = 0) Then value = Nothing
            If value IsNot Nothing AndAlso t IsNot Nothing AndAlso t IsNot GetType(Object) AndAlso Not t.IsInstanceOfType(value) Then
                Try
                    value = Convert.ChangeType(value, t)
                Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                    Return False
                End Try
            End If
            d.Value = value
            WriteBack(row, col, value)
            Invalidate()
            Return True
        End Function

        Public Function GetDataDisplay(ByVal row As Integer, ByVal col As Integer) As String
            Dim v As Object = GetData(row, col)
            Dim st As CellStyle = GetStyleDisplay(row, col)
            If st.DataMap IsNot Nothing AndAlso v IsNot Nothing AndAlso st.DataMap.Contains(v) Then v = st.DataMap(v)
            If v Is Nothing Then Return ""
            If TypeOf v Is Boolean AndAlso row >= _rows.Fixed Then Return ""
            If Not String.IsNullOrEmpty(st.Format) AndAlso TypeOf v Is IFormattable Then Return CType(v, IFormattable).ToString(st.Format, Nothing)
            Return v.ToString()
        End Function

        Public Function GetCellRange(ByVal row As Integer, ByVal col As Integer) As CellRange
            Return New CellRange(Me, row, col, row, col)
        End Function

        Public Function GetCellRange(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As CellRange
            Return New CellRange(Me, row1, col1, row2, col2)
        End Function

        Public Sub SetCellCheck(ByVal row As Integer, ByVal col As Integer, ByVal check As CheckEnum)
            Cell(row, col, True).Check = check
            Invalidate()
        End Sub

        Public Function GetCellCheck(ByVal row As Integer, ByVal col As Integer) As CheckEnum
            Dim d As CellData = Cell(row, col, False)
            If d IsNot Nothing AndAlso d.Check <> CheckEnum.None Then Return d.Check
            If d IsNot Nothing AndAlso TypeOf d.Value Is Boolean Then Return If(CBool(d.Value), CheckEnum.Checked, CheckEnum.Unchecked)
            If (d Is Nothing OrElse d.Value Is Nothing) AndAlso row >= _rows.Fixed AndAlso GetStyleDisplay(row, col).DataType Is GetType(Boolean) Then Return CheckEnum.Unchecked
            Return CheckEnum.None
        End Function

        Public Sub SetCellImage(ByVal row As Integer, ByVal col As Integer, ByVal img As Image)
            Cell(row, col, True).Image = img
            Invalidate()
        End Sub

        Public Function GetCellImage(ByVal row As Integer, ByVal col As Integer) As Image
            Dim d As CellData = Cell(row, col, False)
            If d Is Nothing Then Return Nothing
            Return d.Image
        End Function

        Public Sub SetCellStyle(ByVal row As Integer, ByVal col As Integer, ByVal style As CellStyle)
            Cell(row, col, True).Style = style
            Invalidate()
        End Sub

        Public Sub SetCellStyle(ByVal row As Integer, ByVal col As Integer, ByVal styleName As String)
            SetCellStyle(row, col, _styles(styleName))
        End Sub

        Public Function GetCellStyle(ByVal row As Integer, ByVal col As Integer) As CellStyle
            Dim d As CellData = Cell(row, col, False)
            If d Is Nothing Then Return Nothing
            Return d.Style
        End Function

        ''' The style a cell is drawn with: Normal or Fixed, then column, row and cell styles on top.
        Friend Function GetStyleDisplay(ByVal row As Integer, ByVal col As Integer) As CellStyle
            Dim isFixed As Boolean = (row >= 0 AndAlso row < _rows.Fixed) OrElse (col >= 0 AndAlso col < _cols.Fixed)
            Dim s As CellStyle = _styles.Normal
            If isFixed Then s = s.Merge(_styles.Fixed)
            If col >= 0 AndAlso col < _cols.Count Then
                Dim c As Column = _cols(col)
                s = s.Merge(c.Style)
                If Not s.IsSet("TextAlign") Then s.SetQuiet("TextAlign", If(row >= 0 AndAlso row < _rows.Fixed, c.TextAlignFixed, c.TextAlign))
            End If
            If row >= 0 AndAlso row < _rows.Count Then s = s.Merge(_rows(row).Style)
            If row >= 0 AndAlso col >= 0 Then s = s.Merge(GetCellStyle(row, col))
            Return s
        End Function

        Public Sub Clear()
            For Each r As Row In _rows
                r._cells.Clear()
            Next
            Invalidate()
        End Sub

        ''' Adds a row whose cells (from the first column) are the tab-separated parts of the text.
        Public Function AddItem(ByVal item As String) As Row
            Dim r As Row = _rows.Add()
            Dim parts() As String = If(item, "").Split(ChrW(9))
            For i As Integer = 0 To Math.Min(parts.Length, _cols.Count) - 1
                SetData(r.Index, i, parts(i))
            Next
            Return r
        End Function

        Public Sub RemoveItem(ByVal index As Integer)
            _rows.Remove(index)
        End Sub

        Public Sub RemoveItem()
            RemoveItem(_rows.Count - 1)
        End Sub
#End Region

#Region "Data binding"
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(ByVal value As Object)
                Dim bl As IBindingList = TryCast(ListOf(_dataSource), IBindingList)
                If bl IsNot Nothing Then RemoveHandler bl.ListChanged, AddressOf OnListChanged
                _dataSource = value
                bl = TryCast(ListOf(value), IBindingList)
                If bl IsNot Nothing Then AddHandler bl.ListChanged, AddressOf OnListChanged
                Rebind()
            End Set
        End Property

        Public Property DataMember As String = ""

        Private Function ListOf(ByVal src As Object) As IList
            If src Is Nothing Then Return Nothing
            If TypeOf src Is DataSet AndAlso CType(src, DataSet).Tables.Count > 0 Then
                Dim ds As DataSet = CType(src, DataSet)
                src = If(DataMember <> "" AndAlso ds.Tables.Contains(DataMember), ds.Tables(DataMember), ds.Tables(0))
            End If
            If TypeOf src Is IListSource Then Return CType(src, IListSource).GetList()
            Return TryCast(src, IList)
        End Function

        Private Sub OnListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            If e.ListChangedType <> ListChangedType.ItemChanged Then Rebind()
        End Sub

        Private Sub Rebind()
            Dim list As IList = ListOf(_dataSource)
            If list Is Nothing Then
                If _dataSource Is Nothing Then _rows.Count = _rows.Fixed
                Return
            End If
            Dim props As PropertyDescriptorCollection = ListBindingHelper.GetListItemProperties(list)
            Dim map As New List(Of Integer)
            If AutoGenerateColumns Then
                _cols.Count = _cols.Fixed + props.Count
                For i As Integer = 0 To props.Count - 1
                    Dim c As Column = _cols(_cols.Fixed + i)
                    c.Name = props(i).Name
                    c.Caption = props(i).DisplayName
                    Dim t As Type = props(i).PropertyType
                    If t.IsGenericType AndAlso t.GetGenericTypeDefinition() Is GetType(Nullable(Of )) Then t = t.GetGenericArguments()(0)
                    c.DataType = t
                    map.Add(_cols.Fixed + i)
                Next
            Else
                For i As Integer = 0 To props.Count - 1
                    map.Add(_cols.IndexOfName(props(i).Name, False))
                Next
            End If
            _rows.Count = _rows.Fixed
            _rows.Count = _rows.Fixed + list.Count
            For r As Integer = 0 To list.Count - 1
                Dim row As Row = _rows(_rows.Fixed + r)
                row._dataSource = list(r)
                For i As Integer = 0 To props.Count - 1
                    If map(i) < 0 Then Continue For
                    Dim v As Object = props(i).GetValue(list(r))
                    If TypeOf v Is DBNull Then v = Nothing
                    Cell(_rows.Fixed + r, map(i), True).Value = v
                Next
            Next
            LayoutChanged()
        End Sub

        Private Sub WriteBack(ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            Dim item As Object = _rows(row)._dataSource
            Dim name As String = _cols(col).Name
            If item Is Nothing OrElse String.IsNullOrEmpty(name) Then Return
            Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(item).Find(name, True)
            If pd Is Nothing OrElse pd.IsReadOnly Then Return
            Try
                If value Is Nothing AndAlso TypeOf item Is DataRowView Then
                    pd.SetValue(item, DBNull.Value)
                ElseIf value Is Nothing OrElse pd.PropertyType.IsInstanceOfType(value) Then
                    pd.SetValue(item, value)
                Else
                    Dim t As Type = If(Nullable.GetUnderlyingType(pd.PropertyType), pd.PropertyType)
                    pd.SetValue(item, Convert.ChangeType(value, t))
                End If
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException
            End Try
        End Sub
#End Region

#Region "Selection"
        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(ByVal value As Integer)
                [Select](value, If(_col < 0 AndAlso value >= 0, _cols.Fixed, _col))
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(ByVal value As Integer)
                [Select](If(_row < 0 AndAlso value >= 0, _rows.Fixed, _row), value)
            End Set
        End Property

        Public Property RowSel As Integer
            Get
                Return _rowSel
            End Get
            Set(ByVal value As Integer)
                [Select](_row, _col, value, _colSel)
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return _colSel
            End Get
            Set(ByVal value As Integer)
                [Select](_row, _col, _rowSel, value)
            End Set
        End Property

        Public ReadOnly Property Selection As CellRange
            Get
                If SelectionMode = SelectionModeEnum.Row OrElse SelectionMode = SelectionModeEnum.RowRange OrElse SelectionMode = SelectionModeEnum.ListBox Then
                    Return New CellRange(Me, Math.Min(_row, _rowSel), _cols.Fixed, Math.Max(_row, _rowSel), _cols.Count - 1)
                End If
                Return New CellRange(Me, Math.Min(_row, _rowSel), Math.Min(_col, _colSel), Math.Max(_row, _rowSel), Math.Max(_col, _colSel))
            End Get
        End Property

        Public Overloads Sub [Select](ByVal row As Integer, ByVal col As Integer)
            [Select](row, col, row, col)
        End Sub

        Public Overloads Sub [Select](ByVal row As Integer, ByVal col As Integer, ByVal show As Boolean)
            [Select](row, col, row, col)
            If show AndAlso row >= 0 AndAlso col >= 0 Then ShowCell(row, col)
        End Sub

        Public Overloads Sub [Select](ByVal row As Integer, ByVal col As Integer, ByVal rowSel As Integer, ByVal colSel As Integer)
            row = Math.Min(row, _rows.Count - 1) : rowSel = Math.Min(rowSel, _rows.Count - 1)
            col = Math.Min(col, _cols.Count - 1) : colSel = Math.Min(colSel, _cols.Count - 1)
            _cursorPlaced = True
            If row = _row AndAlso col = _col AndAlso rowSel = _rowSel AndAlso colSel = _colSel Then Return
            Dim oldRange As CellRange = Selection
            Dim cellChanges As Boolean = (row <> _row OrElse col <> _col)
            If cellChanges Then
                If _editor IsNot Nothing AndAlso Not FinishEditing() Then Return
                Dim e As New RangeEventArgs(oldRange, New CellRange(Me, row, col, rowSel, colSel))
                RaiseEvent BeforeRowColChange(Me, e)
                If e.Cancel Then Return
            End If
            _row = row : _col = col : _rowSel = rowSel : _colSel = colSel
            If _row >= 0 AndAlso _col >= 0 Then ShowCell(_row, _col)
            Invalidate()
            If cellChanges Then
                RaiseEvent AfterRowColChange(Me, New RangeEventArgs(oldRange, Selection))
                RaiseEvent RowColChange(Me, EventArgs.Empty)
                ' the cell just entered is set up as for an edit, so its drop-down list or button shows
                If CanEdit(_row, _col) Then RaiseEvent BeforeEdit(Me, New RowColEventArgs(_row, _col))
            End If
            RaiseEvent AfterSelChange(Me, New RangeEventArgs(oldRange, Selection))
        End Sub

        Public ReadOnly Property MouseRow As Integer
            Get
                Return _mouseRow
            End Get
        End Property

        Public ReadOnly Property MouseCol As Integer
            Get
                Return _mouseCol
            End Get
        End Property
#End Region

#Region "Layout and scrolling"
        Friend Sub LayoutChanged()
            If _rows Is Nothing OrElse _cols Is Nothing OrElse _inLayout Then Return
            If _row >= _rows.Count OrElse _col >= _cols.Count Then
                _row = If(_rows.Count > _rows.Fixed, Math.Min(_row, _rows.Count - 1), -1) : _rowSel = _row
                _col = If(_cols.Count > _cols.Fixed, Math.Min(_col, _cols.Count - 1), -1) : _colSel = _col
                If _row < 0 OrElse _col < 0 Then _cursorPlaced = False
            End If
            ' the cursor starts on the first scrollable cell once there is one
            If Not _cursorPlaced AndAlso _rows.Count > _rows.Fixed AndAlso _cols.Count > _cols.Fixed Then
                _cursorPlaced = True
                _row = _rows.Fixed : _rowSel = _row : _col = _cols.Fixed : _colSel = _col
            End If
            UpdateScrollBars()
            Invalidate()
        End Sub

        Private Function ColW(ByVal c As Integer) As Integer
            Dim col As Column = _cols(c)
            If Not col._visible Then Return 0
            Dim w As Integer = col.WidthDisplay
            If _extendLastCol AndAlso c = LastVisibleCol() Then
                Dim total As Integer = 0
                For i As Integer = 0 To _cols.Count - 1
                    If i <> c AndAlso _cols(i)._visible Then total += _cols(i).WidthDisplay
                Next
                w = Math.Max(w, DataArea.Width - total)
            End If
            Return w
        End Function

        Private Function RowH(ByVal r As Integer) As Integer
            Dim row As Row = _rows(r)
            If Not row._visible Then Return 0
            Return row.HeightDisplay
        End Function

        Private Function LastVisibleCol() As Integer
            For i As Integer = _cols.Count - 1 To 0 Step -1
                If _cols(i)._visible Then Return i
            Next
            Return -1
        End Function

        Private ReadOnly Property DataArea As Rectangle
            Get
                Dim r As Rectangle = ClientRectangle
                If _vs IsNot Nothing AndAlso _vs.Visible Then r.Width -= _vs.Width
                If _hs IsNot Nothing AndAlso _hs.Visible Then r.Height -= _hs.Height
                Return r
            End Get
        End Property

        Private Function FixedWidth() As Integer
            Dim w As Integer = 0
            For i As Integer = 0 To Math.Min(_cols.Fixed, _cols.Count) - 1
                w += ColW(i)
            Next
            Return w
        End Function

        Private Function FixedHeight() As Integer
            Dim h As Integer = 0
            For i As Integer = 0 To Math.Min(_rows.Fixed, _rows.Count) - 1
                h += RowH(i)
            Next
            Return h
        End Function

        ''' Left edge of a column in unscrolled coordinates.
        Private Function ColLeft(ByVal c As Integer) As Integer
            Dim x As Integer = 0
            For i As Integer = 0 To c - 1
                x += ColW(i)
            Next
            Return x
        End Function

        Private Function RowTop(ByVal r As Integer) As Integer
            Dim y As Integer = 0
            For i As Integer = 0 To r - 1
                y += RowH(i)
            Next
            Return y
        End Function

        Private Function TotalWidth() As Integer
            Return ColLeft(_cols.Count)
        End Function

        Private Function TotalHeight() As Integer
            Return RowTop(_rows.Count)
        End Function

        ''' A cell's rectangle on screen (scrolled cells shifted by the scroll offsets).
        Private Function CellRect(ByVal r As Integer, ByVal c As Integer) As Rectangle
            Dim x As Integer = ColLeft(c) - If(c < _cols.Fixed, 0, _sx)
            Dim y As Integer = RowTop(r) - If(r < _rows.Fixed, 0, _sy)
            Return New Rectangle(x, y, ColW(c), RowH(r))
        End Function

        Private Sub UpdateScrollBars()
            If _vs Is Nothing OrElse _inLayout Then Return
            _inLayout = True
            Try
                Dim needV As Boolean = False, needH As Boolean = False
                Dim tw As Integer = 0, th As Integer = TotalHeight()
                For pass As Integer = 0 To 1
                    Dim w As Integer = ClientSize.Width - If(needV, _vs.Width, 0)
                    Dim h As Integer = ClientSize.Height - If(needH, _hs.Height, 0)
                    tw = 0
                    For i As Integer = 0 To _cols.Count - 1
                        If _cols(i)._visible Then tw += _cols(i).WidthDisplay
                    Next
                    needV = (ScrollBars And ScrollBars.Vertical) <> 0 AndAlso (th > h OrElse (ScrollOptions And ScrollFlags.AlwaysVisible) <> 0)
                    needH = (ScrollBars And ScrollBars.Horizontal) <> 0 AndAlso tw > w
                Next
                _vs.Visible = needV : _hs.Visible = needH
                Dim area As Rectangle = DataArea
                _vs.SetBounds(ClientSize.Width - _vs.Width, 0, _vs.Width, area.Height)
                _hs.SetBounds(0, ClientSize.Height - _hs.Height, area.Width, _hs.Height)
                Dim maxY As Integer = Math.Max(0, th - area.Height)
                Dim maxX As Integer = Math.Max(0, tw - area.Width)
                _vs.Enabled = maxY > 0
                _vs.SmallChange = _rows.DefaultSize : _vs.LargeChange = Math.Max(1, area.Height - FixedHeight())
                _vs.Maximum = maxY + _vs.LargeChange - 1
                _hs.SmallChange = 20 : _hs.LargeChange = Math.Max(1, area.Width - FixedWidth())
                _hs.Maximum = maxX + _hs.LargeChange - 1
                _sy = Math.Min(_sy, maxY) : _sx = Math.Min(_sx, maxX)
                _vs.Value = _sy : _hs.Value = _sx
            Finally
                _inLayout = False
            End Try
        End Sub

        Private Sub OnScrollBar(ByVal sender As Object, ByVal e As EventArgs)
            If _inLayout Then Return
            SetScroll(_hs.Value, _vs.Value)
        End Sub

        Private Sub SetScroll(ByVal x As Integer, ByVal y As Integer)
            Dim area As Rectangle = DataArea
            x = Math.Max(0, Math.Min(x, TotalWidth() - area.Width))
            y = Math.Max(0, Math.Min(y, TotalHeight() - area.Height))
            If x = _sx AndAlso y = _sy Then Return
            _sx = x : _sy = y
            CommitEditor()
            _inLayout = True
            If _vs.Visible Then _vs.Value = Math.Min(_sy, _vs.Maximum)
            If _hs.Visible Then _hs.Value = Math.Min(_sx, _hs.Maximum)
            _inLayout = False
            Invalidate()
            RaiseEvent AfterScroll(Me, New RangeEventArgs(Selection, Selection))
        End Sub

        ''' Scroll offsets as the grid reports them: zero or negative pixels.
        Public Property ScrollPosition As Point
            Get
                Return New Point(-_sx, -_sy)
            End Get
            Set(ByVal value As Point)
                SetScroll(-value.X, -value.Y)
            End Set
        End Property

        Public Property TopRow As Integer
            Get
                Dim y As Integer = FixedHeight() + _sy
                For r As Integer = _rows.Fixed To _rows.Count - 1
                    If RowTop(r) + RowH(r) > y Then Return r
                Next
                Return -1
            End Get
            Set(ByVal value As Integer)
                If value < _rows.Fixed OrElse value >= _rows.Count Then Return
                SetScroll(_sx, RowTop(value) - FixedHeight())
            End Set
        End Property

        Public Sub ShowCell(ByVal row As Integer, ByVal col As Integer)
            If row < 0 OrElse col < 0 OrElse row >= _rows.Count OrElse col >= _cols.Count Then Return
            Dim area As Rectangle = DataArea
            Dim x As Integer = _sx, y As Integer = _sy
            If row >= _rows.Fixed Then
                Dim top As Integer = RowTop(row) - FixedHeight()
                If top < y Then y = top
                If top + RowH(row) > y + area.Height - FixedHeight() Then y = top + RowH(row) - (area.Height - FixedHeight())
            End If
            If col >= _cols.Fixed Then
                Dim left As Integer = ColLeft(col) - FixedWidth()
                If left < x Then x = left
                If left + ColW(col) > x + area.Width - FixedWidth() Then x = Math.Min(left, left + ColW(col) - (area.Width - FixedWidth()))
            End If
            SetScroll(x, y)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBars()
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            SetScroll(_sx, _sy - Math.Sign(e.Delta) * 3 * _rows.DefaultSize)
        End Sub

        Public Function HitTest(ByVal x As Integer, ByVal y As Integer) As HitTestInfo
            Dim r As Integer = -1, c As Integer = -1
            If DataArea.Contains(x, y) Then
                Dim fw As Integer = FixedWidth(), fh As Integer = FixedHeight()
                Dim ux As Integer = If(x < fw, x, x + _sx), uy As Integer = If(y < fh, y, y + _sy)
                Dim acc As Integer = 0
                For i As Integer = 0 To _cols.Count - 1
                    Dim w As Integer = ColW(i)
                    If (i < _cols.Fixed) = (x < fw) AndAlso ux >= acc AndAlso ux < acc + w Then c = i : Exit For
                    acc += w
                Next
                acc = 0
                For i As Integer = 0 To _rows.Count - 1
                    Dim h As Integer = RowH(i)
                    If (i < _rows.Fixed) = (y < fh) AndAlso uy >= acc AndAlso uy < acc + h Then r = i : Exit For
                    acc += h
                Next
            End If
            Return New HitTestInfo(r, c)
        End Function

        Public Sub AutoSizeCol(ByVal col As Integer)
            Dim w As Integer = 10
            Using g As Graphics = CreateGraphics()
                For r As Integer = 0 To _rows.Count - 1
                    If Not _rows(r)._visible Then Continue For
                    Dim st As CellStyle = GetStyleDisplay(r, col)
                    Dim tw As Integer = CInt(Math.Ceiling(g.MeasureString(GetDataDisplay(r, col), If(st.Font, Font)).Width)) + 6
                    If col = _tree.Column AndAlso _rows(r)._isNode Then tw += _rows(r).Node.Level * _tree.Indent
                    w = Math.Max(w, tw)
                Next
            End Using
            _cols(col).Width = w
        End Sub

        Public Sub AutoSizeRows()
            Using g As Graphics = CreateGraphics()
                For r As Integer = 0 To _rows.Count - 1
                    Dim h As Integer = _rows.DefaultSize
                    For c As Integer = 0 To _cols.Count - 1
                        Dim st As CellStyle = GetStyleDisplay(r, c)
                        If Not st.WordWrap OrElse Not _cols(c)._visible Then Continue For
                        Dim sz As SizeF = g.MeasureString(GetDataDisplay(r, c), If(st.Font, Font), Math.Max(1, ColW(c) - 4))
                        h = Math.Max(h, CInt(Math.Ceiling(sz.Height)) + 4)
                    Next
                    _rows(r)._height = h
                Next
            End Using
            LayoutChanged()
        End Sub
#End Region

#Region "Painting"
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = DataArea
            Using b As New SolidBrush(If(_styles("EmptyArea").BackColor.IsEmpty, SystemColors.AppWorkspace, _styles("EmptyArea").BackColor))
                g.FillRectangle(b, ClientRectangle)
            End Using
            Dim fw As Integer = FixedWidth(), fh As Integer = FixedHeight()
            ' scrollable cells, then fixed columns, then fixed rows, then the corner
            PaintBlock(g, _rows.Fixed, _rows.Count - 1, _cols.Fixed, _cols.Count - 1, New Rectangle(fw, fh, area.Width - fw, area.Height - fh))
            PaintBlock(g, _rows.Fixed, _rows.Count - 1, 0, _cols.Fixed - 1, New Rectangle(0, fh, fw, area.Height - fh))
            PaintBlock(g, 0, _rows.Fixed - 1, _cols.Fixed, _cols.Count - 1, New Rectangle(fw, 0, area.Width - fw, fh))
            PaintBlock(g, 0, _rows.Fixed - 1, 0, _cols.Fixed - 1, New Rectangle(0, 0, fw, fh))
            ' Every BorderStyle other than None draws the same flat one-pixel ControlDark line
            ' over the outer cells, so the default Fixed3D looks flat here. C1FlexGrid differs: it
            ' draws a sunken three-dimensional border for that setting.
            If BorderStyle <> Util.BaseControls.BorderStyleEnum.None Then ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintBlock(ByVal g As Graphics, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer, ByVal clip As Rectangle)
            If r2 < r1 OrElse c2 < c1 OrElse clip.Width <= 0 OrElse clip.Height <= 0 Then Return
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.SetClip(clip)
            Dim y0 As Integer = RowTop(r1) - If(r1 < _rows.Fixed, 0, _sy)
            Dim x0 As Integer = ColLeft(c1) - If(c1 < _cols.Fixed, 0, _sx)
            Dim y As Integer = y0
            For r As Integer = r1 To r2
                Dim h As Integer = RowH(r)
                If h > 0 AndAlso y + h > clip.Top Then
                    If y > clip.Bottom Then Exit For
                    Dim x As Integer = x0
                    For c As Integer = c1 To c2
                        Dim w As Integer = ColW(c)
                        If w > 0 AndAlso x + w > clip.Left Then
                            If x > clip.Right Then Exit For
                            Dim rg As CellRange = If(AllowMerging <> AllowMergingEnum.None, _merged.Find(r, c), Nothing)
                            If rg Is Nothing Then
                                PaintCell(g, r, c, New Rectangle(x, y, w, h))
                            ElseIf rg.TopRow = r AndAlso rg.LeftCol = c OrElse (r = r1 OrElse y <= clip.Top) AndAlso (c = c1 OrElse x <= clip.Left) Then
                                Dim rc As Rectangle = CellRect(rg.TopRow, rg.LeftCol)
                                Dim rb As Rectangle = CellRect(rg.BottomRow, rg.RightCol)
                                PaintCell(g, rg.TopRow, rg.LeftCol, Rectangle.Union(rc, rb))
                            End If
                        End If
                        x += w
                    Next
                End If
                y += h
            Next
            g.Restore(state)
        End Sub

        Private Function IsHighlighted(ByVal r As Integer, ByVal c As Integer) As Boolean
            If r < _rows.Fixed OrElse c < _cols.Fixed OrElse _row < 0 Then Return False
            If HighLight = HighLightEnum.Never OrElse (HighLight = HighLightEnum.WithFocus AndAlso Not ContainsFocus) Then Return False
            Select Case SelectionMode
                Case SelectionModeEnum.Row, SelectionModeEnum.RowRange, SelectionModeEnum.ListBox
                    Return _rows(r).Selected OrElse (r >= Math.Min(_row, _rowSel) AndAlso r <= Math.Max(_row, _rowSel))
                Case SelectionModeEnum.Column, SelectionModeEnum.ColumnRange
                    Return c >= Math.Min(_col, _colSel) AndAlso c <= Math.Max(_col, _colSel)
                Case Else
                    If r = _row AndAlso c = _col Then Return False
                    Return Selection.Contains(r, c)
            End Select
        End Function

        Private Sub PaintCell(ByVal g As Graphics, ByVal r As Integer, ByVal c As Integer, ByVal rc As Rectangle)
            Dim st As CellStyle = GetStyleDisplay(r, c)
            If IsHighlighted(r, c) Then st = st.Merge(_styles.Highlight)
            Dim text As String = GetDataDisplay(r, c)
            If AllowAddNew AndAlso r = _rows.Count - 1 AndAlso r >= _rows.Fixed AndAlso c = _cols.Fixed AndAlso String.IsNullOrEmpty(text) AndAlso Not String.IsNullOrEmpty(NewRowWatermark) Then text = NewRowWatermark
            If DrawMode = DrawModeEnum.OwnerDraw Then
                Dim e As New OwnerDrawCellEventArgs(Me, g, r, c, rc, st, text)
                RaiseEvent OwnerDrawCell(Me, e)
                If e.Handled Then Return
                st = e.Style : text = e.Text
            End If
            DrawCellContent(g, r, c, rc, st, text)
        End Sub

        Friend Sub DrawCellContent(ByVal g As Graphics, ByVal r As Integer, ByVal c As Integer, ByVal rc As Rectangle, ByVal st As CellStyle, ByVal text As String)
            Using b As New SolidBrush(If(st.BackColor.IsEmpty, SystemColors.Window, st.BackColor))
                g.FillRectangle(b, rc)
            End Using
            If st.BackgroundImage IsNot Nothing Then DrawImage(g, st.BackgroundImage, rc, st.BackgroundImageLayout)
            Dim inner As Rectangle = Rectangle.Inflate(rc, -2, -1)
            ' Tree nodes get only this indent of Level times Indent pixels. No outline lines or
            ' expand/collapse buttons are drawn, and no click ever collapses a node. C1FlexGrid
            ' differs: it draws both the lines and the buttons in the tree column.
            If c = _tree.Column AndAlso r >= _rows.Fixed AndAlso _rows(r)._isNode Then
                Dim ind As Integer = _rows(r).Node.Level * _tree.Indent
                inner.X += ind : inner.Width -= ind
            End If
            Dim img As Image = GetCellImage(r, c)
            If img IsNot Nothing Then
                Dim ia As ImageAlignEnum = _cols(c).ImageAlign
                If st.Display = DisplayEnum.Overlay OrElse String.IsNullOrEmpty(text) Then
                    DrawImage(g, img, inner, ia)
                Else
                    DrawImage(g, img, New Rectangle(inner.X, inner.Y, inner.Height, inner.Height), ImageAlignEnum.CenterCenter)
                    inner.X += inner.Height + 2 : inner.Width -= inner.Height + 2
                End If
            End If
            Dim chk As CheckEnum = If(r >= _rows.Fixed, GetCellCheck(r, c), CheckEnum.None)
            If chk <> CheckEnum.None Then
                Dim sz As Integer = Math.Min(13, inner.Height)
                Dim box As New Rectangle(inner.X + (inner.Width - sz) \ 2, inner.Y + (inner.Height - sz) \ 2, sz, sz)
                If Not String.IsNullOrEmpty(text) Then box.X = inner.X : inner.X += sz + 3 : inner.Width -= sz + 3
                ControlPaint.DrawCheckBox(g, box, ButtonState.Flat Or If(chk = CheckEnum.Checked, ButtonState.Checked, ButtonState.Normal))
            End If
            If r >= _rows.Fixed AndAlso c >= _cols.Fixed AndAlso HasCellButton(r, c) AndAlso (ShowButtons = ShowButtonsEnum.Always OrElse (r = _row AndAlso c = _col)) Then
                Dim br As Rectangle = CellButtonRect(rc)
                ControlPaint.DrawButton(g, br, ButtonState.Normal)
                If CellButtonImage IsNot Nothing Then
                    DrawImage(g, CellButtonImage, Rectangle.Inflate(br, -2, -2), ImageAlignEnum.Scale)
                Else
                    TextRenderer.DrawText(g, "...", Font, br, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                End If
                inner.Width -= br.Width
            ElseIf r >= _rows.Fixed AndAlso c >= _cols.Fixed AndAlso (ShowButtons = ShowButtonsEnum.Always OrElse (r = _row AndAlso c = _col)) AndAlso HasDropDown(r, c) Then
                Dim br As Rectangle = CellButtonRect(rc)
                ControlPaint.DrawComboButton(g, br, ButtonState.Normal)
                inner.Width -= br.Width
            End If
            If Not String.IsNullOrEmpty(text) Then
                Dim flags As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis
                If st.WordWrap Then flags = flags Or TextFormatFlags.WordBreak Else flags = flags Or TextFormatFlags.SingleLine
                Dim al As TextAlignEnum = st.TextAlign
                If al >= TextAlignEnum.GeneralTop Then
                    Dim v As Object = GetData(r, c)
                    Dim numeric As Boolean = v IsNot Nothing AndAlso (TypeOf v Is Integer OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single OrElse TypeOf v Is Long OrElse TypeOf v Is Short)
                    al = CType(If(numeric, TextAlignEnum.RightTop, TextAlignEnum.LeftTop) + (al - TextAlignEnum.GeneralTop), TextAlignEnum)
                End If
                Select Case al
                    Case TextAlignEnum.CenterTop, TextAlignEnum.CenterCenter, TextAlignEnum.CenterBottom : flags = flags Or TextFormatFlags.HorizontalCenter
                    Case TextAlignEnum.RightTop, TextAlignEnum.RightCenter, TextAlignEnum.RightBottom : flags = flags Or TextFormatFlags.Right
                End Select
                Select Case al
                    Case TextAlignEnum.LeftCenter, TextAlignEnum.CenterCenter, TextAlignEnum.RightCenter : flags = flags Or TextFormatFlags.VerticalCenter
                    Case TextAlignEnum.LeftBottom, TextAlignEnum.CenterBottom, TextAlignEnum.RightBottom : flags = flags Or TextFormatFlags.Bottom
                End Select
                TextRenderer.DrawText(g, text, If(st.Font, Font), inner, If(st.ForeColor.IsEmpty, SystemColors.WindowText, st.ForeColor), flags)
            End If
            Using p As New Pen(If(r < _rows.Fixed OrElse c < _cols.Fixed, SystemColors.ControlDark, SystemColors.ControlLight))
                g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
            End Using
            If r = _row AndAlso c = _col AndAlso FocusRect <> FocusRectEnum.None AndAlso ContainsFocus AndAlso SelectionMode <> SelectionModeEnum.Row Then
                ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(rc, -1, -1))
            End If
        End Sub

        Private Shared Sub DrawImage(ByVal g As Graphics, ByVal img As Image, ByVal rc As Rectangle, ByVal align As ImageAlignEnum)
            Select Case align
                Case ImageAlignEnum.Hide
                    Return
                Case ImageAlignEnum.Stretch
                    g.DrawImage(img, rc)
                    Return
                Case ImageAlignEnum.Tile
                    Using tb As New TextureBrush(img)
                        g.FillRectangle(tb, rc)
                    End Using
                    Return
            End Select
            Dim w As Integer = img.Width, h As Integer = img.Height
            If align = ImageAlignEnum.Scale OrElse w > rc.Width OrElse h > rc.Height Then
                Dim f As Double = Math.Min(rc.Width / Math.Max(1, w), rc.Height / Math.Max(1, h))
                w = CInt(w * f) : h = CInt(h * f)
            End If
            Dim hx As Integer = CInt(align) \ 3, vy As Integer = CInt(align) Mod 3
            If align = ImageAlignEnum.Scale Then hx = 1 : vy = 1
            Dim x As Integer = rc.X + If(hx = 0, 0, If(hx = 1, (rc.Width - w) \ 2, rc.Width - w))
            Dim y As Integer = rc.Y + If(vy = 0, 0, If(vy = 1, (rc.Height - h) \ 2, rc.Height - h))
            g.DrawImage(img, New Rectangle(x, y, w, h))
        End Sub
#End Region

#Region "Editing"
        Public ReadOnly Property Editor As Control
            Get
                Return _editor
            End Get
        End Property

        Private Function CanEdit(ByVal r As Integer, ByVal c As Integer) As Boolean
            Return AllowEditing AndAlso r >= _rows.Fixed AndAlso c >= _cols.Fixed AndAlso r < _rows.Count AndAlso c < _cols.Count AndAlso _rows(r)._allowEditing AndAlso _cols(c)._allowEditing
        End Function

        Private Function ComboListFor(ByVal r As Integer, ByVal c As Integer) As String
            Dim cs As CellStyle = GetCellStyle(r, c)
            If cs IsNot Nothing AndAlso Not String.IsNullOrEmpty(cs.ComboList) Then Return cs.ComboList
            If r = _row AndAlso c = _col AndAlso Not String.IsNullOrEmpty(ComboList) Then Return ComboList
            If Not String.IsNullOrEmpty(_cols(c).ComboList) Then Return _cols(c).ComboList
            Return GetStyleDisplay(r, c).ComboList
        End Function

        Private Function HasCellButton(ByVal r As Integer, ByVal c As Integer) As Boolean
            Dim cl As String = ComboListFor(r, c)
            Return cl = "..." OrElse cl = "|..."
        End Function

        ' A cell with a list to pick from (ComboList or DataMap) shows a drop-down button, as C1's
        ' ShowButtons does; a click on it opens the list.
        Private Function HasDropDown(ByVal r As Integer, ByVal c As Integer) As Boolean
            Dim cl As String = ComboListFor(r, c)
            Return CanEdit(r, c) AndAlso (GetStyleDisplay(r, c).DataMap IsNot Nothing OrElse (Not String.IsNullOrEmpty(cl) AndAlso cl <> "..." AndAlso cl <> "|..."))
        End Function

        Private Function CellButtonRect(ByVal rc As Rectangle) As Rectangle
            Dim w As Integer = Math.Min(rc.Height, 18)
            Return New Rectangle(rc.Right - w - 1, rc.Top, w, rc.Height - 1)
        End Function

        Public Function StartEditing() As Boolean
            Return StartEditing(_row, _col)
        End Function

        Public Function StartEditing(ByVal row As Integer, ByVal col As Integer) As Boolean
            Return StartEditing(row, col, Nothing)
        End Function

        Private Function StartEditing(ByVal row As Integer, ByVal col As Integer, ByVal firstChar As String) As Boolean
            If _editor IsNot Nothing AndAlso Not FinishEditing() Then Return False
            If Not CanEdit(row, col) Then Return False
            ' an edit begun in the new-row template makes it a row (AfterAddRow) before the editor opens
            AddRowIfNew(row)
            If row <> _row OrElse col <> _col Then [Select](row, col)
            Dim be As New RowColEventArgs(row, col)
            RaiseEvent BeforeEdit(Me, be)
            If be.Cancel Then Return False
            Dim st As CellStyle = GetStyleDisplay(row, col)
            If GetCellCheck(row, col) <> CheckEnum.None Then
                ToggleCheck(row, col)
                Return False
            End If
            Dim list As String = ComboListFor(row, col)
            _editMap = st.DataMap
            _editCombo = list
            Dim rc As Rectangle = CellRect(row, col)
            Dim ed As Control
            If _editMap IsNot Nothing OrElse (Not String.IsNullOrEmpty(list) AndAlso list <> "..." AndAlso list <> "|...") Then
                Dim cb As New ComboBox()
                Dim editable As Boolean = list IsNot Nothing AndAlso list.StartsWith("|")
                cb.DropDownStyle = If(editable, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
                If _editMap IsNot Nothing Then
                    For Each k As Object In _editMap.Keys
                        cb.Items.Add(If(_editMap(k), "").ToString())
                    Next
                Else
                    For Each it As String In If(editable, list.Substring(1), list).Split("|"c)
                        cb.Items.Add(it)
                    Next
                End If
                Dim cur As String = GetDataDisplay(row, col)
                Dim idx As Integer = cb.Items.IndexOf(cur)
                If idx >= 0 Then cb.SelectedIndex = idx Else If editable Then cb.Text = cur
                ' a pick from a fixed list ends the edit (after the combo's own event has finished)
                If Not editable Then AddHandler cb.DropDownClosed, Sub(s, e) BeginInvoke(New MethodInvoker(Sub() If _editor Is cb Then FinishEditing()))
                ed = cb
            Else
                Dim tb As New TextBox() With {.BorderStyle = Windows.Forms.BorderStyle.None, .Multiline = st.WordWrap}
                tb.Text = If(firstChar, GetDataDisplay(row, col))
                If firstChar IsNot Nothing Then tb.SelectionStart = tb.Text.Length Else tb.SelectAll()
                If HasCellButton(row, col) Then rc.Width -= CellButtonRect(rc).Width
                If list = "|..." Then tb.ReadOnly = True
                ed = tb
            End If
            ed.Font = If(st.Font, Font)
            ed.Bounds = Rectangle.Inflate(rc, -1, -1)
            _editRow = row : _editCol = col
            _editor = ed
            AddHandler ed.KeyDown, AddressOf OnEditorKeyDown
            AddHandler ed.Leave, AddressOf OnEditorLeave
            Controls.Add(ed)
            ed.Focus()
            Return True
        End Function

        ''' Ends the current edit; returns False when validation keeps the editor open.
        Public Function FinishEditing() As Boolean
            Return FinishEditing(False)
        End Function

        Public Function FinishEditing(ByVal cancel As Boolean) As Boolean
            If _editor Is Nothing Then Return True
            Dim ed As Control = _editor
            Dim r As Integer = _editRow, c As Integer = _editCol
            If cancel Then
                CloseEditor()
                Return True
            End If
            Dim ve As New ValidateEditEventArgs(r, c, CheckEnum.None)
            RaiseEvent ValidateEdit(Me, ve)
            If ve.Cancel Then Return False
            If _editor Is Nothing Then Return True
            Dim txt As String = ed.Text
            ' Text emptied in the editor leaves the cell empty.
            Dim value As Object = If(txt.Length = 0, Nothing, txt)
            If _editMap IsNot Nothing Then
                For Each k As Object In _editMap.Keys
                    If String.Equals(If(_editMap(k), "").ToString(), txt) Then value = k : Exit For
                Next
            End If
            ' SetData converts the text to the column's DataType; text that does not convert keeps the editor open.
            If Not SetData(r, c, value) Then Return False
            CloseEditor()
            RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
            Return True
        End Function

        Private Sub AddRowIfNew(ByVal r As Integer)
            If AllowAddNew AndAlso r = _rows.Count - 1 AndAlso r >= _rows.Fixed Then
                _rows.Add()
                RaiseEvent AfterAddRow(Me, New RowColEventArgs(r, _col))
            End If
        End Sub

        Private Sub CloseEditor()
            Dim ed As Control = _editor
            _editor = Nothing
            _editRow = -1 : _editCol = -1
            If ed IsNot Nothing Then
                RemoveHandler ed.KeyDown, AddressOf OnEditorKeyDown
                RemoveHandler ed.Leave, AddressOf OnEditorLeave
                Dim hadFocus As Boolean = ed.Focused
                Controls.Remove(ed)
                ed.Dispose()
                If hadFocus Then Focus()
            End If
            Invalidate()
        End Sub

        Private Sub CommitEditor()
            If _editor IsNot Nothing Then FinishEditing(False)
        End Sub

        Private Sub OnEditorKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Select Case e.KeyCode
                Case Keys.Escape
                    FinishEditing(True)
                    e.Handled = True
                Case Keys.Enter
                    If TypeOf sender Is TextBox AndAlso CType(sender, TextBox).Multiline AndAlso e.Shift Then Return
                    e.Handled = True : e.SuppressKeyPress = True
                    If FinishEditing() Then MoveByKey(KeyActionEnter, False)
                Case Keys.Tab
                    e.Handled = True : e.SuppressKeyPress = True
                    If FinishEditing() Then MoveByKey(If(KeyActionTab = KeyActionEnum.None, KeyActionEnum.MoveAcross, KeyActionTab), e.Shift)
                Case Keys.Up, Keys.Down
                    If TypeOf sender Is ComboBox Then Return
                    e.Handled = True
                    If FinishEditing() Then MoveCursor(If(e.KeyCode = Keys.Up, -1, 1), 0)
            End Select
        End Sub

        Private Sub OnEditorLeave(ByVal sender As Object, ByVal e As EventArgs)
            If _editor Is sender Then FinishEditing()
        End Sub

        Private Sub ToggleCheck(ByVal r As Integer, ByVal c As Integer)
            Dim cur As CheckEnum = GetCellCheck(r, c)
            Dim nv As CheckEnum = If(cur = CheckEnum.Checked, CheckEnum.Unchecked, CheckEnum.Checked)
            Dim ve As New ValidateEditEventArgs(r, c, nv)
            RaiseEvent ValidateEdit(Me, ve)
            If ve.Cancel Then Return
            Dim d As CellData = Cell(r, c, True)
            If TypeOf d.Value Is Boolean OrElse (d.Check = CheckEnum.None AndAlso GetStyleDisplay(r, c).DataType Is GetType(Boolean)) Then
                SetData(r, c, nv = CheckEnum.Checked)
                If d.Check <> CheckEnum.None Then d.Check = nv
            Else
                d.Check = nv
            End If
            Invalidate()
            RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
        End Sub
#End Region

#Region "Mouse and keyboard"
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Focus()
            If e.Button = MouseButtons.Left Then
                Dim b As Integer = ColBorderAt(e.X, e.Y)
                If b >= 0 Then
                    _resizeCol = b : _resizeStartX = e.X : _resizeStartW = ColW(b)
                    MyBase.OnMouseDown(e)
                    Return
                End If
                Dim ht As HitTestInfo = HitTest(e.X, e.Y)
                Dim r As Integer = ht.Row, c As Integer = ht.Column
                If r >= 0 AndAlso c >= 0 Then
                    If r < _rows.Fixed AndAlso c >= _cols.Fixed AndAlso AllowSorting <> AllowSortingEnum.None Then
                        Dim asc As Boolean = Not (_sortCol = c AndAlso _sortAsc)
                        Sort(If(asc, SortFlags.Ascending, SortFlags.Descending), c)
                        RaiseEvent AfterSort(Me, New SortColEventArgs(c, If(asc, SortFlags.Ascending, SortFlags.Descending)))
                    ElseIf r >= _rows.Fixed Then
                        If c < _cols.Fixed Then c = Math.Max(_col, _cols.Fixed)
                        If SelectionMode = SelectionModeEnum.ListBox AndAlso (ModifierKeys And Keys.Control) <> 0 Then
                            _rows(r).Selected = Not _rows(r).Selected
                        ElseIf SelectionMode = SelectionModeEnum.ListBox Then
                            For Each rr As Row In _rows
                                rr.Selected = False
                            Next
                        End If
                        If (ModifierKeys And Keys.Shift) <> 0 AndAlso _row >= 0 AndAlso SelectionMode <> SelectionModeEnum.Cell AndAlso SelectionMode <> SelectionModeEnum.Row Then
                            [Select](_row, _col, r, c)
                        Else
                            [Select](r, c)
                        End If
                        If r = _row AndAlso c = _col Then
                            Dim rc As Rectangle = CellRect(r, c)
                            If HasCellButton(r, c) AndAlso CellButtonRect(rc).Contains(e.Location) Then
                                RaiseEvent CellButtonClick(Me, New RowColEventArgs(r, c))
                            ElseIf HasDropDown(r, c) AndAlso CellButtonRect(rc).Contains(e.Location) Then
                                If StartEditing(r, c) AndAlso TypeOf _editor Is ComboBox Then CType(_editor, ComboBox).DroppedDown = True
                            ElseIf GetCellCheck(r, c) <> CheckEnum.None AndAlso CanEdit(r, c) Then
                                StartEditing(r, c)
                            End If
                        End If
                    End If
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Private _sortCol As Integer = -1, _sortAsc As Boolean

        Private Function ColBorderAt(ByVal x As Integer, ByVal y As Integer) As Integer
            ' Only column borders inside the fixed rows are detected, so AllowResizingEnum.Rows
            ' turns resizing off and Both resizes columns only. C1FlexGrid differs: for those
            ' settings it also lets the user drag row borders in the fixed columns.
            If AllowResizing = AllowResizingEnum.None OrElse AllowResizing = AllowResizingEnum.Rows OrElse y >= FixedHeight() Then Return -1
            For c As Integer = 0 To _cols.Count - 1
                If ColW(c) = 0 Then Continue For
                Dim rc As Rectangle = CellRect(0, c)
                If Math.Abs(x - rc.Right) <= 3 Then Return c
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If _resizeCol >= 0 Then
                _cols(_resizeCol).Width = Math.Max(4, _resizeStartW + e.X - _resizeStartX)
            Else
                Dim ht As HitTestInfo = HitTest(e.X, e.Y)
                _mouseRow = ht.Row : _mouseCol = ht.Column
                Cursor = If(ColBorderAt(e.X, e.Y) >= 0, Cursors.VSplit, Cursors.Default)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            If _resizeCol >= 0 Then
                Dim c As Integer = _resizeCol
                _resizeCol = -1
                RaiseEvent AfterResizeColumn(Me, New RowColEventArgs(-1, c))
            End If
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            _mouseRow = -1 : _mouseCol = -1
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            Dim p As Point = PointToClient(MousePosition)
            Dim ht As HitTestInfo = HitTest(p.X, p.Y)
            If ht.Row >= _rows.Fixed AndAlso ht.Row = _row AndAlso ht.Column = _col AndAlso GetCellCheck(_row, _col) = CheckEnum.None Then StartEditing(_row, _col)
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    Return True
                Case Keys.Tab
                    Return KeyActionTab <> KeyActionEnum.None
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Select Case e.KeyCode
                Case Keys.Up : MoveCursor(-1, 0) : e.Handled = True
                Case Keys.Down : MoveCursor(1, 0) : e.Handled = True
                Case Keys.Left : MoveCursor(0, -1) : e.Handled = True
                Case Keys.Right : MoveCursor(0, 1) : e.Handled = True
                Case Keys.PageDown : MoveCursor(Math.Max(1, DataArea.Height \ Math.Max(1, _rows.DefaultSize) - 1), 0) : e.Handled = True
                Case Keys.PageUp : MoveCursor(-Math.Max(1, DataArea.Height \ Math.Max(1, _rows.DefaultSize) - 1), 0) : e.Handled = True
                Case Keys.Home : If _row >= 0 Then [Select](_row, _cols.Fixed) : e.Handled = True
                Case Keys.End : If _row >= 0 Then [Select](_row, _cols.Count - 1) : e.Handled = True
                Case Keys.F2 : StartEditing(_row, _col) : e.Handled = True
                Case Keys.Space
                    If _row >= 0 AndAlso _col >= 0 AndAlso GetCellCheck(_row, _col) <> CheckEnum.None Then StartEditing(_row, _col) : e.Handled = True
                Case Keys.Enter : MoveByKey(KeyActionEnter, False) : e.Handled = True
                Case Keys.Tab : MoveByKey(KeyActionTab, e.Shift) : e.Handled = True
                Case Keys.Delete
                    If AllowDelete AndAlso _row >= _rows.Fixed AndAlso SelectionMode = SelectionModeEnum.Row OrElse AllowDelete AndAlso _row >= _rows.Fixed AndAlso SelectionMode = SelectionModeEnum.ListBox Then
                        Dim de As New RowColEventArgs(_row, _col)
                        RaiseEvent BeforeDeleteRow(Me, de)
                        If Not de.Cancel Then _rows.Remove(_row) : e.Handled = True
                    End If
            End Select
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse e.KeyChar = " "c AndAlso _row >= 0 AndAlso _col >= 0 AndAlso GetCellCheck(_row, _col) <> CheckEnum.None Then Return
            If _row >= 0 AndAlso _col >= 0 AndAlso CanEdit(_row, _col) Then
                Dim list As String = ComboListFor(_row, _col)
                If String.IsNullOrEmpty(list) OrElse list = "..." Then
                    StartEditing(_row, _col, e.KeyChar.ToString())
                Else
                    StartEditing(_row, _col)
                End If
                e.Handled = True
            End If
        End Sub

        Private Sub MoveCursor(ByVal dr As Integer, ByVal dc As Integer)
            If _rows.Count <= _rows.Fixed OrElse _cols.Count <= _cols.Fixed Then Return
            Dim r As Integer = Math.Max(_row, _rows.Fixed), c As Integer = Math.Max(_col, _cols.Fixed)
            Dim stepR As Integer = Math.Sign(dr), n As Integer = Math.Abs(dr)
            While n > 0
                Dim nr As Integer = r + stepR
                While nr >= _rows.Fixed AndAlso nr < _rows.Count AndAlso Not _rows(nr)._visible
                    nr += stepR
                End While
                If nr < _rows.Fixed OrElse nr >= _rows.Count Then Exit While
                r = nr : n -= 1
            End While
            If dc <> 0 Then
                Dim nc As Integer = c + dc
                While nc >= _cols.Fixed AndAlso nc < _cols.Count AndAlso Not _cols(nc)._visible
                    nc += dc
                End While
                If nc >= _cols.Fixed AndAlso nc < _cols.Count Then c = nc
            End If
            [Select](r, c)
        End Sub

        Private Sub MoveByKey(ByVal action As KeyActionEnum, ByVal back As Boolean)
            If _row < 0 Then Return
            Select Case action
                Case KeyActionEnum.MoveDown
                    MoveCursor(If(back, -1, 1), 0)
                Case KeyActionEnum.MoveAcross, KeyActionEnum.MoveAcrossOut
                    Dim r As Integer = _row, c As Integer = _col
                    Do
                        c += If(back, -1, 1)
                        If c >= _cols.Count Then c = _cols.Fixed : r += 1
                        If c < _cols.Fixed Then c = _cols.Count - 1 : r -= 1
                    Loop While r >= _rows.Fixed AndAlso r < _rows.Count AndAlso Not _cols(c)._visible
                    If r < _rows.Fixed OrElse r >= _rows.Count Then
                        If action = KeyActionEnum.MoveAcrossOut AndAlso Parent IsNot Nothing Then Parent.SelectNextControl(Me, Not back, True, True, True)
                        Return
                    End If
                    [Select](r, c)
            End Select
        End Sub
#End Region

#Region "Sorting"
        Public Sub Sort(ByVal flags As SortFlags, ByVal col As Integer)
            Sort(flags, col, col)
        End Sub

        Public Sub Sort(ByVal flags As SortFlags, ByVal col1 As Integer, ByVal col2 As Integer)
            If Not FinishEditing() Then Return
            Dim desc As Boolean = (flags And SortFlags.Descending) <> 0
            Dim keep As List(Of Row) = _rows._list.GetRange(_rows.Fixed, _rows._list.Count - _rows.Fixed)
            Dim cols As New List(Of Column)
            For c As Integer = Math.Min(col1, col2) To Math.Max(col1, col2)
                cols.Add(_cols(c))
            Next
            Dim cmp As Comparison(Of Row) =
                Function(a As Row, b As Row)
                    For Each c As Column In cols
                        Dim res As Integer = CompareValues(CellValue(a, c), CellValue(b, c))
                        If res <> 0 Then Return If(desc, -res, res)
                    Next
                    Return keep.IndexOf(a).CompareTo(keep.IndexOf(b))
                End Function
            Dim sorted As List(Of Row) = keep.ToList()
            sorted.Sort(cmp)
            Dim cur As Row = If(_row >= 0 AndAlso _row < _rows.Count, _rows(_row), Nothing)
            _rows._list.RemoveRange(_rows.Fixed, keep.Count)
            _rows._list.AddRange(sorted)
            _sortCol = col1 : _sortAsc = Not desc
            If cur IsNot Nothing Then _row = _rows.IndexOf(cur) : _rowSel = _row
            LayoutChanged()
        End Sub

        Private Shared Function CellValue(ByVal r As Row, ByVal c As Column) As Object
            Dim d As CellData = Nothing
            If r._cells.TryGetValue(c, d) Then Return d.Value
            Return Nothing
        End Function

        Private Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
            If a Is Nothing AndAlso b Is Nothing Then Return 0
            If a Is Nothing Then Return 1
            If b Is Nothing Then Return -1
            If a.GetType() Is b.GetType() AndAlso TypeOf a Is IComparable Then Return CType(a, IComparable).CompareTo(b)
            Dim da As Double, db As Double
            If Double.TryParse(a.ToString(), da) AndAlso Double.TryParse(b.ToString(), db) Then Return da.CompareTo(db)
            Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCultureIgnoreCase)
        End Function
#End Region

    End Class

End Namespace
