' Stands in for DevComponents DotNetBar (DevComponents.DotNetBar2.dll): TabControl and SuperTabControl.
' Tabs are buttons of a ToolStrip across the top; the panel of the selected tab is shown below it.
Namespace DevComponents.DotNetBar

    Public Class TabStripTabChangedEventArgs
        Inherits EventArgs

        Public Sub New(ByVal oldTab As TabItem, ByVal newTab As TabItem)
            Me.OldTab = oldTab
            Me.NewTab = newTab
        End Sub

        Public ReadOnly Property OldTab As TabItem
        Public ReadOnly Property NewTab As TabItem
    End Class

    ''' <summary>A tab; AttachedControl is the panel it shows.</summary>
    Public Class TabItem
        Inherits BaseItem

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property AttachedControl As Control

        Protected Overrides Function CreateToolStripItem() As ToolStripItem
            Dim b As New ToolStripButton()
            AddHandler b.Click, Sub(s, e) RaiseClick()
            Return b
        End Function
    End Class

    ''' <summary>The tabs of a TabControl, in order.</summary>
    Public Class TabsCollection
        Implements IEnumerable

        Private ReadOnly m_owner As TabControl
        Private ReadOnly m_tabs As New List(Of TabItem)

        Friend Sub New(ByVal owner As TabControl)
            m_owner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As TabItem
            Get
                Return m_tabs(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As TabItem
            Get
                Return m_tabs.Find(Function(t) t.Name = name)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_tabs.Count
            End Get
        End Property

        Public Function Add(ByVal tab As TabItem) As Integer
            m_tabs.Add(tab)
            m_owner.TabsChanged()
            Return m_tabs.Count - 1
        End Function

        Public Sub AddRange(ByVal tabs As BaseItem())
            For Each t As BaseItem In tabs
                m_tabs.Add(DirectCast(t, TabItem))
            Next
            m_owner.TabsChanged()
        End Sub

        Public Sub Remove(ByVal tab As TabItem)
            m_tabs.Remove(tab)
            m_owner.TabsChanged()
        End Sub

        Public Function IndexOf(ByVal tab As TabItem) As Integer
            Return m_tabs.IndexOf(tab)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_tabs.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>The panel of a tab.</summary>
    Public Class TabControlPanel
        Inherits Panel

        Public Property TabItem As TabItem
        ''' <summary>
        ''' These styles are created but never applied in this stub, so a panel keeps the default
        ''' Panel look, unlike DotNetBar, which paints the panel from them.
        ''' </summary>
        Public ReadOnly Property Style As New ItemStyle
        Public ReadOnly Property StyleMouseDown As New ItemStyle
        Public ReadOnly Property StyleMouseOver As New ItemStyle
    End Class

    ''' <summary>Tabs across the top; the selected tab's panel fills the rest.</summary>
    Public Class TabControl
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly m_tabs As TabsCollection
        Private ReadOnly m_strip As New ToolStrip()
        Private m_selected As TabItem
        Private m_selectedIndex As Integer = -1

        Public Event SelectedTabChanged As EventHandler(Of TabStripTabChangedEventArgs)

        Public Sub New()
            m_tabs = New TabsCollection(Me)
            m_strip.Dock = DockStyle.Top
            m_strip.GripStyle = ToolStripGripStyle.Hidden
            AddHandler m_strip.ItemClicked, AddressOf OnStripItemClicked
            Controls.Add(m_strip)
        End Sub

        Public ReadOnly Property Tabs As TabsCollection
            Get
                Return m_tabs
            End Get
        End Property

        ''' <summary>
        ''' CanReorderTabs, SelectedTabFont, Style and TabLayoutType are only stored and nothing in
        ''' this stub reads them. Tabs therefore keep the plain ToolStrip look and cannot be dragged
        ''' into a new order, unlike DotNetBar, which draws and reorders its tabs by these settings.
        ''' </summary>
        Public Property CanReorderTabs As Boolean
        Public Property SelectedTabFont As Font
        Public Property Style As eTabStripStyle
        Public Property TabLayoutType As eTabLayoutType

        Public Property SelectedTab As TabItem
            Get
                Return m_selected
            End Get
            Set(ByVal value As TabItem)
                SelectTab(value)
            End Set
        End Property

        Public Property SelectedTabIndex As Integer
            Get
                Return m_tabs.IndexOf(m_selected)
            End Get
            Set(ByVal value As Integer)
                m_selectedIndex = value
                If value >= 0 AndAlso value < m_tabs.Count Then SelectTab(m_tabs(value))
            End Set
        End Property

        Private Sub SelectTab(ByVal tab As TabItem)
            Dim old As TabItem = m_selected
            m_selected = tab
            If tab IsNot Nothing Then m_selectedIndex = m_tabs.IndexOf(tab)
            ShowSelected()
            If old IsNot tab Then RaiseEvent SelectedTabChanged(Me, New TabStripTabChangedEventArgs(old, tab))
        End Sub

        Private Sub ShowSelected()
            For Each t As TabItem In m_tabs
                DirectCast(t.ToolStripItem, ToolStripButton).Checked = t Is m_selected
                If t.AttachedControl IsNot Nothing Then t.AttachedControl.Visible = t Is m_selected
            Next
        End Sub

        Friend Sub TabsChanged()
            m_strip.Items.Clear()
            For Each t As TabItem In m_tabs
                m_strip.Items.Add(t.ToolStripItem)
                RemoveHandler t.VisibleChanged, AddressOf OnTabVisibleChanged
                AddHandler t.VisibleChanged, AddressOf OnTabVisibleChanged
            Next
            If m_selected Is Nothing OrElse Not m_tabs.IndexOf(m_selected) >= 0 Then
                If m_selectedIndex >= 0 AndAlso m_selectedIndex < m_tabs.Count Then
                    SelectTab(m_tabs(m_selectedIndex))
                    Return
                End If
            End If
            ShowSelected()
        End Sub

        ''' <summary>When the selected tab is hidden, the first visible tab is selected instead.</summary>
        Private Sub OnTabVisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
            If m_selected IsNot Nothing AndAlso Not m_selected.Visible Then
                For Each t As TabItem In m_tabs
                    If t.Visible Then
                        SelectTab(t)
                        Return
                    End If
                Next
            End If
        End Sub

        Private Sub OnStripItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs)
            Dim t As TabItem = TryCast(e.ClickedItem.Tag, TabItem)
            If t IsNot Nothing Then SelectTab(t)
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' Panels go first in the z-order so that they dock after the tab strip.
            If e.Control IsNot m_strip Then
                Controls.SetChildIndex(e.Control, 0)
                If m_selected IsNot Nothing Then e.Control.Visible = m_selected.AttachedControl Is e.Control
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            TabsChanged()
        End Sub
    End Class

    Public Class SuperTabItem
        Inherits TabItem

        Public Property GlobalItem As Boolean
    End Class

    Public Class SuperTabControlPanel
        Inherits TabControlPanel

        Public Property ThemeAware As Boolean
    End Class

    ''' <summary>The menu and close boxes at the end of a SuperTabControl's strip.</summary>
    Public Class SuperTabControlBox
        Public Property Name As String = ""
        Public ReadOnly Property MenuBox As New ButtonItem
        Public ReadOnly Property CloseBox As New ButtonItem
        Public ReadOnly Property SubItems As New SubItemsCollection(Nothing)
    End Class

    Public Class SuperTabControl
        Inherits TabControl

        Public ReadOnly Property ControlBox As New SuperTabControlBox
        ''' <summary>
        ''' ReorderTabsEnabled, TabFont and TabStyle are only stored here. The strip keeps the plain
        ''' ToolStrip look and order, unlike DotNetBar, where they change how the tabs look and
        ''' behave.
        ''' </summary>
        Public Property ReorderTabsEnabled As Boolean
        Public Property TabFont As Font
        Public Property TabStyle As eSuperTabStyle
    End Class

End Namespace
