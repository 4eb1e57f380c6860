' Stands in for ComponentOne C1.Win.C1List (C1.Win.C1List.2): C1Combo, a multi-column drop-down combo bound to
' a list (DisplayMember / ValueMember / SelectedValue, columns shown or hidden through Splits(0).DisplayColumns),
' and C1List. Built on the WinForms ComboBox and ListBox.
Imports System.ComponentModel

Namespace C1.Win.C1List

    ''' <summary>
    ''' Bound rows become ComboRow entries of an owner-drawn ComboBox, with one display column per
    ''' list property, and the drop-down widens to the visible columns' total width; only Splits(0)
    ''' is ever read or filled, whereas C1Combo can show several splits side by side.
    ''' </summary>
    Public Class C1DisplayColumn
        Private _owner As C1Combo
        Private _visible As Boolean = True
        Private _width As Integer = 100
        Friend _name As String
        Friend Sub New(ByVal owner As C1Combo, ByVal name As String)
            _owner = owner : _name = name
        End Sub
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                _owner.ColumnsChanged()
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(ByVal value As Integer)
                _width = value
                _owner.ColumnsChanged()
            End Set
        End Property
    End Class

    Public Class C1DisplayColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of C1DisplayColumn)
    End Class

    Public Class Split
        Private _cols As New C1DisplayColumnCollection
        Public ReadOnly Property DisplayColumns As C1DisplayColumnCollection
            Get
                Return _cols
            End Get
        End Property
    End Class

    Public Class SplitCollection
        Inherits System.Collections.ObjectModel.Collection(Of Split)
    End Class

    ''' One entry of the combo: a bound list item, or a text row put in with InsertItem.
    Friend Class ComboRow
        Public Item As Object
        Public Text As String
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class C1Combo
        Inherits ComboBox
        Implements ISupportInitialize

        Private _dataSource As Object
        Private _displayMember As String = ""
        Private _valueMember As String = ""
        Private _props As PropertyDescriptorCollection
        Private _splits As New SplitCollection
        Private _images As New List(Of Image)
        Private _lastValue As Object

        Public Shadows Event SelectedValueChanged As EventHandler

        Public Sub New()
            _splits.Add(New Split())
            DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
            DropDownStyle = ComboBoxStyle.DropDown
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property AddItemSeparator As Char = ";"c
        ' Typing completes to the first matching list entry.
        Public Property AutoCompletion As Boolean
            Get
                Return AutoCompleteMode <> AutoCompleteMode.None
            End Get
            Set(ByVal value As Boolean)
                AutoCompleteSource = AutoCompleteSource.ListItems
                AutoCompleteMode = If(value, AutoCompleteMode.SuggestAppend, AutoCompleteMode.None)
            End Set
        End Property
        ''' <summary>
        ''' From here down, the properties are only stored and none of them changes how this combo
        ''' draws or behaves, while on C1Combo they set the caption, the editor's colours and font,
        ''' the row heights and the automatic drop-down.
        ''' </summary>
        Public Property AutoDropDown As Boolean
        Public Property Caption As String
        Public Property CaptionHeight As Integer
        Public Property CharacterCasing As CharacterCasing
        Public Property ColumnCaptionHeight As Integer
        Public Property ColumnFooterHeight As Integer
        Public Property ContentHeight As Integer
        Public Property DeadAreaBackColor As Color
        Public Property EditorBackColor As Color
        Public Property EditorFont As Font
        Public Property EditorForeColor As Color
        Public Property EditorHeight As Integer
        Public Property FetchRowStyles As Boolean
        Public Property MatchEntryTimeout As Long
        Public Property MouseCursor As Cursor
        Public Property RowSubDividerColor As Color
        Public Property PropBag As String

        Public ReadOnly Property Images As List(Of Image)
            Get
                Return _images
            End Get
        End Property

        Public ReadOnly Property Splits As SplitCollection
            Get
                Return _splits
            End Get
        End Property

        Public Shadows Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(ByVal value As Object)
                _dataSource = value
                Rebind()
            End Set
        End Property

        Public Shadows Property DisplayMember As String
            Get
                Return _displayMember
            End Get
            Set(ByVal value As String)
                _displayMember = If(value, "")
                RefreshTexts()
            End Set
        End Property

        Public Shadows Property ValueMember As String
            Get
                Return _valueMember
            End Get
            Set(ByVal value As String)
                _valueMember = If(value, "")
            End Set
        End Property

        Private Sub Rebind()
            Items.Clear()
            _props = Nothing
            Dim cols As C1DisplayColumnCollection = _splits(0).DisplayColumns
            cols.Clear()
            If _dataSource Is Nothing Then Return
            Dim list As IList = If(TypeOf _dataSource Is IListSource, CType(_dataSource, IListSource).GetList(), TryCast(_dataSource, IList))
            If list Is Nothing Then Return
            _props = ListBindingHelper.GetListItemProperties(list)
            For Each pd As PropertyDescriptor In _props
                cols.Add(New C1DisplayColumn(Me, pd.Name))
            Next
            For Each it As Object In list
                Items.Add(New ComboRow With {.Item = it})
            Next
            RefreshTexts()
            ColumnsChanged()
        End Sub

        Private Sub RefreshTexts()
            For Each o As Object In Items
                Dim r As ComboRow = TryCast(o, ComboRow)
                If r IsNot Nothing AndAlso r.Item IsNot Nothing Then r.Text = FieldText(r.Item, _displayMember)
            Next
            Invalidate()
        End Sub

        Private Function Field(ByVal item As Object, ByVal name As String) As Object
            If item Is Nothing Then Return Nothing
            If String.IsNullOrEmpty(name) Then Return item
            Dim pd As PropertyDescriptor = If(_props IsNot Nothing, _props.Find(name, True), Nothing)
            If pd Is Nothing Then pd = TypeDescriptor.GetProperties(item).Find(name, True)
            If pd Is Nothing Then Return Nothing
            Dim v As Object = pd.GetValue(item)
            If TypeOf v Is DBNull Then Return Nothing
            Return v
        End Function

        Private Function FieldText(ByVal item As Object, ByVal name As String) As String
            Dim v As Object = Field(item, name)
            Return If(v Is Nothing, "", v.ToString())
        End Function

        ''' Puts a text row in at the given position; its parts are separated by AddItemSeparator.
        Public Sub InsertItem(ByVal text As String, ByVal index As Integer)
            ' Only the first separated part is kept, as the row's text; C1Combo puts each part
            ' into its own column of the new row.
            Dim parts() As String = text.Split(AddItemSeparator)
            Items.Insert(Math.Min(Math.Max(index, 0), Items.Count), New ComboRow With {.Text = parts(0)})
        End Sub

        Public Shadows Property SelectedValue As Object
            Get
                Dim r As ComboRow = TryCast(SelectedItem, ComboRow)
                If r Is Nothing OrElse r.Item Is Nothing Then Return Nothing
                Return Field(r.Item, _valueMember)
            End Get
            Set(ByVal value As Object)
                Dim found As Integer = -1
                For i As Integer = 0 To Items.Count - 1
                    Dim r As ComboRow = TryCast(Items(i), ComboRow)
                    If r Is Nothing OrElse r.Item Is Nothing Then Continue For
                    Dim v As Object = Field(r.Item, _valueMember)
                    If v IsNot Nothing AndAlso value IsNot Nothing AndAlso (v.Equals(value) OrElse String.Equals(v.ToString(), value.ToString())) Then found = i : Exit For
                Next
                SelectedIndex = found
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            Dim v As Object = SelectedValue
            If Not Object.Equals(v, _lastValue) Then
                _lastValue = v
                RaiseEvent SelectedValueChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Friend Sub ColumnsChanged()
            Dim w As Integer = 0
            For Each c As C1DisplayColumn In _splits(0).DisplayColumns
                If c.Visible Then w += c.Width
            Next
            If w > 0 Then DropDownWidth = Math.Max(Width, w + SystemInformation.VerticalScrollBarWidth)
            Invalidate()
        End Sub

        ''' Draws the list rows as columns (visible display columns at their widths); the edit part shows the display text.
        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 AndAlso e.Index < Items.Count Then
                Dim r As ComboRow = TryCast(Items(e.Index), ComboRow)
                Dim fore As Color = If((e.State And DrawItemState.Selected) <> 0, SystemColors.HighlightText, ForeColor)
                Dim cols As C1DisplayColumnCollection = _splits(0).DisplayColumns
                If r Is Nothing OrElse r.Item Is Nothing OrElse cols.Count = 0 OrElse (e.State And DrawItemState.ComboBoxEdit) <> 0 Then
                    TextRenderer.DrawText(e.Graphics, Items(e.Index).ToString(), Font, e.Bounds, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
                Else
                    Dim x As Integer = e.Bounds.X
                    For Each c As C1DisplayColumn In cols
                        If Not c.Visible Then Continue For
                        Dim rc As New Rectangle(x, e.Bounds.Y, c.Width, e.Bounds.Height)
                        TextRenderer.DrawText(e.Graphics, FieldText(r.Item, c._name), Font, rc, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
                        x += c.Width
                    Next
                End If
            End If
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub
    End Class

    Public Class C1List
        Inherits ListBox
        Implements ISupportInitialize

        Private _images As New List(Of Image)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property AddItemSeparator As Char = ";"c
        ''' <summary>
        ''' These are only stored and the control stays a plain single-column ListBox; C1List uses
        ''' them for its caption, alternating row colours and column grid.
        ''' </summary>
        Public Property AlternatingRows As Boolean
        Public Property Caption As String
        Public Property CaptionHeight As Integer
        Public Property ColumnCaptionHeight As Integer
        Public Property ColumnFooterHeight As Integer
        Public Property DeadAreaBackColor As Color
        Public Property MatchEntryTimeout As Long
        Public Property RowSubDividerColor As Color
        Public Property PropBag As String

        Public ReadOnly Property Images As List(Of Image)
            Get
                Return _images
            End Get
        End Property
    End Class

End Namespace
