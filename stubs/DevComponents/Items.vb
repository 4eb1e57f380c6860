' Stands in for DevComponents DotNetBar (DevComponents.DotNetBar2.dll): the items that bars, menus,
' context menus and navigation panes hold. Each item shows itself through a WinForms ToolStripItem.
Namespace DevComponents.DotNetBar

    ''' <summary>What holds items: told when its list changes or an item is checked.</summary>
    Friend Interface IItemContainer
        Sub ItemsChanged()
        Sub ItemChecked(ByVal item As BaseItem)
    End Interface

    Public Class PopupOpenEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
    End Class

    Public Class CheckBoxChangeEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>An ordered list of items. An item is in one list at a time: adding it elsewhere moves it.</summary>
    Public Class SubItemsCollection
        Implements IEnumerable

        Private ReadOnly m_items As New List(Of BaseItem)
        Private ReadOnly m_owner As Object

        Friend Sub New(ByVal owner As Object)
            m_owner = owner
        End Sub

        Friend ReadOnly Property Owner As Object
            Get
                Return m_owner
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As BaseItem
            Get
                Return m_items(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_items.Count
            End Get
        End Property

        Public Function Add(ByVal item As BaseItem) As Integer
            Add(item, m_items.Count)
            Return m_items.IndexOf(item)
        End Function

        Public Sub Add(ByVal item As BaseItem, ByVal index As Integer)
            If item.ParentCollection IsNot Nothing Then item.ParentCollection.Detach(item)
            m_items.Insert(Math.Min(Math.Max(index, 0), m_items.Count), item)
            item.ParentCollection = Me
            Changed()
        End Sub

        Public Sub AddRange(ByVal items As BaseItem())
            For Each i As BaseItem In items
                If i.ParentCollection IsNot Nothing Then i.ParentCollection.Detach(i)
                m_items.Add(i)
                i.ParentCollection = Me
            Next
            Changed()
        End Sub

        Public Sub Remove(ByVal item As BaseItem)
            If m_items.Contains(item) Then
                Detach(item)
                Changed()
            End If
        End Sub

        Public Sub RemoveAt(ByVal index As Integer)
            Remove(m_items(index))
        End Sub

        Public Sub Clear()
            For Each i As BaseItem In m_items.ToArray()
                Detach(i)
            Next
            Changed()
        End Sub

        Public Function Contains(ByVal item As BaseItem) As Boolean
            Return m_items.Contains(item)
        End Function

        Public Function IndexOf(ByVal item As BaseItem) As Integer
            Return m_items.IndexOf(item)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_items.ToArray().GetEnumerator()
        End Function

        Private Sub Detach(ByVal item As BaseItem)
            m_items.Remove(item)
            item.ParentCollection = Nothing
            If item.HasToolStripItem AndAlso item.ToolStripItem.Owner IsNot Nothing Then
                item.ToolStripItem.Owner.Items.Remove(item.ToolStripItem)
            End If
            Changed()
        End Sub

        Friend Sub Changed()
            Dim c As IItemContainer = TryCast(m_owner, IItemContainer)
            If c IsNot Nothing Then c.ItemsChanged()
        End Sub

        Friend Sub NotifyChecked(ByVal item As BaseItem)
            Dim c As IItemContainer = TryCast(m_owner, IItemContainer)
            If c IsNot Nothing Then c.ItemChecked(item)
        End Sub

        ''' <summary>Puts the items' ToolStripItems into a strip's list, with a separator before each group.</summary>
        Friend Sub FillToolStrip(ByVal target As ToolStripItemCollection)
            target.Clear()
            For Each i As BaseItem In m_items
                If i.BeginGroup AndAlso target.Count > 0 Then target.Add(New ToolStripSeparator())
                target.Add(i.ToolStripItem)
            Next
        End Sub
    End Class

    ''' <summary>The base of all items.</summary>
    Public MustInherit Class BaseItem
        Inherits Component
        Implements IItemContainer

        Private m_toolStripItem As ToolStripItem
        Private m_subItems As SubItemsCollection
        Private m_text As String = ""
        Private m_visible As Boolean = True
        Private m_enabled As Boolean = True
        Private m_tooltip As String = ""
        Private m_beginGroup As Boolean

        Public Event Click As EventHandler
        Public Event VisibleChanged As EventHandler

        Friend Property ParentCollection As SubItemsCollection

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property GlobalName As String = ""
        Public Property CanCustomize As Boolean = True
        Public Property ThemeAware As Boolean
        ''' <summary>
        ''' Stretch, Style and ThemeAware are only stored and nothing reads them here, so an item
        ''' neither stretches across its bar nor takes on a DotNetBar style, as DotNetBar's items
        ''' do.
        ''' </summary>
        Public Property Stretch As Boolean
        Public Property Style As eDotNetBarStyle

        Public ReadOnly Property SubItems As SubItemsCollection
            Get
                If m_subItems Is Nothing Then m_subItems = New SubItemsCollection(Me)
                Return m_subItems
            End Get
        End Property

        Public Overridable Property Text As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = If(value, "")
                If m_toolStripItem IsNot Nothing Then m_toolStripItem.Text = m_text
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(ByVal value As Boolean)
                If m_visible = value Then Return
                m_visible = value
                If m_toolStripItem IsNot Nothing Then m_toolStripItem.Available = value
                RaiseEvent VisibleChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return m_enabled
            End Get
            Set(ByVal value As Boolean)
                m_enabled = value
                If m_toolStripItem IsNot Nothing Then m_toolStripItem.Enabled = value
            End Set
        End Property

        Public Property Tooltip As String
            Get
                Return m_tooltip
            End Get
            Set(ByVal value As String)
                m_tooltip = If(value, "")
                If m_toolStripItem IsNot Nothing Then m_toolStripItem.ToolTipText = m_tooltip
            End Set
        End Property

        Public Property BeginGroup As Boolean
            Get
                Return m_beginGroup
            End Get
            Set(ByVal value As Boolean)
                m_beginGroup = value
                If ParentCollection IsNot Nothing Then ParentCollection.Changed()
            End Set
        End Property

        Friend ReadOnly Property HasToolStripItem As Boolean
            Get
                Return m_toolStripItem IsNot Nothing
            End Get
        End Property

        ''' <summary>The WinForms item that shows this item, made on first use.</summary>
        Friend ReadOnly Property ToolStripItem As ToolStripItem
            Get
                If m_toolStripItem Is Nothing Then
                    m_toolStripItem = CreateToolStripItem()
                    m_toolStripItem.Text = m_text
                    m_toolStripItem.Available = m_visible
                    m_toolStripItem.Enabled = m_enabled
                    m_toolStripItem.ToolTipText = m_tooltip
                    m_toolStripItem.Tag = Me
                    SetupToolStripItem(m_toolStripItem)
                End If
                Return m_toolStripItem
            End Get
        End Property

        Protected MustOverride Function CreateToolStripItem() As ToolStripItem

        Protected Overridable Sub SetupToolStripItem(ByVal item As ToolStripItem)
        End Sub

        Protected Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Sub ItemsChanged() Implements IItemContainer.ItemsChanged
        End Sub

        Protected Overridable Sub ItemChecked(ByVal item As BaseItem) Implements IItemContainer.ItemChecked
        End Sub

        Public Overrides Function ToString() As String
            Return m_text
        End Function
    End Class

    ''' <summary>A button, menu entry or popup: a ToolStripMenuItem whose drop-down holds the sub items.</summary>
    Public Class ButtonItem
        Inherits BaseItem

        Private m_checked As Boolean
        Private m_image As Image
        Private m_icon As Icon

        Public Event PopupOpen As EventHandler(Of PopupOpenEventArgs)

        Public Sub New()
        End Sub

        Public Sub New(ByVal sName As String)
            Name = sName
        End Sub

        Public Sub New(ByVal sName As String, ByVal ItemText As String)
            Name = sName
            Text = ItemText
        End Sub

        ''' <summary>
        ''' From ButtonStyle down to PulseSpeed the settings are only stored: ForeColor,
        ''' HotForeColor, Cursor and the hot-tracking and popup settings never reach the
        ''' ToolStripMenuItem, which keeps its WinForms look. DotNetBar paints its buttons with
        ''' these settings.
        ''' </summary>
        Public Property ButtonStyle As eButtonStyle
        Public Property ForeColor As Color = Color.Empty
        Public Property Cursor As Cursor
        Public Property HotFontUnderline As Boolean
        Public Property HotForeColor As Color = Color.Empty
        Public Property HotTrackingStyle As eHotTrackingStyle
        Public Property ImagePaddingHorizontal As Integer
        Public Property PopupSide As ePopupSide
        Public Property AutoExpandOnClick As Boolean
        Public Property OptionGroup As String = ""
        Public Property ImageListSizeSelection As eButtonImageListSelection
        Public Property FontUnderline As Boolean
        Public Property PulseSpeed As Integer

        Public Property Image As Image
            Get
                Return m_image
            End Get
            Set(ByVal value As Image)
                m_image = value
                UpdateImage()
            End Set
        End Property

        Public Property Icon As Icon
            Get
                Return m_icon
            End Get
            Set(ByVal value As Icon)
                m_icon = value
                UpdateImage()
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return m_checked
            End Get
            Set(ByVal value As Boolean)
                ' Checking an already checked item still unchecks the rest of its option group.
                If m_checked = value AndAlso Not value Then Return
                m_checked = value
                If HasToolStripItem Then DirectCast(ToolStripItem, ToolStripMenuItem).Checked = value
                If value AndAlso OptionGroup <> "" AndAlso ParentCollection IsNot Nothing Then
                    For Each other As BaseItem In ParentCollection
                        Dim b As ButtonItem = TryCast(other, ButtonItem)
                        If b IsNot Nothing AndAlso b IsNot Me AndAlso b.OptionGroup = OptionGroup Then b.Checked = False
                    Next
                End If
                If ParentCollection IsNot Nothing Then ParentCollection.NotifyChecked(Me)
            End Set
        End Property

        Private Sub UpdateImage()
            If Not HasToolStripItem Then Return
            If m_image IsNot Nothing Then
                ToolStripItem.Image = m_image
            ElseIf m_icon IsNot Nothing Then
                ToolStripItem.Image = m_icon.ToBitmap()
            Else
                ToolStripItem.Image = Nothing
            End If
        End Sub

        Protected Overrides Function CreateToolStripItem() As ToolStripItem
            Return New ToolStripMenuItem()
        End Function

        Protected Overrides Sub SetupToolStripItem(ByVal item As ToolStripItem)
            Dim mi As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)
            mi.Checked = m_checked
            UpdateImage()
            SubItems.FillToolStrip(mi.DropDownItems)
            AddHandler mi.Click, AddressOf OnToolStripClick
            AddHandler mi.DropDownOpening, AddressOf OnDropDownOpening
        End Sub

        Private Sub OnToolStripClick(ByVal sender As Object, ByVal e As EventArgs)
            If OptionGroup <> "" Then Checked = True
            RaiseClick()
        End Sub

        Private Sub OnDropDownOpening(ByVal sender As Object, ByVal e As EventArgs)
            OnPopupOpen(New PopupOpenEventArgs())
        End Sub

        ''' <summary>Raises PopupOpen, then puts the (possibly rebuilt) sub items into the menu.</summary>
        Friend Sub OnPopupOpen(ByVal e As PopupOpenEventArgs)
            RaiseEvent PopupOpen(Me, e)
            If HasToolStripItem Then SubItems.FillToolStrip(DirectCast(ToolStripItem, ToolStripMenuItem).DropDownItems)
        End Sub

        Protected Overrides Sub ItemsChanged()
            If HasToolStripItem Then SubItems.FillToolStrip(DirectCast(ToolStripItem, ToolStripMenuItem).DropDownItems)
        End Sub
    End Class

    ''' <summary>A text label in a bar.</summary>
    Public Class LabelItem
        Inherits BaseItem

        Private m_foreColor As Color = Color.Empty

        Public Property SingleLineColor As Color
        Public Property Width As Integer

        Public Property ForeColor As Color
            Get
                Return m_foreColor
            End Get
            Set(ByVal value As Color)
                m_foreColor = value
                If HasToolStripItem AndAlso Not value.IsEmpty Then ToolStripItem.ForeColor = value
            End Set
        End Property

        ' DotNetBar renders text markup (<b>, <i>, <u>, <font ...>, <br/>) in its labels; the label
        ' here shows the text without the tags.
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
                If HasToolStripItem Then ToolStripItem.Text = PlainText(MyBase.Text)
            End Set
        End Property

        Private Shared Function PlainText(ByVal markup As String) As String
            Dim lines As String = System.Text.RegularExpressions.Regex.Replace(markup, "<br\s*/?>", " ", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return System.Text.RegularExpressions.Regex.Replace(lines, "</?(b|i|u|font|a|span|div|p|strong|em)(\s[^>]*)?>", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        End Function

        Protected Overrides Function CreateToolStripItem() As ToolStripItem
            Return New ToolStripLabel()
        End Function

        Protected Overrides Sub SetupToolStripItem(ByVal item As ToolStripItem)
            item.Text = PlainText(MyBase.Text)
            If Not m_foreColor.IsEmpty Then item.ForeColor = m_foreColor
            If Width > 0 Then
                item.AutoSize = False
                item.Width = Width
            End If
        End Sub
    End Class

    ''' <summary>A text box in a bar.</summary>
    Public Class TextBoxItem
        Inherits BaseItem

        Private m_textBoxWidth As Integer = 64

        ''' <summary>
        ''' This is only stored, and the box shows no watermark. DotNetBar draws its watermark text
        ''' in this colour.
        ''' </summary>
        Public Property WatermarkColor As Color

        ''' <summary>The width of the box, also when set after the item is in its bar.</summary>
        Public Property TextBoxWidth As Integer
            Get
                Return m_textBoxWidth
            End Get
            Set(ByVal value As Integer)
                m_textBoxWidth = value
                If HasToolStripItem Then ToolStripItem.Width = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                If HasToolStripItem Then Return ToolStripItem.Text
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
            End Set
        End Property

        ''' <summary>A ToolStripTextBox that keeps the width set on it, as .NET's does (Mono's lays it out at its text's width).</summary>
        Private Class BarTextBox
            Inherits ToolStripTextBox

            Public Overrides Function GetPreferredSize(ByVal constrainingSize As Size) As Size
                Return New Size(Width, MyBase.GetPreferredSize(constrainingSize).Height)
            End Function
        End Class

        Protected Overrides Function CreateToolStripItem() As ToolStripItem
            Dim box As New BarTextBox()
            ' Mono's ToolStripControlHost lays out its host again when finalized, after its font may be gone
            ' (an exception in the finalizer ends the process); the box is disposed with its bar instead.
            GC.SuppressFinalize(box)
            Return box
        End Function

        Protected Overrides Sub SetupToolStripItem(ByVal item As ToolStripItem)
            item.Width = m_textBoxWidth
        End Sub
    End Class

    ''' <summary>A drop-down list in a bar.</summary>
    Public Class ComboBoxItem
        Inherits BaseItem

        Private ReadOnly m_combo As New ToolStripComboBox()

        Public Event SelectedIndexChanged As EventHandler

        Public Sub New()
            GC.SuppressFinalize(m_combo)
            m_combo.DropDownStyle = ComboBoxStyle.DropDownList
            ' DotNetBar raises Click, then SelectedIndexChanged, when the selected item changes.
            AddHandler m_combo.SelectedIndexChanged, Sub(s, e)
                                                         RaiseClick()
                                                         RaiseEvent SelectedIndexChanged(Me, e)
                                                     End Sub
        End Sub

        Public Sub New(ByVal sName As String, ByVal ItemText As String)
            Me.New()
            Name = sName
            Text = ItemText
        End Sub

        Public Property Caption As String = ""
        Public Property ItemHeight As Integer

        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return m_combo.Items
            End Get
        End Property

        Public Property SelectedItem As Object
            Get
                Return m_combo.SelectedItem
            End Get
            Set(ByVal value As Object)
                m_combo.SelectedItem = value
            End Set
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return m_combo.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                m_combo.SelectedIndex = value
            End Set
        End Property

        Public Property DisplayMember As String
            Get
                Return m_combo.ComboBox.DisplayMember
            End Get
            Set(ByVal value As String)
                m_combo.ComboBox.DisplayMember = value
            End Set
        End Property

        Public Property ComboWidth As Integer
            Get
                Return m_combo.Width
            End Get
            Set(ByVal value As Integer)
                m_combo.Width = value
            End Set
        End Property

        Public Property DropDownHeight As Integer
            Get
                Return m_combo.DropDownHeight
            End Get
            Set(ByVal value As Integer)
                If value > 0 Then m_combo.DropDownHeight = value
            End Set
        End Property

        Public Property DropDownWidth As Integer
            Get
                Return m_combo.DropDownWidth
            End Get
            Set(ByVal value As Integer)
                If value > 0 Then m_combo.DropDownWidth = value
            End Set
        End Property

        Protected Overrides Function CreateToolStripItem() As ToolStripItem
            Return m_combo
        End Function
    End Class

    ''' <summary>A check box in a bar.</summary>
    Public Class CheckBoxItem
        Inherits BaseItem

        Private m_checked As Boolean

        Public Event CheckedChanged As EventHandler(Of CheckBoxChangeEventArgs)

        Public Property Checked As Boolean
            Get
                Return m_checked
            End Get
            Set(ByVal value As Boolean)
                If m_checked = value Then Return
                m_checked = value
                If HasToolStripItem Then DirectCast(ToolStripItem, ToolStripMenuItem).Checked = value
                RaiseEvent CheckedChanged(Me, New CheckBoxChangeEventArgs())
            End Set
        End Property

        ''' <summary>
        ''' DotNetBar draws a check box beside the item's text. Here the item is a menu entry whose
        ''' check mark shows the state, both in a menu and on a bar.
        ''' </summary>
        Protected Overrides Function CreateToolStripItem() As ToolStripItem
            Return New ToolStripMenuItem()
        End Function

        Protected Overrides Sub SetupToolStripItem(ByVal item As ToolStripItem)
            DirectCast(item, ToolStripMenuItem).Checked = m_checked
            AddHandler item.Click, Sub(s, e)
                                       Checked = Not Checked
                                       RaiseClick()
                                   End Sub
        End Sub
    End Class

    ''' <summary>A menu entry that lists the MDI child windows of a form and activates the one picked.</summary>
    Public Class MdiWindowListItem
        Inherits BaseItem

        Public Property ContainerControl As Object
        ''' <summary>
        ''' This is only stored: the window entries built below carry no icons. DotNetBar shows each
        ''' window's icon when this is True.
        ''' </summary>
        Public Property ShowWindowIcons As Boolean

        Protected Overrides Function CreateToolStripItem() As ToolStripItem
            Return New ToolStripMenuItem()
        End Function

        Protected Overrides Sub SetupToolStripItem(ByVal item As ToolStripItem)
            Dim mi As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)
            mi.DropDownItems.Add(New ToolStripSeparator())
            AddHandler mi.DropDownOpening, Sub(s, e)
                                               mi.DropDownItems.Clear()
                                               ' The container is the MDI form or a control on it (a bar): its form lists the windows.
                                               Dim f As Form = TryCast(ContainerControl, Form)
                                               If f Is Nothing AndAlso TypeOf ContainerControl Is Control Then f = CType(ContainerControl, Control).FindForm()
                                               If f Is Nothing Then Return
                                               For Each child As Form In f.MdiChildren
                                                   Dim c As Form = child
                                                   Dim entry As New ToolStripMenuItem(c.Text)
                                                   entry.Checked = c Is f.ActiveMdiChild
                                                   AddHandler entry.Click, Sub(s2, e2) c.Activate()
                                                   mi.DropDownItems.Add(entry)
                                               Next
                                           End Sub
        End Sub
    End Class

End Namespace
