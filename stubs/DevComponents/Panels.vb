' Stands in for DevComponents DotNetBar (DevComponents.DotNetBar2.dll): ButtonX, PanelEx, the
' ExplorerBar with its groups, the NavigationPane with its panels, the ribbon client panel and balloons.
Namespace DevComponents.DotNetBar

    ''' <summary>A push button; with sub items it pops them up as a menu.</summary>
    Public Class ButtonX
        Inherits Button

        Private Shared ReadOnly s_toolTip As New ToolTip()
        Private ReadOnly m_subItems As New SubItemsCollection(Nothing)
        Private m_tooltip As String = ""
        Private m_imagePosition As eImagePosition
        ' One pop-up per button: moved into a new menu each click, the items showed blank from the second.
        Private m_menu As ContextMenuStrip

        ''' <summary>
        ''' ColorTable, Style, ThemeAware, ImageTextSpacing and ImageFixedSize are only stored in
        ''' this stub and change nothing on screen, unlike DotNetBar, which draws the button from
        ''' them.
        ''' </summary>
        Public Property ColorTable As eButtonColor
        Public Property Style As eDotNetBarStyle
        Public Property ThemeAware As Boolean
        Public Property ImageTextSpacing As Integer
        Public Property ImageFixedSize As Size
        ''' <summary>
        ''' SplitButton is only stored: in this stub any click raises Click and then opens the sub
        ''' items, unlike DotNetBar, where a split button opens them only from its arrow part.
        ''' </summary>
        Public Property SplitButton As Boolean
        Public Property ShowSubItems As Boolean = True

        Public ReadOnly Property SubItems As SubItemsCollection
            Get
                Return m_subItems
            End Get
        End Property

        Public Property Tooltip As String
            Get
                Return m_tooltip
            End Get
            Set(ByVal value As String)
                m_tooltip = If(value, "")
                s_toolTip.SetToolTip(Me, m_tooltip)
            End Set
        End Property

        Public Property ImagePosition As eImagePosition
            Get
                Return m_imagePosition
            End Get
            Set(ByVal value As eImagePosition)
                m_imagePosition = value
                Select Case value
                    Case eImagePosition.Top : TextImageRelation = TextImageRelation.ImageAboveText
                    Case eImagePosition.Bottom : TextImageRelation = TextImageRelation.TextAboveImage
                    Case eImagePosition.Right : TextImageRelation = TextImageRelation.TextBeforeImage
                    Case Else : TextImageRelation = TextImageRelation.ImageBeforeText
                End Select
            End Set
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            If m_subItems.Count > 0 AndAlso ShowSubItems Then
                If m_menu Is Nothing Then m_menu = New ContextMenuStrip()
                m_subItems.FillToolStrip(m_menu.Items)
                m_menu.Show(Me, New Point(0, Height))
            End If
        End Sub
    End Class

    ''' <summary>A panel that also shows its Text.</summary>
    Public Class PanelEx
        Inherits Panel

        Public ReadOnly Property Style As New ItemStyle

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Of Style this stub reads only Alignment, and any value but Center draws the text
        ''' left-aligned with an ellipsis; DotNetBar's PanelEx also paints the Style colours,
        ''' gradient and border, and right-aligns text for Far.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis
            If Style.Alignment = StringAlignment.Center Then flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, flags)
        End Sub
    End Class

    ''' <summary>A group of link items in an ExplorerBar; clicking its title folds it.</summary>
    Public Class ExplorerBarGroupItem
        Inherits BaseItem

        Private m_expanded As Boolean = True

        Public ReadOnly Property BackStyle As New ElementStyle
        Public ReadOnly Property TitleStyle As New ElementStyle
        Public ReadOnly Property TitleHotStyle As New ElementStyle
        Public Property Cursor As Cursor
        Public Property StockStyle As eExplorerBarStockStyle
        Public Property WordWrapSubItems As Boolean
        Public Property ExpandBorderColor As Color
        Public Property ExpandForeColor As Color
        Public Property ExpandHotBorderColor As Color
        Public Property ExpandHotForeColor As Color
        Public Property ExpandButtonVisible As Boolean = True

        Public Property Expanded As Boolean
            Get
                Return m_expanded
            End Get
            Set(ByVal value As Boolean)
                m_expanded = value
                ItemsChanged()
            End Set
        End Property

        ''' <summary>
        ''' The title is a bold label in the default font, so TitleStyle, TitleHotStyle and the
        ''' Expand colours have no effect in this stub, unlike DotNetBar, which draws the group
        ''' title from them.
        ''' </summary>
        Protected Overrides Function CreateToolStripItem() As ToolStripItem
            Dim title As New ToolStripLabel()
            title.Font = New Font(Control.DefaultFont, FontStyle.Bold)
            AddHandler title.Click, Sub(s, e) Expanded = Not Expanded
            Return title
        End Function

        Protected Overrides Sub ItemsChanged()
            If ParentCollection IsNot Nothing Then ParentCollection.Changed()
        End Sub
    End Class

    ''' <summary>A side bar of groups, each a title followed by its items, stacked in a ToolStrip.</summary>
    Public Class ExplorerBar
        Inherits Panel
        Implements ISupportInitialize, IItemContainer

        Private ReadOnly m_groups As SubItemsCollection
        Private ReadOnly m_strip As New ToolStrip()

        Public Event ItemClick As EventHandler

        Public Sub New()
            m_groups = New SubItemsCollection(Me)
            AutoScroll = True
            m_strip.Dock = DockStyle.Fill
            m_strip.GripStyle = ToolStripGripStyle.Hidden
            m_strip.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
            m_strip.CanOverflow = False
            AddHandler m_strip.ItemClicked, AddressOf OnStripItemClicked
            Controls.Add(m_strip)
        End Sub

        Public ReadOnly Property Groups As SubItemsCollection
            Get
                Return m_groups
            End Get
        End Property

        Public ReadOnly Property BackStyle As New ElementStyle
        Public Property GroupImages As ImageList
        Public Property Images As ImageList
        Public Property StockStyle As eExplorerBarStockStyle
        Public Property ThemeAware As Boolean

        ''' <summary>Lays the titles and the items of the expanded groups out again.</summary>
        Public Sub RecalcLayout()
            m_strip.SuspendLayout()
            m_strip.Items.Clear()
            For Each g As BaseItem In m_groups
                RemoveHandler g.VisibleChanged, AddressOf OnGroupVisibleChanged
                AddHandler g.VisibleChanged, AddressOf OnGroupVisibleChanged
                If Not g.Visible Then Continue For
                If m_strip.Items.Count > 0 Then m_strip.Items.Add(New ToolStripSeparator())
                m_strip.Items.Add(g.ToolStripItem)
                Dim group As ExplorerBarGroupItem = TryCast(g, ExplorerBarGroupItem)
                If group IsNot Nothing AndAlso Not group.Expanded Then Continue For
                For Each i As BaseItem In g.SubItems
                    m_strip.Items.Add(i.ToolStripItem)
                Next
            Next
            m_strip.ResumeLayout()
        End Sub

        Private Sub OnGroupVisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
            RecalcLayout()
        End Sub

        Private Sub OnStripItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs)
            Dim item As BaseItem = TryCast(e.ClickedItem.Tag, BaseItem)
            If item IsNot Nothing AndAlso Not TypeOf item Is ExplorerBarGroupItem Then RaiseEvent ItemClick(item, EventArgs.Empty)
        End Sub

        Private Sub ItemsChanged() Implements IItemContainer.ItemsChanged
            RecalcLayout()
        End Sub

        Private Sub ItemChecked(ByVal item As BaseItem) Implements IItemContainer.ItemChecked
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RecalcLayout()
        End Sub
    End Class

    ''' <summary>The page a NavigationPane shows for one of its buttons.</summary>
    Public Class NavigationPanePanel
        Inherits Panel

        Public Property ParentItem As BaseItem
        Public ReadOnly Property Style As New ItemStyle
        Public ReadOnly Property StyleMouseDown As New ItemStyle
        Public ReadOnly Property StyleMouseOver As New ItemStyle
    End Class

    ''' <summary>The button bar at the foot of a NavigationPane.</summary>
    Public Class NavigationBar
        Inherits ToolStrip

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
            GripStyle = ToolStripGripStyle.Hidden
            LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
            CanOverflow = False
            AutoSize = True
        End Sub

        ''' <summary>Shows one more of the hidden buttons; every button here is already shown.</summary>
        Public Sub ShowMoreButtons()
            PerformLayout()
        End Sub
    End Class

    ''' <summary>Buttons at the foot that each bring up their panel above, with a title at the top.</summary>
    Public Class NavigationPane
        Inherits Panel
        Implements IItemContainer

        Private ReadOnly m_items As SubItemsCollection
        Private ReadOnly m_bar As New NavigationBar()
        Private ReadOnly m_title As New PanelEx()

        Public Event ItemClick As EventHandler

        Public Sub New()
            m_items = New SubItemsCollection(Me)
            m_title.Dock = DockStyle.Top
            m_title.Height = 24
            m_title.Font = New Font(Control.DefaultFont, FontStyle.Bold)
            m_bar.Dock = DockStyle.Bottom
            Controls.Add(m_title)
            Controls.Add(m_bar)
        End Sub

        Public ReadOnly Property Items As SubItemsCollection
            Get
                Return m_items
            End Get
        End Property

        Public ReadOnly Property TitlePanel As PanelEx
            Get
                Return m_title
            End Get
        End Property

        Public ReadOnly Property NavigationBar As NavigationBar
            Get
                Return m_bar
            End Get
        End Property

        Public Property ConfigureAddRemoveVisible As Boolean
        Public Property ConfigureShowHideVisible As Boolean
        Public Property ItemPaddingBottom As Integer
        Public Property ItemPaddingTop As Integer
        Public Property NavigationBarHeight As Integer

        ''' <summary>The panel of the checked button.</summary>
        Public ReadOnly Property SelectedPanel As NavigationPanePanel
            Get
                Dim checkedItem As ButtonItem = CheckedButton()
                For Each c As Control In Controls
                    Dim p As NavigationPanePanel = TryCast(c, NavigationPanePanel)
                    If p IsNot Nothing AndAlso (checkedItem Is Nothing OrElse p.ParentItem Is checkedItem) Then Return p
                Next
                Return Nothing
            End Get
        End Property

        Private Function CheckedButton() As ButtonItem
            For Each i As BaseItem In m_items
                Dim b As ButtonItem = TryCast(i, ButtonItem)
                If b IsNot Nothing AndAlso b.Checked AndAlso b.Visible Then Return b
            Next
            Return Nothing
        End Function

        Public Sub RecalcLayout()
            m_items.FillToolStrip(m_bar.Items)
            ShowSelectedPanel()
        End Sub

        Private Sub ShowSelectedPanel()
            Dim selected As NavigationPanePanel = SelectedPanel
            For Each c As Control In Controls
                If TypeOf c Is NavigationPanePanel Then c.Visible = c Is selected
            Next
            Dim b As ButtonItem = CheckedButton()
            m_title.Text = If(b Is Nothing, "", b.Text)
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' A filling panel has to be first in the z-order so that it docks after the title and the bar.
            If TypeOf e.Control Is NavigationPanePanel Then
                Controls.SetChildIndex(e.Control, 0)
                ShowSelectedPanel()
            End If
        End Sub

        Private Sub ItemsChanged() Implements IItemContainer.ItemsChanged
            For Each i As BaseItem In m_items
                RemoveHandler i.Click, AddressOf OnButtonClick
                AddHandler i.Click, AddressOf OnButtonClick
            Next
            RecalcLayout()
        End Sub

        Private Sub ItemChecked(ByVal item As BaseItem) Implements IItemContainer.ItemChecked
            ShowSelectedPanel()
        End Sub

        Private Sub OnButtonClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent ItemClick(sender, e)
        End Sub

        ''' <summary>Writes the buttons' order and visibility.</summary>
        Public Sub SaveLayout(ByVal fileName As String)
            Dim doc As New Xml.XmlDocument()
            Dim root As Xml.XmlElement = doc.CreateElement("navigationpane")
            Dim bar As Xml.XmlElement = doc.CreateElement("navigationbar")
            doc.AppendChild(root)
            root.AppendChild(bar)
            For Each i As BaseItem In m_items
                Dim el As Xml.XmlElement = doc.CreateElement("item")
                el.SetAttribute("name", i.Name)
                el.SetAttribute("visible", i.Visible.ToString())
                bar.AppendChild(el)
            Next
            doc.Save(fileName)
        End Sub

        ''' <summary>Puts the buttons back in the order and visibility SaveLayout wrote.</summary>
        Public Sub LoadLayout(ByVal fileName As String)
            Dim doc As New Xml.XmlDocument()
            doc.Load(fileName)
            Dim index As Integer = 0
            For Each el As Xml.XmlElement In doc.GetElementsByTagName("item")
                For Each i As BaseItem In m_items
                    If i.Name = el.GetAttribute("name") Then
                        m_items.Add(i, index)
                        i.Visible = Boolean.Parse(el.GetAttribute("visible"))
                        index += 1
                        Exit For
                    End If
                Next
            Next
            RecalcLayout()
        End Sub
    End Class

    ''' <summary>A small window with a caption and a message shown next to a control.</summary>
    Public Class Balloon
        Inherits Form

        Private ReadOnly m_caption As New Label()
        Private ReadOnly m_text As New Label()
        Private ReadOnly m_timer As New Timer()
        Private m_captionIcon As Icon

        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            m_caption.Dock = DockStyle.Top
            m_caption.Font = New Font(Control.DefaultFont, FontStyle.Bold)
            m_caption.ImageAlign = ContentAlignment.MiddleLeft
            m_caption.TextAlign = ContentAlignment.MiddleRight
            m_text.Dock = DockStyle.Fill
            Controls.Add(m_text)
            Controls.Add(m_caption)
            AddHandler m_timer.Tick, Sub(s, e)
                                         m_timer.Stop()
                                         Close()
                                     End Sub
        End Sub

        ''' <summary>
        ''' Style and AlertAnimation are only stored, so in this stub an Alert balloon looks like
        ''' any other and never animates, unlike DotNetBar, which draws the alert style and animates
        ''' it.
        ''' </summary>
        Public Property Style As eBallonStyle
        Public Property AlertAnimation As eAlertAnimation
        Public Property AutoClose As Boolean
        Public Property AutoCloseTimeOut As Integer

        Public Property CaptionText As String
            Get
                Return m_caption.Text
            End Get
            Set(ByVal value As String)
                m_caption.Text = value
                MyBase.Text = value
            End Set
        End Property

        Public Property CaptionIcon As Icon
            Get
                Return m_captionIcon
            End Get
            Set(ByVal value As Icon)
                m_captionIcon = value
                m_caption.Image = If(value Is Nothing, Nothing, value.ToBitmap())
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                ' Form's constructor reads Text before this class's fields are made.
                If m_text Is Nothing Then Return ""
                Return m_text.Text
            End Get
            Set(ByVal value As String)
                m_text.Text = value
            End Set
        End Property

        ''' <summary>Sizes the window to its caption and text.</summary>
        Public Sub AutoResize()
            Dim textSize As Size = TextRenderer.MeasureText(m_text.Text, m_text.Font)
            Dim captionSize As Size = TextRenderer.MeasureText(m_caption.Text, m_caption.Font)
            m_caption.Height = captionSize.Height + 8
            ClientSize = New Size(Math.Max(textSize.Width, captionSize.Width + 24) + 16, textSize.Height + m_caption.Height + 16)
        End Sub

        ''' <summary>Shows the balloon under the control.</summary>
        Public Shadows Sub Show(ByVal referenceControl As Control, ByVal balloonFocus As Boolean)
            If referenceControl IsNot Nothing Then Location = referenceControl.PointToScreen(New Point(0, referenceControl.Height))
            MyBase.Show()
            If balloonFocus Then Activate() Else If Owner IsNot Nothing Then Owner.Activate()
            If AutoClose AndAlso AutoCloseTimeOut > 0 Then
                m_timer.Interval = AutoCloseTimeOut * 1000
                m_timer.Start()
            End If
        End Sub
    End Class

    ''' <summary>Balloon tool tips with a caption, one per control.</summary>
    Public Class BalloonTip
        Inherits Component

        Private ReadOnly m_tip As New ToolTip()
        Private ReadOnly m_captions As New Dictionary(Of Control, String)
        Private ReadOnly m_texts As New Dictionary(Of Control, String)

        Public Sub New()
            m_tip.IsBalloon = True
            AddHandler m_tip.Popup, Sub(s, e)
                                        Dim caption As String = Nothing
                                        If e.AssociatedControl IsNot Nothing Then m_captions.TryGetValue(e.AssociatedControl, caption)
                                        m_tip.ToolTipTitle = If(caption, "")
                                    End Sub
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>
        ''' CaptionIcon and ShowBalloonOnFocus are only stored: this stub shows no icon and pops up
        ''' only when the pointer rests on the control, unlike DotNetBar, which can show the balloon
        ''' when the control gets focus.
        ''' </summary>
        Public Property CaptionIcon As Icon
        Public Property ShowBalloonOnFocus As Boolean

        Public Property Enabled As Boolean
            Get
                Return m_tip.Active
            End Get
            Set(ByVal value As Boolean)
                m_tip.Active = value
            End Set
        End Property

        Public Sub SetBalloonCaption(ByVal control As Control, ByVal caption As String)
            m_captions(control) = caption
            Refresh(control)
        End Sub

        Public Sub SetBalloonText(ByVal control As Control, ByVal text As String)
            m_texts(control) = text
            Refresh(control)
        End Sub

        Public Sub RemoveAll()
            m_captions.Clear()
            m_texts.Clear()
            m_tip.RemoveAll()
        End Sub

        Private Sub Refresh(ByVal control As Control)
            Dim text As String = Nothing
            m_texts.TryGetValue(control, text)
            If String.IsNullOrEmpty(text) Then m_captions.TryGetValue(control, text)
            m_tip.SetToolTip(control, text)
        End Sub
    End Class

End Namespace

Namespace DevComponents.DotNetBar.Ribbon

    ''' <summary>The client area of a ribbon form.</summary>
    Public Class RibbonClientPanel
        Inherits Panel

        ''' <summary>
        ''' These styles and CanvasColor are only stored, so this stub paints as a plain Panel,
        ''' unlike DotNetBar, which paints the ribbon client background from them.
        ''' </summary>
        Public ReadOnly Property Style As New DevComponents.DotNetBar.ElementStyle
        Public ReadOnly Property StyleMouseDown As New DevComponents.DotNetBar.ElementStyle
        Public ReadOnly Property StyleMouseOver As New DevComponents.DotNetBar.ElementStyle
        Public Property CanvasColor As Color
    End Class

End Namespace
