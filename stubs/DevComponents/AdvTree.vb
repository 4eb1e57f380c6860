' Stands in for DevComponents DotNetBar (DevComponents.DotNetBar2.dll): the AdvTree tree control.
' AdvTree is a WinForms TreeView; each Node keeps its own data and shows itself through a TreeNode.
Namespace DevComponents.AdvTree

    Public Enum eExpandButtonType
        Rectangle
        Triangle
        Modern
    End Enum

    Public Enum eNodeExpandVisibility
        Auto
        Visible
        Hidden
    End Enum

    Public Class AdvTreeNodeEventArgs
        Inherits EventArgs

        Public Sub New(ByVal node As Node)
            Me.Node = node
        End Sub

        Public ReadOnly Property Node As Node
    End Class

    Public Class AdvTreeNodeCancelEventArgs
        Inherits AdvTreeNodeEventArgs

        Public Sub New(ByVal node As Node)
            MyBase.New(node)
        End Sub

        Public Property Cancel As Boolean
    End Class

    Public Class AdvTreeCellEventArgs
        Inherits EventArgs

        Public Sub New(ByVal cell As Cell)
            Me.Cell = cell
        End Sub

        Public ReadOnly Property Cell As Cell
    End Class

    Public Class MarkupLinkClickEventArgs
        Inherits EventArgs

        Public Sub New(ByVal href As String)
            Me.HRef = href
        End Sub

        Public ReadOnly Property HRef As String
    End Class

    ''' <summary>The width of a column.</summary>
    Public Class ColumnWidth
        Public Property Absolute As Integer = 100
    End Class

    Public Class ColumnHeader
        Inherits Component

        Public Property Name As String = ""
        Public Property Text As String = ""
        Public ReadOnly Property Width As New ColumnWidth
    End Class

    Public Class ColumnHeaderCollection
        Inherits List(Of ColumnHeader)
    End Class

    Public Class ElementStyleCollection
        Inherits List(Of DevComponents.DotNetBar.ElementStyle)
    End Class

    Public Class NodeConnector
        Inherits Component

        Public Property LineColor As Color
    End Class

    ''' <summary>A text cell of a node; the node's own text is its first cell.</summary>
    Public Class Cell
        Private m_text As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String)
            m_text = If(text, "")
        End Sub

        Public Property Name As String = ""

        Public ReadOnly Property Parent As Node
            Get
                Return ParentNode
            End Get
        End Property

        Friend Property ParentNode As Node

        Public Property Text As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = If(value, "")
                If ParentNode IsNot Nothing Then ParentNode.UpdateText()
            End Set
        End Property
    End Class

    ''' <summary>The cells of a node.</summary>
    Public Class CellCollection
        Inherits ObjectModel.Collection(Of Cell)

        Private ReadOnly m_node As Node

        Friend Sub New(ByVal node As Node)
            m_node = node
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Cell)
            MyBase.InsertItem(index, item)
            item.ParentNode = m_node
            m_node.UpdateText()
        End Sub
    End Class

    ''' <summary>A tree node: its text and extra cells, check box, image, tag and child nodes.</summary>
    Public Class Node
        Inherits Component

        ''' <summary>
        ''' The WinForms TreeView draws this node through this TreeNode, whose Tag points back to
        ''' the node; the real AdvTree paints its nodes itself and has no TreeNode behind them.
        ''' </summary>
        Friend ReadOnly TreeNode As New TreeNode()
        Private ReadOnly m_nodes As NodeCollection
        Private ReadOnly m_cells As CellCollection
        Private m_checked As Boolean
        Private m_checkBoxVisible As Boolean
        Private m_expandVisibility As eNodeExpandVisibility
        Private m_style As DevComponents.DotNetBar.ElementStyle
        Private m_image As Image
        Private m_imageExpanded As Image
        Private m_visible As Boolean = True
        Private m_placeholder As TreeNode

        Public Event MarkupLinkClick As EventHandler(Of MarkupLinkClickEventArgs)

        Public Sub New()
            TreeNode.Tag = Me
            m_nodes = New NodeCollection(Me, Nothing)
            m_cells = New CellCollection(Me)
            m_cells.Add(New Cell())
        End Sub

        Friend Property ParentCollection As NodeCollection

        Public Property Tag As Object
        Public Property FullRowBackground As Boolean
        Public Property CheckBoxStyle As DevComponents.DotNetBar.eCheckBoxStyle
        Public Property CheckBoxThreeState As Boolean
        Public ReadOnly Property NodesColumns As New ColumnHeaderCollection

        Public ReadOnly Property HasColumns As Boolean
            Get
                Return NodesColumns.Count > 0
            End Get
        End Property

        Public Property Name As String
            Get
                Return TreeNode.Name
            End Get
            Set(ByVal value As String)
                TreeNode.Name = value
            End Set
        End Property

        Public Property Text As String
            Get
                Return m_cells(0).Text
            End Get
            Set(ByVal value As String)
                m_cells(0).Text = value
            End Set
        End Property

        Public ReadOnly Property Cells As CellCollection
            Get
                Return m_cells
            End Get
        End Property

        Public ReadOnly Property Nodes As NodeCollection
            Get
                Return m_nodes
            End Get
        End Property

        Public ReadOnly Property Parent As Node
            Get
                If ParentCollection Is Nothing Then Return Nothing
                Return ParentCollection.ParentNode
            End Get
        End Property

        Public ReadOnly Property TreeControl As AdvTree
            Get
                If ParentCollection Is Nothing Then Return Nothing
                Return ParentCollection.Tree
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                If ParentCollection Is Nothing Then Return -1
                Return ParentCollection.IndexOf(Me)
            End Get
        End Property

        Public ReadOnly Property FullPath As String
            Get
                Dim tree As AdvTree = TreeControl
                Dim separator As String = If(tree Is Nothing, "\", tree.PathSeparator)
                If Parent Is Nothing Then Return Text
                Return Parent.FullPath & separator & Text
            End Get
        End Property

        Public ReadOnly Property Expanded As Boolean
            Get
                Return TreeNode.IsExpanded
            End Get
        End Property

        Public Property Checked As Boolean
            Get
                Return m_checked
            End Get
            Set(ByVal value As Boolean)
                m_checked = value
                If TreeNode.Checked <> value Then TreeNode.Checked = value
            End Set
        End Property

        Friend Sub SyncChecked()
            m_checked = TreeNode.Checked
        End Sub

        Public Property CheckBoxVisible As Boolean
            Get
                Return m_checkBoxVisible
            End Get
            Set(ByVal value As Boolean)
                m_checkBoxVisible = value
                If value AndAlso TreeControl IsNot Nothing Then TreeControl.CheckBoxes = True
            End Set
        End Property

        Public Property ExpandVisibility As eNodeExpandVisibility
            Get
                Return m_expandVisibility
            End Get
            Set(ByVal value As eNodeExpandVisibility)
                m_expandVisibility = value
                UpdatePlaceholder()
            End Set
        End Property

        ''' <summary>A node shown with an expand button but no children yet holds an empty stand-in child.</summary>
        Friend Sub UpdatePlaceholder()
            ' A TreeView draws an expand button only for a node that has children, whereas AdvTree
            ' draws it from ExpandVisibility alone; the empty child is taken out again once real
            ' children are inserted or the setting changes.
            Dim wanted As Boolean = m_expandVisibility = eNodeExpandVisibility.Visible AndAlso m_nodes.Count = 0
            If wanted AndAlso m_placeholder Is Nothing Then
                m_placeholder = New TreeNode()
                TreeNode.Nodes.Add(m_placeholder)
            ElseIf Not wanted AndAlso m_placeholder IsNot Nothing Then
                AdvTree.RemoveFromTree(m_placeholder)
                m_placeholder = Nothing
            End If
        End Sub

        Friend Sub RemovePlaceholder()
            If m_placeholder IsNot Nothing Then
                AdvTree.RemoveFromTree(m_placeholder)
                m_placeholder = Nothing
            End If
        End Sub

        Public Property Style As DevComponents.DotNetBar.ElementStyle
            Get
                Return m_style
            End Get
            Set(ByVal value As DevComponents.DotNetBar.ElementStyle)
                ' Only BackColor and TextColor reach the TreeNode; AdvTree paints the whole
                ' ElementStyle, borders and gradients included.
                m_style = value
                If value Is Nothing Then
                    TreeNode.BackColor = Color.Empty
                    TreeNode.ForeColor = Color.Empty
                Else
                    TreeNode.BackColor = value.BackColor
                    TreeNode.ForeColor = value.TextColor
                End If
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(ByVal value As Boolean)
                If m_visible = value Then Return
                m_visible = value
                If ParentCollection IsNot Nothing Then ParentCollection.Rebuild()
            End Set
        End Property

        Public Property ImageIndex As Integer
            Get
                Return TreeNode.ImageIndex
            End Get
            Set(ByVal value As Integer)
                TreeNode.ImageIndex = value
                TreeNode.SelectedImageIndex = value
            End Set
        End Property

        Public Property ImageExpandedIndex As Integer = -1

        Public Property Image As Image
            Get
                Return m_image
            End Get
            Set(ByVal value As Image)
                m_image = value
                UpdateImage()
            End Set
        End Property

        Public Property ImageExpanded As Image
            Get
                Return m_imageExpanded
            End Get
            Set(ByVal value As Image)
                m_imageExpanded = value
                UpdateImage()
            End Set
        End Property

        ''' <summary>Shows Image, or ImageExpanded while expanded, through the tree's own image list.</summary>
        Friend Sub UpdateImage()
            Dim tree As AdvTree = TreeControl
            If tree Is Nothing Then Return
            If m_image IsNot Nothing OrElse m_imageExpanded IsNot Nothing Then
                Dim img As Image = If(Expanded AndAlso m_imageExpanded IsNot Nothing, m_imageExpanded, m_image)
                ' When the designer has set an ImageList, ImageKeyFor gives Nothing and Image and
                ' ImageExpanded are not shown here, while AdvTree draws them in any case; images
                ' also pass through a 16 by 16 ImageList, which scales larger ones down.
                Dim key As String = tree.ImageKeyFor(img)
                If key IsNot Nothing Then
                    TreeNode.ImageKey = key
                    TreeNode.SelectedImageKey = key
                End If
            ElseIf ImageExpandedIndex >= 0 AndAlso Expanded Then
                TreeNode.ImageIndex = ImageExpandedIndex
                TreeNode.SelectedImageIndex = ImageExpandedIndex
            End If
        End Sub

        ''' <summary>The TreeNode shows the node's text followed by its other cells.</summary>
        Friend Sub UpdateText()
            ' AdvTree lays the cells out in columns and renders their markup; here tags are
            ' stripped and the cells are joined by four spaces, with empty cells after the first
            ' left out, so cells "<b>Disk</b>", "" and "42 GB" give "Disk    42 GB".
            Dim parts As New List(Of String)
            For Each c As Cell In m_cells
                Dim plain As String = Global.System.Text.RegularExpressions.Regex.Replace(c.Text, "<[^>]+>", "")
                If plain <> "" OrElse parts.Count = 0 Then parts.Add(plain)
            Next
            TreeNode.Text = String.Join("    ", parts)
        End Sub

        Friend Sub AttachedTo(ByVal tree As AdvTree)
            If tree Is Nothing Then Return
            If m_checkBoxVisible Then tree.CheckBoxes = True
            If TreeNode.Checked <> m_checked Then TreeNode.Checked = m_checked
            UpdateImage()
            For Each child As Node In m_nodes
                child.AttachedTo(tree)
            Next
        End Sub

        ''' <summary>Offers the links written in the node's cells; the one picked raises MarkupLinkClick.</summary>
        Friend Sub ClickLink(ByVal tree As AdvTree, ByVal location As Point)
            ' AdvTree raises MarkupLinkClick when the link text itself is clicked; here a double
            ' click on the node opens a menu with one item per link, captioned by the link's inner
            ' text, and the event's sender is the cell that holds the link.
            Dim menu As New ContextMenuStrip()
            For Each c As Cell In m_cells
                Dim cell As Cell = c
                For Each m As Global.System.Text.RegularExpressions.Match In Global.System.Text.RegularExpressions.Regex.Matches(c.Text, "<a href=""([^""]*)"">(.*?)</a>")
                    Dim href As String = m.Groups(1).Value
                    AddHandler menu.Items.Add(m.Groups(2).Value).Click, Sub(s, e) RaiseEvent MarkupLinkClick(cell, New MarkupLinkClickEventArgs(href))
                Next
            Next
            If menu.Items.Count > 0 Then menu.Show(tree, location)
        End Sub

        Public Sub Expand()
            TreeNode.Expand()
        End Sub

        Public Sub ExpandAll()
            TreeNode.ExpandAll()
        End Sub

        Public Sub EnsureVisible()
            TreeNode.EnsureVisible()
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>The child nodes of a node or the top nodes of a tree.</summary>
    Public Class NodeCollection
        Implements IEnumerable

        Private ReadOnly m_nodes As New List(Of Node)
        Private ReadOnly m_parent As Node
        Private ReadOnly m_tree As AdvTree

        Friend Sub New(ByVal parent As Node, ByVal tree As AdvTree)
            m_parent = parent
            m_tree = tree
        End Sub

        Public ReadOnly Property ParentNode As Node
            Get
                Return m_parent
            End Get
        End Property

        Friend ReadOnly Property Tree As AdvTree
            Get
                If m_tree IsNot Nothing Then Return m_tree
                If m_parent IsNot Nothing Then Return m_parent.TreeControl
                Return Nothing
            End Get
        End Property

        Private ReadOnly Property TreeNodes As TreeNodeCollection
            Get
                If m_parent IsNot Nothing Then Return m_parent.TreeNode.Nodes
                Return m_tree.BaseNodes
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Node
            Get
                Return m_nodes(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_nodes.Count
            End Get
        End Property

        Public Function Add(ByVal node As Node) As Integer
            Insert(m_nodes.Count, node)
            Return m_nodes.Count - 1
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal node As Node)
            If node.ParentCollection IsNot Nothing Then node.ParentCollection.Remove(node)
            m_nodes.Insert(index, node)
            node.ParentCollection = Me
            If m_parent IsNot Nothing Then m_parent.RemovePlaceholder()
            If node.Visible Then
                Dim visibleIndex As Integer = 0
                For i As Integer = 0 To index - 1
                    If m_nodes(i).Visible Then visibleIndex += 1
                Next
                TreeNodes.Insert(visibleIndex, node.TreeNode)
            End If
            node.AttachedTo(Tree)
        End Sub

        Public Sub Remove(ByVal node As Node)
            If Not m_nodes.Remove(node) Then Return
            AdvTree.RemoveFromTree(node.TreeNode)
            node.ParentCollection = Nothing
            If m_parent IsNot Nothing Then m_parent.UpdatePlaceholder()
        End Sub

        Public Sub RemoveAt(ByVal index As Integer)
            Remove(m_nodes(index))
        End Sub

        Public Sub Clear()
            For Each n As Node In m_nodes.ToArray()
                AdvTree.RemoveFromTree(n.TreeNode)
                n.ParentCollection = Nothing
            Next
            m_nodes.Clear()
            If m_parent IsNot Nothing Then m_parent.UpdatePlaceholder()
        End Sub

        Public Function IndexOf(ByVal node As Node) As Integer
            Return m_nodes.IndexOf(node)
        End Function

        Public Function Contains(ByVal node As Node) As Boolean
            Return m_nodes.Contains(node)
        End Function

        ''' <summary>The nodes with the given name, here or also further down.</summary>
        Public Function Find(ByVal name As String, ByVal searchAllChildren As Boolean) As Node()
            Dim found As New List(Of Node)
            For Each n As Node In m_nodes
                If String.Equals(n.Name, name, StringComparison.OrdinalIgnoreCase) Then found.Add(n)
                If searchAllChildren Then found.AddRange(n.Nodes.Find(name, True))
            Next
            Return found.ToArray()
        End Function

        ''' <summary>Shows exactly the visible nodes, in order.</summary>
        Friend Sub Rebuild()
            Dim target As TreeNodeCollection = TreeNodes
            For Each n As Node In m_nodes
                AdvTree.RemoveFromTree(n.TreeNode)
            Next
            For Each n As Node In m_nodes
                If n.Visible Then target.Add(n.TreeNode)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_nodes.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>A tree of nodes with check boxes, images, lazy loading on expand, selection and drag and drop.</summary>
    Public Class AdvTree
        Inherits TreeView
        Implements ISupportInitialize

        Private ReadOnly m_nodes As NodeCollection
        Private m_ownImages As ImageList

        Public Shadows Event BeforeExpand As EventHandler(Of AdvTreeNodeCancelEventArgs)
        Public Event AfterNodeSelect As EventHandler(Of AdvTreeNodeEventArgs)
        Public Shadows Event AfterCheck As EventHandler(Of AdvTreeCellEventArgs)

        Public Sub New()
            m_nodes = New NodeCollection(Nothing, Me)
            HideSelection = False
        End Sub

        Public Shadows ReadOnly Property Nodes As NodeCollection
            Get
                Return m_nodes
            End Get
        End Property

        Friend ReadOnly Property BaseNodes As TreeNodeCollection
            Get
                Return MyBase.Nodes
            End Get
        End Property

        ''' <summary>
        ''' Columns, Styles, BackgroundStyle, NodeStyle, the expand-button settings and SuspendPaint
        ''' are only stored and change nothing on screen, where AdvTree uses them to draw columns,
        ''' styles and expand buttons and to hold back painting.
        ''' </summary>
        Public ReadOnly Property Columns As New ColumnHeaderCollection
        Public ReadOnly Property Styles As New ElementStyleCollection
        Public ReadOnly Property BackgroundStyle As New DevComponents.DotNetBar.ElementStyle
        Public Property NodeStyle As DevComponents.DotNetBar.ElementStyle
        Public Property ExpandButtonType As eExpandButtonType
        Public Property ExpandWidth As Integer
        Public Property LicenseKey As String = ""
        Public Property SuspendPaint As Boolean
        ' Drag and drop on the tree: it takes drops (the program starts the drag itself).
        Public Property DragDropEnabled As Boolean
            Get
                Return AllowDrop
            End Get
            Set(ByVal value As Boolean)
                AllowDrop = value
            End Set
        End Property
        ''' <summary>
        ''' The copy, multi-drag, multi-select, per-cell selection and grid-line settings are only
        ''' stored; the TreeView here selects one node at a time.
        ''' </summary>
        Public Property DragDropNodeCopyEnabled As Boolean
        Public Property MultiNodeDragCountVisible As Boolean
        Public Property MultiNodeDragDropAllowed As Boolean
        Public Property MultiSelect As Boolean
        Public Property SelectionPerCell As Boolean
        Public Property GridColumnLines As Boolean

        Public Shadows Property SelectedNode As Node
            Get
                If MyBase.SelectedNode Is Nothing Then Return Nothing
                Return TryCast(MyBase.SelectedNode.Tag, Node)
            End Get
            Set(ByVal value As Node)
                MyBase.SelectedNode = If(value Is Nothing, Nothing, value.TreeNode)
            End Set
        End Property

        Public Shadows Function GetNodeAt(ByVal x As Integer, ByVal y As Integer) As Node
            Dim tn As TreeNode = MyBase.GetNodeAt(x, y)
            If tn Is Nothing Then Return Nothing
            Return TryCast(tn.Tag, Node)
        End Function

        Public Shadows Function GetNodeAt(ByVal pt As Point) As Node
            Return GetNodeAt(pt.X, pt.Y)
        End Function

        ''' <summary>The key of an image in the tree's own image list, or Nothing when the designer gave it a list.</summary>
        Friend Function ImageKeyFor(ByVal img As Image) As String
            If img Is Nothing Then Return Nothing
            If ImageList Is Nothing Then
                m_ownImages = New ImageList()
                m_ownImages.ColorDepth = ColorDepth.Depth32Bit
                m_ownImages.ImageSize = New Size(16, 16)
                ImageList = m_ownImages
            End If
            If ImageList IsNot m_ownImages Then Return Nothing
            Dim key As String = "i" & Runtime.CompilerServices.RuntimeHelpers.GetHashCode(img).ToString()
            If Not m_ownImages.Images.ContainsKey(key) Then m_ownImages.Images.Add(key, img)
            Return key
        End Function

        Protected Overrides Sub OnBeforeExpand(ByVal e As TreeViewCancelEventArgs)
            Dim n As Node = TryCast(e.Node.Tag, Node)
            If n IsNot Nothing Then
                Dim args As New AdvTreeNodeCancelEventArgs(n)
                RaiseEvent BeforeExpand(Me, args)
                e.Cancel = args.Cancel
                ' A node whose handler added no children loses its stand-in child, so nothing empty opens.
                If n.Nodes.Count = 0 Then n.RemovePlaceholder()
            End If
            MyBase.OnBeforeExpand(e)
        End Sub

        Protected Overrides Sub OnAfterExpand(ByVal e As TreeViewEventArgs)
            Dim n As Node = TryCast(e.Node.Tag, Node)
            If n IsNot Nothing Then n.UpdateImage()
            MyBase.OnAfterExpand(e)
        End Sub

        Protected Overrides Sub OnAfterCollapse(ByVal e As TreeViewEventArgs)
            Dim n As Node = TryCast(e.Node.Tag, Node)
            If n IsNot Nothing Then
                n.UpdateImage()
                If n.ImageExpandedIndex >= 0 AndAlso n.Image Is Nothing Then n.ImageIndex = n.ImageIndex
            End If
            MyBase.OnAfterCollapse(e)
        End Sub

        Protected Overrides Sub OnAfterSelect(ByVal e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            Dim n As Node = TryCast(e.Node.Tag, Node)
            RaiseEvent AfterNodeSelect(Me, New AdvTreeNodeEventArgs(n))
        End Sub

        Protected Overrides Sub OnAfterCheck(ByVal e As TreeViewEventArgs)
            MyBase.OnAfterCheck(e)
            Dim n As Node = TryCast(e.Node.Tag, Node)
            If n Is Nothing Then Return
            n.SyncChecked()
            ' AdvTree passes the cell whose check box changed; a node here has a single check box,
            ' so the first cell is passed.
            RaiseEvent AfterCheck(Me, New AdvTreeCellEventArgs(n.Cells(0)))
        End Sub

        Protected Overrides Sub OnNodeMouseDoubleClick(ByVal e As TreeNodeMouseClickEventArgs)
            MyBase.OnNodeMouseDoubleClick(e)
            Dim n As Node = TryCast(e.Node.Tag, Node)
            If n IsNot Nothing Then n.ClickLink(Me, e.Location)
        End Sub

        ''' <summary>
        ''' Takes a TreeNode out of its tree. Mono's TreeView renumbers its rows from the row before the one taken
        ''' out even when that row lies folded inside a collapsed node, so the rows after it took the places of rows
        ''' above and were drawn on top of them; between BeginUpdate and EndUpdate it skips that and renumbers the whole
        ''' tree once, when a shown row went.
        ''' </summary>
        Friend Shared Sub RemoveFromTree(ByVal tn As TreeNode)
            Dim view As TreeView = tn.TreeView
            If view IsNot Nothing Then view.BeginUpdate()
            tn.Remove()
            If view IsNot Nothing Then view.EndUpdate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
