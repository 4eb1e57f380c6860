' Stands in for DevComponents DotNetBar (DevComponents.DotNetBar2.dll): bars (tool bars, menu bars,
' status bars), context menu bars, dock sites and the bar manager. A Bar is a WinForms ToolStrip.
Namespace DevComponents.DotNetBar

    ''' <summary>A tool, menu or status bar that shows its items.</summary>
    Public Class Bar
        Inherits ToolStrip
        Implements ISupportInitialize, IItemContainer

        Private ReadOnly m_items As SubItemsCollection

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
            m_items = New SubItemsCollection(Me)
            GripStyle = ToolStripGripStyle.Hidden
            ' A bar stands where its Location and Size put it unless it is docked (a ToolStrip
            ' would dock at the top and size itself to its items).
            Dock = DockStyle.None
            AutoSize = False
        End Sub

        Public Shadows ReadOnly Property Items As SubItemsCollection
            Get
                Return m_items
            End Get
        End Property

        Public Property Style As eDotNetBarStyle
        Public Property DockLine As Integer
        Public Property DockOffset As Integer
        Public Property DockSide As eDockSide
        Public Property DockOrientation As eOrientation
            Get
                Return m_orientation
            End Get
            Set(ByVal value As eOrientation)
                m_orientation = value
                LayoutStyle = If(value = eOrientation.Vertical, ToolStripLayoutStyle.VerticalStackWithOverflow, ToolStripLayoutStyle.HorizontalStackWithOverflow)
            End Set
        End Property
        Private m_orientation As eOrientation
        Public Property LayoutType As eLayoutType
        Public Property GrabHandleStyle As eGrabHandleStyle
        Public Property WrapItemsDock As Boolean
        Public Property WrapItemsFloat As Boolean
        Public Property AlwaysDisplayDockTab As Boolean
        Public Property AntiAlias As Boolean
        Public Property CanAutoHide As Boolean
        Public Property CanCustomize As Boolean
        Public Property CanDockBottom As Boolean = True
        Public Property CanDockLeft As Boolean = True
        Public Property CanDockRight As Boolean = True
        Public Property CanDockTab As Boolean = True
        Public Property CanReorderTabs As Boolean
        Public Property CanUndock As Boolean = True
        Public Property CanHide As Boolean
        Public Property DockedBorderStyle As eBorderType
        Public Property RoundCorners As Boolean
        Public Property TabNavigation As Boolean
        Public Property PaddingLeft As Integer
        Public Property ItemSpacing As Integer
        Public Property MenuBar As Boolean
        Public Property ThemeAware As Boolean
        Public Property BackgroundImageAlpha As Byte = 255

        ''' <summary>Shows the items as they now are.</summary>
        Public Sub RecalcLayout()
            FillItems()
            PerformLayout()
        End Sub

        Public Sub RecalcSize()
            RecalcLayout()
        End Sub

        Private Sub ItemsChanged() Implements IItemContainer.ItemsChanged
            FillItems()
        End Sub

        ' Mono's ToolStripItemCollection.Clear lays the bar out while it takes each item off, which puts a
        ' hosted control (text box, combo box) back on the bar just before the item drops it: the bar is
        ' laid out once, after its items are in.
        Private Sub FillItems()
            SuspendLayout()
            m_items.FillToolStrip(MyBase.Items)
            ResumeLayout()
        End Sub

        Private Sub ItemChecked(ByVal item As BaseItem) Implements IItemContainer.ItemChecked
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RecalcLayout()
        End Sub
    End Class

    ''' <summary>Holds the popup items that appear as context menus of other controls.</summary>
    Public Class ContextMenuBar
        Inherits Bar

        Private ReadOnly m_strips As New Dictionary(Of BaseItem, ContextMenuStrip)

        Public Sub New()
            Visible = False
        End Sub

        ''' <summary>Right-clicking ctrl pops up item's sub items; Nothing takes the menu away.</summary>
        Public Sub SetContextMenuEx(ByVal ctrl As Control, ByVal item As BaseItem)
            If ctrl Is Nothing Then Return
            Dim button As ButtonItem = TryCast(item, ButtonItem)
            If button Is Nothing Then
                ctrl.ContextMenuStrip = Nothing
                Return
            End If
            Dim strip As ContextMenuStrip = Nothing
            If Not m_strips.TryGetValue(button, strip) Then
                strip = New ContextMenuStrip()
                Dim s As ContextMenuStrip = strip
                AddHandler strip.Opening, Sub(sender As Object, e As CancelEventArgs)
                                              Dim pe As New PopupOpenEventArgs()
                                              button.OnPopupOpen(pe)
                                              button.SubItems.FillToolStrip(s.Items)
                                              Dim anyShown As Boolean = False
                                              For Each i As ToolStripItem In s.Items
                                                  If i.Available AndAlso Not TypeOf i Is ToolStripSeparator Then anyShown = True
                                              Next
                                              e.Cancel = pe.Cancel OrElse Not anyShown
                                          End Sub
                m_strips(button) = strip
            End If
            ctrl.ContextMenuStrip = strip
        End Sub
    End Class

    ''' <summary>An edge of a form where bars dock; it grows to fit them.</summary>
    Public Class DockSite
        Inherits Panel

        Public Sub New()
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
        End Sub
    End Class

    ''' <summary>The bars a manager looks after: those in its dock sites and those added to it.</summary>
    Public Class Bars
        Implements IEnumerable

        Private ReadOnly m_manager As DotNetBarManager
        Private ReadOnly m_added As New List(Of Bar)

        Friend Sub New(ByVal manager As DotNetBarManager)
            m_manager = manager
        End Sub

        Private Function AllBars() As List(Of Bar)
            Dim result As New List(Of Bar)
            For Each site As DockSite In m_manager.DockSites()
                For Each c As Control In site.Controls
                    If TypeOf c Is Bar AndAlso Not result.Contains(c) Then result.Add(DirectCast(c, Bar))
                Next
            Next
            For Each b As Bar In m_added
                If Not result.Contains(b) Then result.Add(b)
            Next
            Return result
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return AllBars().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Bar
            Get
                Return AllBars()(index)
            End Get
        End Property

        ''' <summary>Docks the bar on the top tool bar site when it is not docked yet.</summary>
        Public Function Add(ByVal bar As Bar) As Integer
            If Not m_added.Contains(bar) Then m_added.Add(bar)
            If bar.Parent Is Nothing Then
                Dim site As DockSite = If(m_manager.ToolbarTopDockSite, m_manager.TopDockSite)
                If site IsNot Nothing Then site.Controls.Add(bar)
            End If
            Return AllBars().IndexOf(bar)
        End Function

        Public Sub Remove(ByVal bar As Bar)
            m_added.Remove(bar)
            If bar.Parent IsNot Nothing AndAlso TypeOf bar.Parent Is DockSite Then bar.Parent.Controls.Remove(bar)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return AllBars().GetEnumerator()
        End Function
    End Class

    ''' <summary>Looks after the bars docked on a form's dock sites.</summary>
    Public Class DotNetBarManager
        Inherits Component

        Private ReadOnly m_bars As Bars

        Public Sub New()
            m_bars = New Bars(Me)
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Bars As Bars
            Get
                Return m_bars
            End Get
        End Property

        Public ReadOnly Property AutoDispatchShortcuts As New ShortcutsCollection
        Public Property Style As eDotNetBarStyle
        Public Property ThemeAware As Boolean
        Public Property LicenseKey As String = ""
        Public Property DefinitionName As String = ""
        Public Property ParentForm As Form
        Public Property TopDockSite As DockSite
        Public Property BottomDockSite As DockSite
        Public Property LeftDockSite As DockSite
        Public Property RightDockSite As DockSite
        Public Property ToolbarTopDockSite As DockSite
        Public Property ToolbarBottomDockSite As DockSite
        Public Property ToolbarLeftDockSite As DockSite
        Public Property ToolbarRightDockSite As DockSite

        Friend Iterator Function DockSites() As IEnumerable(Of DockSite)
            For Each site As DockSite In New DockSite() {ToolbarTopDockSite, TopDockSite, ToolbarLeftDockSite, LeftDockSite, _
                                                         ToolbarRightDockSite, RightDockSite, ToolbarBottomDockSite, BottomDockSite}
                If site IsNot Nothing Then Yield site
            Next
        End Function
    End Class

End Namespace
