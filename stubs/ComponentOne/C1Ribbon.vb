' Stands in for ComponentOne C1.Win.C1Ribbon (C1.Win.C1Ribbon.2): the ribbon form, the ribbon control with its
' tabs, groups and items, the application menu, the quick-access and config toolbars. Built on WinForms: a
' ToolStrip row (application menu, config toolbar) over a TabControl whose pages hold one captioned ToolStrip
' per group; every ribbon item is shown by a matching ToolStripItem and raises its events from it.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace C1.Win.C1Ribbon

    ''' <summary>
    ''' A change to any RibbonItemCollection calls its owner's ItemsChanged, which refills what that
    ''' owner shows through Realize, and EndInit refills the tab pages and the top bar once designer
    ''' code has run; unlike C1Ribbon, which paints its own Office-styled surface, everything here
    ''' is drawn by the system renderer of ordinary WinForms controls.
    ''' </summary>
    Public Enum VisualStyle
        Custom = 0
        Office2007Blue = 1
        Office2007Silver = 2
        Office2007Black = 3
        Office2010Blue = 4
        Office2010Silver = 5
        Office2010Black = 6
        Windows7 = 7
    End Enum

    Public Enum RibbonComboBoxStyle
        DropDown
        DropDownList
    End Enum

    Public Enum SupportedGroupSizing
        [Default]
        LargeImageOnly
        TextAlwaysVisible
    End Enum

    Public Enum TextImageRelation
        ImageBeforeText
        ImageAboveText
    End Enum

    Public Class DrawItemEventArgs
        Inherits EventArgs
        Private _g As Graphics
        Private _bounds As Rectangle
        Public Sub New(ByVal g As Graphics, ByVal bounds As Rectangle)
            _g = g : _bounds = bounds
        End Sub
        Public ReadOnly Property Graphics As Graphics
            Get
                Return _g
            End Get
        End Property
        Public ReadOnly Property Bounds As Rectangle
            Get
                Return _bounds
            End Get
        End Property
        Public Sub DrawBackground()
            _g.FillRectangle(SystemBrushes.Menu, _bounds)
        End Sub
    End Class

    Public Class MeasureItemEventArgs
        Inherits EventArgs
        Private _g As Graphics
        Public Sub New(ByVal g As Graphics, ByVal width As Integer, ByVal height As Integer)
            _g = g : ItemWidth = width : ItemHeight = height
        End Sub
        Public ReadOnly Property Graphics As Graphics
            Get
                Return _g
            End Get
        End Property
        Public Property ItemWidth As Integer
        Public Property ItemHeight As Integer
    End Class

    Public Delegate Sub DrawItemEventHandler(ByVal sender As Object, ByVal e As DrawItemEventArgs)
    Public Delegate Sub MeasureItemEventHandler(ByVal sender As Object, ByVal e As MeasureItemEventArgs)

    ''' A form hosting a C1Ribbon.
    Public Class C1RibbonForm
        Inherits Form
        Private _style As VisualStyle = VisualStyle.Office2007Blue
        ''' <summary>
        ''' Only the background colour of the ribbon and its top bar follows the chosen style here;
        ''' C1RibbonForm also paints its own frame and the whole ribbon in the style's colours.
        ''' </summary>
        Public Property VisualStyle As VisualStyle
            Get
                Return _style
            End Get
            Set(ByVal value As VisualStyle)
                _style = value
                For Each c As Control In Controls
                    If TypeOf c Is C1Ribbon Then CType(c, C1Ribbon).ApplyStyle(value)
                Next
            End Set
        End Property
        ' Mono raises FormClosing again when a FormClosing handler calls Application.Exit; .NET
        ' does not. One raise per close, as on .NET.
        Private _inFormClosing As Boolean
        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            If _inFormClosing Then Return
            _inFormClosing = True
            Try
                MyBase.OnFormClosing(e)
            Finally
                _inFormClosing = False
            End Try
        End Sub
        ' Mono's Application.Exit closes and disposes every form at once. Called from an MDI child's
        ' FormClosing, it disposes this form while that child is still closing, and the child's close
        ' then fails on its missing parent. .NET leaves the windows to the end of the message loop:
        ' here this form is disposed once the closing child has closed.
        Private _closingChildren As Integer
        Private _disposeWhenChildClosed As Boolean
        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is MdiClient Then
                AddHandler e.Control.ControlAdded, AddressOf MdiChildAdded
                AddHandler e.Control.Layout, AddressOf FitMaximizedChildren
            End If
        End Sub
        Private Sub MdiChildAdded(ByVal sender As Object, ByVal e As ControlEventArgs)
            Dim child As Form = TryCast(e.Control, Form)
            If child Is Nothing Then Return
            AddHandler child.FormClosing, Sub(s, ce) If Not ce.Cancel Then _closingChildren += 1
            AddHandler child.FormClosed,
                Sub(s, ce)
                    _closingChildren = Math.Max(_closingChildren - 1, 0)
                    If _closingChildren = 0 AndAlso _disposeWhenChildClosed Then Dispose()
                End Sub
            ' Mono's MDI window manager (none on .NET) keeps no normal bounds for a child that arrives
            ' maximized: restored, it shrinks to its minimum size. .NET restores it to its designed bounds.
            Dim manager As Object = MonoWindowManager(child)
            If manager Is Nothing Then Return
            If child.WindowState = FormWindowState.Maximized Then manager.GetType().GetProperty("NormalBounds", MonoFlags).SetValue(manager, child.Bounds)
            ' Mono moves a minimized child's window among the icons, but the form keeps its old bounds
            ' (a minimized form takes none from its window), and the mismatch later reads as a user's
            ' resize (ResizeEnd). .NET's minimized child has its icon's bounds and lays its controls out
            ' again when restored; Mono's anchors and AutoSize would lose their places at the icon's
            ' size, so the layout waits until the child is no longer minimized.
            AddHandler child.SizeChanged,
                Sub(s, se)
                    If child.WindowState <> FormWindowState.Minimized Then
                        EndIconic(child)
                    Else
                        If _iconic.Add(child) Then child.SuspendLayout()
                        GetType(Control).GetMethod("UpdateBounds", MonoFlags, Nothing, Type.EmptyTypes, Nothing).Invoke(child, Nothing)
                    End If
                End Sub
            AddHandler child.FormClosed, Sub(s, ce) _iconic.Remove(child)
            ' Mono's X11 driver takes a size the X server reports late (the window was sized again
            ' since) for a user's resize and raises ResizeBegin and, once no mouse button is down,
            ' ResizeEnd; .NET raises them only around the user's drag. Begun with no button down, the
            ' resize is none: Mono's resize mode ends here, before its ResizeEnd.
            AddHandler child.ResizeBegin,
                Sub(s, re)
                    If Control.MouseButtons <> MouseButtons.None Then Return
                    Dim hwnd As Object = GetType(Form).Assembly.GetType("System.Windows.Forms.Hwnd").GetMethod("ObjectFromHandle").Invoke(Nothing, New Object() {child.Handle})
                    hwnd?.GetType().GetField("resizing_or_moving", MonoFlags).SetValue(hwnd, False)
                End Sub
        End Sub
        Private ReadOnly _iconic As New HashSet(Of Form)
        Private Sub EndIconic(ByVal child As Form)
            If _iconic.Remove(child) Then child.ResumeLayout()
        End Sub
        ' A child set maximized while another is active is brought to the front by Mono at its old size
        ' (its state reads Maximized); .NET fits it to the MDI area. Bringing it to the front lays the
        ' area out: then each maximized child is fitted (and one no longer minimized lays out again).
        Private Sub FitMaximizedChildren(ByVal sender As Object, ByVal e As LayoutEventArgs)
            For Each child As Form In MdiChildren
                Dim manager As Object = MonoWindowManager(child)
                If manager Is Nothing OrElse Not child.Visible OrElse child.WindowState = FormWindowState.Minimized Then Continue For
                EndIconic(child)
                Dim area As Rectangle = CType(manager.GetType().GetProperty("MaximizedBounds", MonoFlags).GetValue(manager), Rectangle)
                If child.WindowState = FormWindowState.Maximized AndAlso child.Bounds <> area Then child.Bounds = area
            Next
        End Sub
        Private Const MonoFlags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Private Shared Function MonoWindowManager(ByVal child As Form) As Object
            Return GetType(Form).GetField("window_manager", MonoFlags)?.GetValue(child)
        End Function
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' A Dispose that arrives while an MDI child is still closing only sets a flag and
            ' returns, so the form stays alive past the call until that child's FormClosed; a
            ' WinForms Form disposes at once.
            If disposing AndAlso _closingChildren > 0 Then
                _disposeWhenChildClosed = True
                Return
            End If
            _disposeWhenChildClosed = False
            MyBase.Dispose(disposing)
        End Sub
        ' Mono raises MdiChildActivate again when a handler activates the child that is already
        ' active; .NET does not. One raise per activation, as on .NET.
        Private _inMdiChildActivate As Boolean
        Protected Overrides Sub OnMdiChildActivate(ByVal e As EventArgs)
            If _inMdiChildActivate Then Return
            _inMdiChildActivate = True
            Try
                MyBase.OnMdiChildActivate(e)
            Finally
                _inMdiChildActivate = False
            End Try
        End Sub
    End Class

    ''' Items collection of a ribbon group, menu, toolbar, combo box or gallery; tells its owner when it changes.
    Public Class RibbonItemCollection
        Inherits Collection(Of RibbonItem)
        Private _owner As IRibbonContainer
        Friend Sub New(ByVal owner As IRibbonContainer)
            _owner = owner
        End Sub
        Public Overloads Function Add(ByVal text As String) As RibbonItem
            Dim b As New RibbonButton(text)
            Add(b)
            Return b
        End Function
        Public Sub AddRange(ByVal items() As RibbonItem)
            For Each it As RibbonItem In items
                Add(it)
            Next
        End Sub
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As RibbonItem
            Get
                For Each it As RibbonItem In Me
                    If it.Name = name Then Return it
                Next
                Return Nothing
            End Get
        End Property
        Public Sub ClearAndDisposeItems()
            Dim old As New List(Of RibbonItem)(Me)
            Clear()
            For Each it As RibbonItem In old
                it.Dispose()
            Next
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As RibbonItem)
            MyBase.InsertItem(index, item)
            item._parent = CType(_owner, Component)
            _owner.ItemsChanged()
        End Sub
        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As RibbonItem)
            MyBase.SetItem(index, item)
            item._parent = CType(_owner, Component)
            _owner.ItemsChanged()
        End Sub
        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            _owner.ItemsChanged()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _owner.ItemsChanged()
        End Sub
    End Class

    Friend Interface IRibbonContainer
        Sub ItemsChanged()
    End Interface

    ''' Base of all ribbon items: keeps its properties and the ToolStripItem that shows it.
    Public MustInherit Class RibbonItem
        Inherits Component
        Friend _parent As Component
        Friend _ts As ToolStripItem
        Friend _tsInMenu As Boolean
        Private _text As String = ""
        Private _toolTip As String
        Private _visible As Boolean = True
        Private _enabled As Boolean = True
        Private _small As Image
        Private _large As Image

        Public Property Name As String
        Public Property Tag As Object

        Public Overridable Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = If(value, "")
                Refresh()
            End Set
        End Property
        Public Property ToolTip As String
            Get
                Return _toolTip
            End Get
            Set(ByVal value As String)
                _toolTip = value
                Refresh()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                Refresh()
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                Refresh()
            End Set
        End Property
        Public Property SmallImage As Image
            Get
                Return _small
            End Get
            Set(ByVal value As Image)
                _small = value
                Refresh()
            End Set
        End Property
        Public Property LargeImage As Image
            Get
                Return _large
            End Get
            Set(ByVal value As Image)
                _large = value
                Refresh()
            End Set
        End Property
        Public ReadOnly Property Parent As Component
            Get
                Return _parent
            End Get
        End Property

        ''' The ToolStripItem showing this item, made for a toolbar/group or for a drop-down menu.
        Friend Function Realize(ByVal inMenu As Boolean) As ToolStripItem
            If _ts Is Nothing OrElse _tsInMenu <> inMenu Then
                _ts = CreateToolStripItem(inMenu)
                _tsInMenu = inMenu
                ' Mono's ToolStripControlHost lays out its host again when finalized at exit, after
                ' images may be gone; the item is disposed with this ribbon item instead.
                GC.SuppressFinalize(_ts)
            End If
            Refresh()
            Return _ts
        End Function

        Protected MustOverride Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem

        Friend Overridable Sub Refresh()
            If _ts Is Nothing Then Return
            _ts.Available = _visible
            _ts.Enabled = _enabled
            _ts.ToolTipText = _toolTip
            If Not TypeOf _ts Is ToolStripControlHost AndAlso Not TypeOf _ts Is ToolStripSeparator Then
                _ts.Text = _text
                Dim large As Boolean = Not _tsInMenu AndAlso _large IsNot Nothing AndAlso Not TypeOf _parent Is RibbonConfigToolBar
                _ts.Image = If(large, _large, If(_small, If(_tsInMenu, Nothing, _large)))
                _ts.ImageScaling = If(large, ToolStripItemImageScaling.None, ToolStripItemImageScaling.SizeToFit)
                _ts.TextImageRelation = If(large, System.Windows.Forms.TextImageRelation.ImageAboveText, System.Windows.Forms.TextImageRelation.ImageBeforeText)
                _ts.DisplayStyle = If(_text = "" OrElse (TypeOf _parent Is RibbonConfigToolBar AndAlso _ts.Image IsNot Nothing), ToolStripItemDisplayStyle.Image, ToolStripItemDisplayStyle.ImageAndText)
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso _ts IsNot Nothing Then
                _ts.Dispose()
                _ts = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

        ''' Fills a ToolStripItemCollection with the shown forms of the given items.
        Friend Shared Sub Fill(ByVal target As ToolStripItemCollection, ByVal items As IEnumerable(Of RibbonItem), ByVal inMenu As Boolean)
            target.Clear()
            For Each it As RibbonItem In items
                target.Add(it.Realize(inMenu))
            Next
        End Sub
    End Class

    Public Class RibbonButton
        Inherits RibbonItem
        Public Event Click As EventHandler
        Public Event DrawItem As DrawItemEventHandler
        Public Event MeasureItem As MeasureItemEventHandler
        Private _ownerDraw As Boolean
        ''' <summary>
        ''' Stored only: Refresh puts the image above the text whenever a large image is shown in a
        ''' group, and before it otherwise, where C1's RibbonButton places them by this setting.
        ''' </summary>
        Public Property TextImageRelation As TextImageRelation
        Public Sub New()
        End Sub
        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub
        Public Sub New(ByVal text As String, ByVal smallImage As Image)
            Me.Text = text
            Me.SmallImage = smallImage
        End Sub
        ' An owner-drawn item takes its size from MeasureItem and is painted by DrawItem.
        Public Property OwnerDraw As Boolean
            Get
                Return _ownerDraw
            End Get
            Set(ByVal value As Boolean)
                _ownerDraw = value
                Measure()
            End Set
        End Property
        Public Sub PerformClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim t As ToolStripItem
            If inMenu Then t = New ToolStripMenuItem() Else t = New ToolStripButton()
            AddHandler t.Click, Sub(s, e) RaiseEvent Click(Me, e)
            AddHandler t.Paint,
                Sub(s As Object, pe As PaintEventArgs)
                    If Not _ownerDraw Then Return
                    ' DrawItem draws in the coordinates of the whole menu, as the owner expects
                    Dim b As Rectangle = t.Bounds
                    Dim st As Drawing2D.GraphicsState = pe.Graphics.Save()
                    pe.Graphics.TranslateTransform(-b.X, -b.Y)
                    RaiseEvent DrawItem(Me, New DrawItemEventArgs(pe.Graphics, b))
                    pe.Graphics.Restore(st)
                End Sub
            Return t
        End Function
        Friend Overrides Sub Refresh()
            MyBase.Refresh()
            Measure()
        End Sub
        Private Sub Measure()
            If _ts Is Nothing OrElse Not _ownerDraw Then Return
            Using g As Graphics = Graphics.FromImage(New Bitmap(1, 1))
                Dim me2 As New MeasureItemEventArgs(g, 200, 22)
                RaiseEvent MeasureItem(Me, me2)
                _ts.AutoSize = False
                _ts.Size = New Size(me2.ItemWidth, me2.ItemHeight)
                ' the owner draws text and picture itself
                _ts.DisplayStyle = ToolStripItemDisplayStyle.None
                _ts.Text = ""
                _ts.Image = Nothing
            End Using
        End Sub
    End Class

    Public Class RibbonToggleButton
        Inherits RibbonItem
        Public Event Click As EventHandler
        Public Event PressedChanged As EventHandler
        Private _pressed As Boolean
        Public Property ToggleGroupName As String
        Public Property Pressed As Boolean
            Get
                Return _pressed
            End Get
            Set(ByVal value As Boolean)
                If _pressed = value Then Return
                _pressed = value
                If value AndAlso Not String.IsNullOrEmpty(ToggleGroupName) Then
                    Dim items As IEnumerable(Of RibbonItem) = SiblingItems()
                    If items IsNot Nothing Then
                        For Each it As RibbonItem In items
                            Dim tb As RibbonToggleButton = TryCast(it, RibbonToggleButton)
                            If tb IsNot Nothing AndAlso tb IsNot Me AndAlso tb.ToggleGroupName = ToggleGroupName Then tb.Pressed = False
                        Next
                    End If
                End If
                Refresh()
                RaiseEvent PressedChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Private Function SiblingItems() As IEnumerable(Of RibbonItem)
            If TypeOf _parent Is RibbonGroup Then Return CType(_parent, RibbonGroup).Items
            If TypeOf _parent Is RibbonMenu Then Return CType(_parent, RibbonMenu).Items
            Return Nothing
        End Function
        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim t As ToolStripItem
            If inMenu Then t = New ToolStripMenuItem() Else t = New ToolStripButton()
            AddHandler t.Click,
                Sub(s, e)
                    If String.IsNullOrEmpty(ToggleGroupName) Then Pressed = Not Pressed Else Pressed = True
                    RaiseEvent Click(Me, e)
                End Sub
            Return t
        End Function
        Friend Overrides Sub Refresh()
            MyBase.Refresh()
            If TypeOf _ts Is ToolStripButton Then CType(_ts, ToolStripButton).Checked = _pressed
            If TypeOf _ts Is ToolStripMenuItem Then CType(_ts, ToolStripMenuItem).Checked = _pressed
        End Sub
    End Class

    Public Class RibbonCheckBox
        Inherits RibbonItem
        Public Event CheckedChanged As EventHandler
        Private _checked As Boolean
        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(ByVal value As Boolean)
                If _checked = value Then Return
                _checked = value
                Refresh()
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            If inMenu Then
                Dim mi As New ToolStripMenuItem()
                AddHandler mi.Click, Sub(s, e) Checked = Not Checked
                Return mi
            End If
            Dim cb As New CheckBox() With {.AutoSize = True}
            AddHandler cb.CheckedChanged, Sub(s, e) Checked = cb.Checked
            ' Mono's host does not size its control to the item: the label was cut short.
            Dim fit As EventHandler = Sub(s, e) cb.Size = cb.PreferredSize
            AddHandler cb.TextChanged, fit
            AddHandler cb.FontChanged, fit
            Return New ToolStripControlHost(cb)
        End Function
        Friend Overrides Sub Refresh()
            MyBase.Refresh()
            If TypeOf _ts Is ToolStripMenuItem Then
                CType(_ts, ToolStripMenuItem).Checked = _checked
                _ts.Text = Text
            ElseIf TypeOf _ts Is ToolStripControlHost Then
                Dim cb As CheckBox = CType(CType(_ts, ToolStripControlHost).Control, CheckBox)
                cb.Text = Text
                cb.Checked = _checked
            End If
        End Sub
    End Class

    Public Class RibbonLabel
        Inherits RibbonItem
        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Return New ToolStripLabel()
        End Function
    End Class

    Public Class RibbonSeparator
        Inherits RibbonItem
        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Return New ToolStripSeparator()
        End Function
    End Class

    ''' Items with a caption label in front of an edit control (text, numeric and combo boxes).
    Public MustInherit Class RibbonLabeledItem
        Inherits RibbonItem
        Private _label As String
        Public Property Label As String
            Get
                Return _label
            End Get
            Set(ByVal value As String)
                _label = value
                Refresh()
            End Set
        End Property
        Public Property LabelWidth As Integer = -1
        Public Property TextAreaWidth As Integer = -1
        Public Property Font As Font
        Friend _editor As Control
        Private _lbl As Label

        Protected MustOverride Function CreateEditor() As Control

        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim pnl As New FlowLayoutPanel() With {.AutoSize = True, .WrapContents = False, .Margin = New Padding(0)}
            _lbl = New Label() With {.AutoSize = (LabelWidth < 0), .TextAlign = ContentAlignment.MiddleLeft, .Anchor = AnchorStyles.Left}
            If LabelWidth >= 0 Then _lbl.Size = New Size(LabelWidth, 21)
            _editor = CreateEditor()
            If TextAreaWidth > 0 Then _editor.Width = TextAreaWidth
            If Font IsNot Nothing Then _editor.Font = Font
            pnl.Controls.Add(_lbl)
            pnl.Controls.Add(_editor)
            Return New ToolStripControlHost(pnl)
        End Function

        Friend Overrides Sub Refresh()
            MyBase.Refresh()
            If _lbl IsNot Nothing Then
                _lbl.Text = If(_label, "")
                _lbl.Visible = Not String.IsNullOrEmpty(_label)
            End If
        End Sub
    End Class

    Public Class RibbonTextBox
        Inherits RibbonLabeledItem
        Public Event TextChanged As EventHandler
        Private _text As String = ""
        Public Property PasswordChar As Char
        Public Overrides Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                If _text = If(value, "") Then Return
                _text = If(value, "")
                If _editor IsNot Nothing AndAlso _editor.Text <> _text Then _editor.Text = _text
                RaiseEvent TextChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Protected Overrides Function CreateEditor() As Control
            Dim tb As New TextBox() With {.Width = 100, .Text = _text}
            If PasswordChar <> Nothing Then tb.PasswordChar = PasswordChar
            AddHandler tb.TextChanged, Sub(s, e) Text = tb.Text
            Return tb
        End Function
    End Class

    Public Class RibbonNumericBox
        Inherits RibbonLabeledItem
        Public Event ValueChanged As EventHandler
        Private _value As Decimal
        Public Property Minimum As Decimal = 0D
        Public Property Maximum As Decimal = 100D
        ''' <summary>
        ''' Stored only; the NumericUpDown shows the plain number, where C1's numeric box formats
        ''' the value with this format string.
        ''' </summary>
        Public Property Format As String
        Public Property Value As Decimal
            Get
                Return _value
            End Get
            Set(ByVal value As Decimal)
                If _value = value Then Return
                _value = value
                Dim nud As NumericUpDown = TryCast(_editor, NumericUpDown)
                If nud IsNot Nothing AndAlso nud.Value <> value Then nud.Value = Math.Max(nud.Minimum, Math.Min(nud.Maximum, value))
                ' A value given while the ribbon is initialized (designer code between BeginInit and
                ' EndInit) raises no ValueChanged.
                If C1Ribbon.s_initializing = 0 Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Protected Overrides Function CreateEditor() As Control
            Dim nud As New NumericUpDown() With {.Width = 60, .Minimum = Math.Min(Minimum, _value), .Maximum = Math.Max(Maximum, _value), .Value = _value}
            AddHandler nud.ValueChanged, Sub(s, e) Value = nud.Value
            Return nud
        End Function
    End Class

    Public Class RibbonComboBox
        Inherits RibbonLabeledItem
        Implements IRibbonContainer
        Public Event SelectedIndexChanged As EventHandler
        Private _items As RibbonItemCollection
        Private _index As Integer = -1
        Private _text As String = ""
        Public Property DropDownStyle As RibbonComboBoxStyle
        Public Sub New()
            _items = New RibbonItemCollection(Me)
        End Sub
        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property
        Public Property SelectedIndex As Integer
            Get
                Return _index
            End Get
            Set(ByVal value As Integer)
                If value < -1 OrElse value >= _items.Count Then value = -1
                If _index = value Then Return
                _index = value
                Dim cb As ComboBox = TryCast(_editor, ComboBox)
                If cb IsNot Nothing AndAlso cb.SelectedIndex <> value AndAlso value < cb.Items.Count Then cb.SelectedIndex = value
                If value >= 0 Then _text = _items(value).Text
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property SelectedItem As RibbonItem
            Get
                If _index < 0 OrElse _index >= _items.Count Then Return Nothing
                Return _items(_index)
            End Get
            Set(ByVal value As RibbonItem)
                SelectedIndex = _items.IndexOf(value)
            End Set
        End Property
        Public Overrides Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = If(value, "")
                If _editor IsNot Nothing Then _editor.Text = _text
            End Set
        End Property
        Protected Overrides Function CreateEditor() As Control
            Dim cb As New ComboBox() With {.Width = 120, .DropDownStyle = If(DropDownStyle = RibbonComboBoxStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)}
            FillCombo(cb)
            AddHandler cb.SelectedIndexChanged, Sub(s, e) SelectedIndex = cb.SelectedIndex
            Return cb
        End Function
        Private Sub FillCombo(ByVal cb As ComboBox)
            cb.Items.Clear()
            For Each it As RibbonItem In _items
                cb.Items.Add(it.Text)
            Next
            If _index >= 0 AndAlso _index < cb.Items.Count Then cb.SelectedIndex = _index
        End Sub
        Private Sub ItemsChanged() Implements IRibbonContainer.ItemsChanged
            If _index >= _items.Count Then _index = -1
            Dim cb As ComboBox = TryCast(_editor, ComboBox)
            If cb IsNot Nothing Then FillCombo(cb)
        End Sub
    End Class

    Public Class RibbonColorPicker
        Inherits RibbonItem
        Public Event SelectedColorChanged As EventHandler
        Private _color As Color = Color.Empty
        Public Property DefaultColor As Color = Color.Empty
        Public Property AutomaticColor As Color = Color.Black
        Public Property ShowAutomaticColor As Boolean
        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(ByVal value As Color)
                If _color = value Then Return
                _color = value
                Refresh()
                RaiseEvent SelectedColorChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim t As ToolStripItem
            If inMenu Then t = New ToolStripMenuItem() Else t = New ToolStripButton()
            AddHandler t.Click,
                Sub(s, e)
                    ' A click opens the standard colour dialog here; C1's RibbonColorPicker drops
                    ' down a colour palette instead, and ShowAutomaticColor, which adds an
                    ' automatic entry to that palette, has no effect in this stub.
                    Using dlg As New ColorDialog() With {.Color = If(_color.IsEmpty, AutomaticColor, _color), .FullOpen = True}
                        If dlg.ShowDialog() = DialogResult.OK Then Color = dlg.Color
                    End Using
                End Sub
            Return t
        End Function
        Friend Overrides Sub Refresh()
            MyBase.Refresh()
            If _ts Is Nothing Then Return
            ' the item's picture shows the chosen colour as a bar under the small image
            Dim bmp As New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(bmp)
                If SmallImage IsNot Nothing Then g.DrawImage(SmallImage, 0, 0, 16, 12)
                Using b As New SolidBrush(If(_color.IsEmpty, AutomaticColor, _color))
                    g.FillRectangle(b, 0, If(SmallImage Is Nothing, 0, 12), 16, If(SmallImage Is Nothing, 16, 4))
                End Using
            End Using
            _ts.Image = bmp
            _ts.ImageScaling = ToolStripItemImageScaling.None
        End Sub
    End Class

    Public Class RibbonMenu
        Inherits RibbonItem
        Implements IRibbonContainer
        Private _items As RibbonItemCollection
        Public Property SupportedGroupSizing As SupportedGroupSizing
        Public Sub New()
            _items = New RibbonItemCollection(Me)
        End Sub
        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property
        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim t As ToolStripDropDownItem
            If inMenu Then t = New ToolStripMenuItem() Else t = New ToolStripDropDownButton()
            RibbonItem.Fill(t.DropDownItems, _items, True)
            Return t
        End Function
        Private Sub ItemsChanged() Implements IRibbonContainer.ItemsChanged
            If _ts IsNot Nothing Then RibbonItem.Fill(CType(_ts, ToolStripDropDownItem).DropDownItems, _items, True)
        End Sub
    End Class

    Public Class RibbonSplitButton
        Inherits RibbonItem
        Implements IRibbonContainer
        Public Event Click As EventHandler
        Private _items As RibbonItemCollection
        Public Sub New()
            _items = New RibbonItemCollection(Me)
        End Sub
        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property
        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            If inMenu Then
                Dim mi As New ToolStripMenuItem()
                AddHandler mi.Click, Sub(s, e) RaiseEvent Click(Me, e)
                RibbonItem.Fill(mi.DropDownItems, _items, True)
                Return mi
            End If
            Dim sb As New ToolStripSplitButton()
            AddHandler sb.ButtonClick, Sub(s, e) RaiseEvent Click(Me, e)
            RibbonItem.Fill(sb.DropDownItems, _items, True)
            Return sb
        End Function
        Private Sub ItemsChanged() Implements IRibbonContainer.ItemsChanged
            If _ts IsNot Nothing Then RibbonItem.Fill(CType(_ts, ToolStripDropDownItem).DropDownItems, _items, True)
        End Sub
    End Class

    Public Class RibbonGalleryItem
        Inherits RibbonItem
        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Return New ToolStripMenuItem()
        End Function
    End Class

    ''' A gallery: a drop-down of picture items, one of which is the selected one.
    Public Class RibbonGallery
        Inherits RibbonItem
        Implements IRibbonContainer
        Public Event SelectedIndexChanged As EventHandler
        Private _items As RibbonItemCollection
        Private _index As Integer = -1
        Public Sub New()
            _items = New RibbonItemCollection(Me)
        End Sub
        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property
        Public Property SelectedIndex As Integer
            Get
                Return _index
            End Get
            Set(ByVal value As Integer)
                If _index = value Then Return
                _index = value
                Refresh()
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim t As ToolStripDropDownItem
            ' The gallery is only a drop-down of its items in this stub; C1's RibbonGallery also
            ' shows a row of its items inside the group itself.
            If inMenu Then t = New ToolStripMenuItem() Else t = New ToolStripDropDownButton()
            FillItems(t)
            Return t
        End Function
        Private Sub FillItems(ByVal t As ToolStripDropDownItem)
            RibbonItem.Fill(t.DropDownItems, _items, True)
            For i As Integer = 0 To _items.Count - 1
                Dim idx As Integer = i
                Dim mi As ToolStripItem = _items(i)._ts
                mi.Image = If(_items(i).LargeImage, _items(i).SmallImage)
                mi.ImageScaling = ToolStripItemImageScaling.None
                mi.Tag = Me
                RemoveHandler mi.Click, AddressOf OnItemClick
                AddHandler mi.Click, AddressOf OnItemClick
            Next
        End Sub
        Private Sub OnItemClick(ByVal sender As Object, ByVal e As EventArgs)
            For i As Integer = 0 To _items.Count - 1
                If _items(i)._ts Is sender Then SelectedIndex = i : Exit For
            Next
        End Sub
        Friend Overrides Sub Refresh()
            MyBase.Refresh()
            If _ts Is Nothing Then Return
            For i As Integer = 0 To _items.Count - 1
                Dim mi As ToolStripMenuItem = TryCast(_items(i)._ts, ToolStripMenuItem)
                If mi IsNot Nothing Then mi.Checked = (i = _index)
            Next
        End Sub
        Private Sub ItemsChanged() Implements IRibbonContainer.ItemsChanged
            If _ts IsNot Nothing Then FillItems(CType(_ts, ToolStripDropDownItem))
        End Sub
    End Class

    ''' The application menu button at the ribbon's left.
    Public Class RibbonApplicationMenu
        Inherits RibbonItem
        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            ' This drop-down is never given any items, so clicking the button opens nothing; C1's
            ' application menu opens a large menu of its pane items.
            Return New ToolStripDropDownButton() With {.ShowDropDownArrow = False}
        End Function
        Friend Overrides Sub Refresh()
            MyBase.Refresh()
            If _ts Is Nothing Then Return
            _ts.Image = If(SmallImage, LargeImage)
            _ts.ImageScaling = ToolStripItemImageScaling.SizeToFit
            _ts.DisplayStyle = ToolStripItemDisplayStyle.Image
        End Sub
    End Class

    ''' The config toolbar at the ribbon's top right.
    Public Class RibbonConfigToolBar
        Inherits RibbonItem
        Implements IRibbonContainer
        Private _items As RibbonItemCollection
        Friend _ribbon As C1Ribbon
        Public Sub New()
            _items = New RibbonItemCollection(Me)
        End Sub
        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property
        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Return New ToolStripSeparator()
        End Function
        Private Sub ItemsChanged() Implements IRibbonContainer.ItemsChanged
            If _ribbon IsNot Nothing Then _ribbon.RebuildBar()
        End Sub
    End Class

    ''' The quick-access toolbar, shown in the ribbon's top row or below the ribbon.
    Public Class RibbonQat
        Inherits RibbonItem
        Implements IRibbonContainer
        Private _items As RibbonItemCollection
        Private _below As Boolean
        Friend _ribbon As C1Ribbon
        Public Sub New()
            _items = New RibbonItemCollection(Me)
        End Sub
        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property
        Public Property BelowRibbon As Boolean
            Get
                Return _below
            End Get
            Set(ByVal value As Boolean)
                _below = value
                If _ribbon IsNot Nothing Then _ribbon.RebuildBar()
            End Set
        End Property
        Protected Overrides Function CreateToolStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Return New ToolStripSeparator()
        End Function
        Private Sub ItemsChanged() Implements IRibbonContainer.ItemsChanged
            If _ribbon IsNot Nothing Then _ribbon.RebuildBar()
        End Sub
    End Class

    ''' A captioned group of items on a ribbon tab.
    Public Class RibbonGroup
        Inherits Component
        Implements IRibbonContainer
        Private _items As RibbonItemCollection
        Friend _box As GroupBox
        Friend _strip As ToolStrip
        Private _visible As Boolean = True
        Friend Const GroupHeight As Integer = 92
        Public Property Name As String
        Public Property ToolTip As String
        Public Property Tag As Object
        Public Sub New()
            _items = New RibbonItemCollection(Me)
            ' Flow layout: Mono's stacked ToolStrip keeps every item one text line high, which hides
            ' the large images shown above the text.
            _strip = New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.None, .AutoSize = True, .RenderMode = ToolStripRenderMode.System, .CanOverflow = False, .Location = New Point(3, 16), .LayoutStyle = ToolStripLayoutStyle.Flow}
            _box = New GroupBox() With {.Margin = New Padding(2), .Size = New Size(60, GroupHeight)}
            _box.Controls.Add(_strip)
            AddHandler _strip.SizeChanged, Sub(s, e) _box.Width = Math.Max(60, _strip.Width + 8)
        End Sub
        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property
        Public Property Text As String
            Get
                Return _box.Text
            End Get
            Set(ByVal value As String)
                _box.Text = value
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                _box.Visible = value
            End Set
        End Property
        Private Sub ItemsChanged() Implements IRibbonContainer.ItemsChanged
            RibbonItem.Fill(_strip.Items, _items, False)
        End Sub
    End Class

    Public Class RibbonGroupCollection
        Inherits Collection(Of RibbonGroup)
        Private _tab As RibbonTab
        Friend Sub New(ByVal tab As RibbonTab)
            _tab = tab
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As RibbonGroup)
            MyBase.InsertItem(index, item)
            _tab.GroupsChanged()
        End Sub
        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            _tab.GroupsChanged()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _tab.GroupsChanged()
        End Sub
    End Class

    ''' A ribbon tab: a TabPage holding its groups side by side.
    Public Class RibbonTab
        Inherits Component
        Private _groups As RibbonGroupCollection
        Friend _page As TabPage
        Private _flow As FlowLayoutPanel
        Private _visible As Boolean = True
        Friend _ribbon As C1Ribbon
        Public Property Name As String
        Public Property Tag As Object
        Public Sub New()
            _groups = New RibbonGroupCollection(Me)
            _page = New TabPage() With {.Tag = Me}
            _flow = New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .WrapContents = False, .AutoScroll = True}
            _page.Controls.Add(_flow)
        End Sub
        Public ReadOnly Property Groups As RibbonGroupCollection
            Get
                Return _groups
            End Get
        End Property
        Public Property Text As String
            Get
                Return _page.Text
            End Get
            Set(ByVal value As String)
                _page.Text = value
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                If _ribbon IsNot Nothing Then _ribbon.RebuildTabs()
            End Set
        End Property
        Friend Sub GroupsChanged()
            _flow.Controls.Clear()
            For Each g As RibbonGroup In _groups
                _flow.Controls.Add(g._box)
            Next
        End Sub
    End Class

    Public Class RibbonTabCollection
        Inherits Collection(Of RibbonTab)
        Private _ribbon As C1Ribbon
        Friend Sub New(ByVal ribbon As C1Ribbon)
            _ribbon = ribbon
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As RibbonTab)
            MyBase.InsertItem(index, item)
            item._ribbon = _ribbon
            _ribbon.RebuildTabs()
        End Sub
        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            _ribbon.RebuildTabs()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _ribbon.RebuildTabs()
        End Sub
    End Class

    ''' The ribbon control: docked at the top of its form.
    Public Class C1Ribbon
        Inherits Control
        Implements ISupportInitialize
        Public Event MinimizedChanged As EventHandler
        Public Event SelectedTabChanged As EventHandler
        Private _tabs As RibbonTabCollection
        Private _bar As ToolStrip
        Private _qatStrip As ToolStrip
        Private _tabControl As TabControl
        Private _minimized As Boolean
        Private _appMenu As RibbonApplicationMenu
        Private _config As RibbonConfigToolBar
        Private _qat As RibbonQat
        ' The groups and, below them, the scroll bar of a tab whose groups are wider than the window.
        Private Shared ReadOnly ExpandedBodyHeight As Integer = RibbonGroup.GroupHeight + 12 + SystemInformation.HorizontalScrollBarHeight

        Public Sub New()
            _tabs = New RibbonTabCollection(Me)
            _tabControl = New TabControl() With {.Dock = DockStyle.Fill}
            AddHandler _tabControl.SelectedIndexChanged, Sub(s, e) RaiseEvent SelectedTabChanged(Me, EventArgs.Empty)
            _bar = New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.Top, .RenderMode = ToolStripRenderMode.System}
            _qatStrip = New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.Bottom, .Visible = False, .RenderMode = ToolStripRenderMode.System}
            Controls.Add(_tabControl)
            Controls.Add(_qatStrip)
            Controls.Add(_bar)
            Dock = DockStyle.Top
            UpdateHeight()
        End Sub

        ' Ribbons between BeginInit and EndInit on this thread: their items' values are being set by
        ' the designer.
        <ThreadStatic> Friend Shared s_initializing As Integer

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            s_initializing += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            s_initializing = Math.Max(s_initializing - 1, 0)
            RebuildTabs()
            RebuildBar()
        End Sub

        Public ReadOnly Property Tabs As RibbonTabCollection
            Get
                Return _tabs
            End Get
        End Property

        Public Property ApplicationMenuHolder As RibbonApplicationMenu
            Get
                Return _appMenu
            End Get
            Set(ByVal value As RibbonApplicationMenu)
                _appMenu = value
                RebuildBar()
            End Set
        End Property

        Public Property ConfigToolBarHolder As RibbonConfigToolBar
            Get
                Return _config
            End Get
            Set(ByVal value As RibbonConfigToolBar)
                _config = value
                If value IsNot Nothing Then value._ribbon = Me
                RebuildBar()
            End Set
        End Property

        Public Property QatHolder As RibbonQat
            Get
                Return _qat
            End Get
            Set(ByVal value As RibbonQat)
                _qat = value
                If value IsNot Nothing Then value._ribbon = Me
                RebuildBar()
            End Set
        End Property

        Public Property Minimized As Boolean
            Get
                Return _minimized
            End Get
            Set(ByVal value As Boolean)
                If _minimized = value Then Return
                _minimized = value
                UpdateHeight()
                RaiseEvent MinimizedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property SelectedTab As RibbonTab
            Get
                If _tabControl.SelectedTab Is Nothing Then Return Nothing
                Return CType(_tabControl.SelectedTab.Tag, RibbonTab)
            End Get
            Set(ByVal value As RibbonTab)
                If value IsNot Nothing AndAlso _tabControl.TabPages.Contains(value._page) Then _tabControl.SelectedTab = value._page
            End Set
        End Property

        Private Sub UpdateHeight()
            Dim h As Integer = _bar.Height + _tabControl.ItemSize.Height + 6
            ' Minimizing only lowers the control's height and cuts off the tab body; C1Ribbon
            ' instead shows a minimized tab's groups as a pop-up when the tab is clicked.
            If Not _minimized Then h += ExpandedBodyHeight
            If _qatStrip.Visible Then h += _qatStrip.Height
            Height = h
        End Sub

        Friend Sub RebuildTabs()
            Dim sel As RibbonTab = SelectedTab
            _tabControl.TabPages.Clear()
            For Each t As RibbonTab In _tabs
                If t.Visible Then _tabControl.TabPages.Add(t._page)
            Next
            If sel IsNot Nothing Then SelectedTab = sel
        End Sub

        Friend Sub RebuildBar()
            _bar.Items.Clear()
            _qatStrip.Items.Clear()
            If _appMenu IsNot Nothing Then _bar.Items.Add(_appMenu.Realize(False))
            If _qat IsNot Nothing Then
                If _qat.BelowRibbon Then
                    RibbonItem.Fill(_qatStrip.Items, _qat.Items, False)
                Else
                    For Each it As RibbonItem In _qat.Items
                        _bar.Items.Add(it.Realize(False))
                    Next
                End If
            End If
            If _config IsNot Nothing Then
                For i As Integer = _config.Items.Count - 1 To 0 Step -1
                    Dim ts As ToolStripItem = _config.Items(i).Realize(False)
                    ts.Alignment = ToolStripItemAlignment.Right
                    _bar.Items.Add(ts)
                Next
            End If
            _qatStrip.Visible = _qat IsNot Nothing AndAlso _qat.BelowRibbon AndAlso _qatStrip.Items.Count > 0
            UpdateHeight()
        End Sub

        Friend Sub ApplyStyle(ByVal style As VisualStyle)
            Select Case style
                Case VisualStyle.Office2007Black, VisualStyle.Office2010Black
                    BackColor = Color.FromArgb(83, 83, 83)
                Case VisualStyle.Office2007Silver, VisualStyle.Office2010Silver
                    BackColor = Color.FromArgb(208, 212, 221)
                Case Else
                    BackColor = Color.FromArgb(191, 219, 255)
            End Select
            _bar.BackColor = BackColor
        End Sub
    End Class

End Namespace
