' Builds the action menus for the explorer tree and list from the PopupMenuItemCollection of
' whichever explorer object the right-clicked tree node or the selected list items resolve to. It
' builds them once as ribbon buttons in rbgTask and once as DotNetBar context-menu items. Both
' builders store their result in the shared m_explorer field. Each builder also attaches the
' selected node IDs and that explorer to every shown PopupMenuItem and puts it in the button Tag,
' so click handlers can run it later and then clear the filter cache and call refreshCurrentViews.
' The rest of the file loads and saves ribbon, margin, GPS and colour settings, keeps the
' minimize-ribbon button in step with the ribbon, and builds the lab label menu from active labs.
Option Strict Off
Imports System.Reflection
Imports SoilMate.Linq
Imports SoilMate.Data
Partial Public Class form_MainRibbon_old
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Explorer tree whose node Tags hold ExplorerNode objects; NodeHasChildren and
    ''' menu_Explore_Click search the children of its selected node.
    ''' </summary>
    Private WithEvents tree_explorer As DevComponents.AdvTree.AdvTree

    ''' <summary>
    ''' Rebuilds the rbgTask ribbon group: filtered PopupMenuItem buttons for the resolved explorer,
    ''' then Refresh, then Explore for a single list item that has children.
    ''' </summary>
    Private Sub populateMenu(ByVal source As MenuSources)
        Try
            ' Paired with ResumeLayout in the Finally block, so layout resumes even when an Exit
            ' Sub below leaves early.
            Me.SuspendLayout()
            ' Node IDs the chosen action will act on; while it stays empty, menu items with
            ' RequireSelection are hidden.
            Dim listNodeIDs As New List(Of Integer)

            Select Case source
                ' A root node, or no explorer left from a previous call, makes the node's own
                ' object the explorer. Otherwise the parent's object is used: under a Folder the
                ' child becomes the explorer, under anything else the child is treated as one item
                ' of the parent and its ID is collected.
                Case MenuSources.Tree
                    If m_rightClickTreeNode Is Nothing Then
                        m_explorer = Nothing
                    Else
                        ' The branch depends on the m_explorer value left by the previous call, so
                        ' the same node can resolve differently on successive right-clicks.
                        If m_rightClickTreeNode.Parent Is Nothing Or m_explorer Is Nothing Then
                            m_explorer = DirectCast(m_rightClickTreeNode.Tag, ExplorerNode).NodeObject
                        Else
                            m_explorer = DirectCast(m_rightClickTreeNode.Parent.Tag, ExplorerNode).NodeObject
                            Dim node As ExplorerNode = m_rightClickTreeNode.Tag

                            If TypeOf m_explorer Is Folder Then
                                m_explorer = node.NodeObject
                            Else
                                listNodeIDs.Add(node.NodeID)
                            End If
                        End If
                    End If

                Case MenuSources.List
                    ' With nothing selected in the list, the explorer comes from the tree's
                    ' selected node and no IDs are collected, so only items not needing a
                    ' selection appear.
                    If list_Explorer.SelectedItems.Count < 1 Then
                        m_explorer = DirectCast(tree_explorer.SelectedNode.Tag, ExplorerNode).NodeObject
                    Else
                        ' The first selected item decides which explorer's menu is shown, but the
                        ' IDs of all selected items are collected below.
                        Dim node As ExplorerNode = list_Explorer.SelectedItems(0).Tag
                        If node Is Nothing Then Exit Sub
                        m_explorer = node.NodeObject

                        For Each item In list_Explorer.SelectedItems
                            listNodeIDs.Add(DirectCast(item.tag, ExplorerNode).NodeID)
                        Next
                    End If
            End Select

            ' Nothing could be resolved, so the existing rbgTask items are left untouched.
            If m_explorer Is Nothing Then Exit Sub

            Dim buttons As New List(Of C1.Win.C1Ribbon.RibbonItem)
            For Each menuItem As PopupMenuItem In m_explorer.PopupMenuItemCollection
                ' A menu item is shown if it needs no selection, or if at least one node ID was
                ' collected.
                If Not menuItem.RequireSelection Or listNodeIDs.Count > 0 Then

                    ' Single-select actions are dropped for a multi-selection. For example, with
                    ' three list items selected, an item with RequireSelection True and
                    ' HasMultiSelect False is skipped.
                    If menuItem.RequireSelection AndAlso Not menuItem.HasMultiSelect AndAlso listNodeIDs.Count > 1 Then
                        Continue For
                    End If

                    ' The buttons.Count check stops a group separator from ever becoming the first
                    ' item.
                    If menuItem.BeginNewGroup And buttons.Count > 0 Then
                        buttons.Add(New C1.Win.C1Ribbon.RibbonSeparator)
                    End If

                    Dim button As New C1.Win.C1Ribbon.RibbonButton(menuItem.Text)
                    With button
                        If Not menuItem.Icon Is Nothing Then
                            .SmallImage = menuItem.Icon.ToBitmap
                        End If
                        .ToolTip = menuItem.Text
                        AddHandler button.Click, AddressOf ribbonAction_ItemClick
                        ' Every shown menu item receives the same ID list and explorer. Each
                        ' rebuild overwrites these values on the items of the explorer's
                        ' collection.
                        menuItem.NodeIDCollection = listNodeIDs
                        menuItem.ExplorerNode = m_explorer
                        ' The click handler reads the PopupMenuItem back from the Tag to run the
                        ' action.
                        .Tag = menuItem
                    End With
                    buttons.Add(button)

                End If
            Next

            ' When the first two buttons both start with "Add ", the first is dropped. For
            ' example, "Add Field", "Add Sample" leaves only "Add Sample" at the top. The type
            ' checks skip this when the second item is a separator.
            If buttons.Count >= 2 Then
                If TypeOf buttons(0) Is C1.Win.C1Ribbon.RibbonButton AndAlso TypeOf buttons(1) Is C1.Win.C1Ribbon.RibbonButton _
                AndAlso DirectCast(buttons(0), C1.Win.C1Ribbon.RibbonButton).Text.StartsWith("Add ") AndAlso DirectCast(buttons(1), C1.Win.C1Ribbon.RibbonButton).Text.StartsWith("Add ") Then
                    buttons.RemoveAt(0)
                End If
            End If


            ' A Refresh button always ends the menu, set apart by a separator when actions precede
            ' it; the List source can add Explore after it.
            Select Case source
                Case MenuSources.Tree
                    If buttons.Count > 0 Then
                        buttons.Add(New C1.Win.C1Ribbon.RibbonSeparator)
                    End If

                    Dim button As New C1.Win.C1Ribbon.RibbonButton("Refresh", g_iconRefresh.ToBitmap)
                    With button
                        .ToolTip = "Refresh"
                        AddHandler button.Click, AddressOf menu_RefreshTree_Click
                    End With
                    buttons.Add(button)

                Case MenuSources.List
                    If buttons.Count > 0 Then
                        buttons.Add(New C1.Win.C1Ribbon.RibbonSeparator)
                    End If

                    Dim button As New C1.Win.C1Ribbon.RibbonButton("Refresh", g_iconRefresh.ToBitmap)
                    With button
                        .ToolTip = "Refresh"
                        AddHandler button.Click, AddressOf menu_RefreshList_Click
                    End With
                    buttons.Add(button)

                    If listNodeIDs.Count = 1 Then
                        ' NodeHasChildren also loads that child's tree nodes as a side effect
                        ' before counting them.
                        If NodeHasChildren(listNodeIDs(0)) = True Then
                            If buttons.Count > 0 Then
                                buttons.Add(New C1.Win.C1Ribbon.RibbonSeparator)
                            End If

                            button = New C1.Win.C1Ribbon.RibbonButton("Explore", g_iconExplorer.ToBitmap)
                            With button
                                .ToolTip = "Explore"
                                AddHandler button.Click, AddressOf menu_Explore_Click
                            End With
                            buttons.Add(button)
                        End If
                    End If
            End Select

            ' The previous buttons are disposed before the new set is added, so their Click
            ' handlers go with them.
            Me.rbgTask.Items.ClearAndDisposeItems()
            For Each item In buttons
                Me.rbgTask.Items.Add(item)
            Next

            ' The List source is passed whichever source built the menu.
            Me.showRibbonAction(MenuSources.List)

        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the given DotNetBar popup with the same filtered actions as populateMenu. With no list
    ''' selection it falls back to m_currentListNode rather than the tree selection. Groups are
    ''' marked with BeginGroup rather than separator items, and exceptions are logged instead of
    ''' propagating.
    ''' </summary>
    Private Sub populateContextMenu(ByVal source As MenuSources, ByVal contextMenu_Action As DevComponents.DotNetBar.ButtonItem)

        Try

            ' Cleared first, so any early exit below leaves an empty menu rather than stale
            ' actions.
            contextMenu_Action.SubItems.Clear()
            Dim listNodeIDs As New List(Of Integer)

            Select Case source
                Case MenuSources.Tree
                    If m_rightClickTreeNode Is Nothing Then
                        m_explorer = Nothing
                    Else
                        If m_rightClickTreeNode.Parent Is Nothing Or m_explorer Is Nothing Then
                            m_explorer = DirectCast(m_rightClickTreeNode.Tag, ExplorerNode).NodeObject
                        Else
                            m_explorer = DirectCast(m_rightClickTreeNode.Parent.Tag, ExplorerNode).NodeObject
                            Dim node As ExplorerNode = m_rightClickTreeNode.Tag

                            If TypeOf m_explorer Is Folder Then
                                m_explorer = node.NodeObject
                            Else
                                listNodeIDs.Add(node.NodeID)
                            End If
                        End If
                    End If

                Case MenuSources.List
                    If list_Explorer.SelectedItems.Count < 1 Then
                        ' Without a current list node there is no explorer to build from, and the
                        ' popup stays empty.
                        If m_currentListNode Is Nothing Then
                            Exit Sub
                        Else
                            m_explorer = DirectCast(m_currentListNode.Tag, ExplorerNode).NodeObject
                        End If
                    Else
                        Dim node As ExplorerNode = list_Explorer.SelectedItems(0).Tag
                        If node Is Nothing Then Exit Sub
                        m_explorer = node.NodeObject

                        For Each item In list_Explorer.SelectedItems
                            listNodeIDs.Add(DirectCast(item.tag, ExplorerNode).NodeID)
                        Next
                    End If
            End Select

            If m_explorer Is Nothing Then Exit Sub

            For Each menuItem As PopupMenuItem In m_explorer.PopupMenuItemCollection
                If Not menuItem.RequireSelection Or listNodeIDs.Count > 0 Then

                    If menuItem.RequireSelection AndAlso Not menuItem.HasMultiSelect AndAlso listNodeIDs.Count > 1 Then
                        Continue For
                    End If

                    ' The item name is "contextButton_" followed by the menu text, so two items
                    ' with the same text get the same name.
                    Dim button As New DevComponents.DotNetBar.ButtonItem("contextButton_" & menuItem.Text, menuItem.Text)
                    button.Icon = menuItem.Icon
                    button.BeginGroup = menuItem.BeginNewGroup

                    AddHandler button.Click, AddressOf menu_ItemClick
                    menuItem.NodeIDCollection = listNodeIDs
                    menuItem.ExplorerNode = m_explorer
                    button.Tag = menuItem
                    contextMenu_Action.SubItems.Add(button)
                End If
            Next

            ' Same "Add " rule as the ribbon, applied to the first two sub-items.
            If contextMenu_Action.SubItems.Count >= 2 Then
                If contextMenu_Action.SubItems(0).Text.StartsWith("Add ") AndAlso contextMenu_Action.SubItems(1).Text.StartsWith("Add ") Then
                    contextMenu_Action.SubItems.RemoveAt(0)
                End If
            End If

            Select Case source
                Case MenuSources.Tree
                    Dim button As New DevComponents.DotNetBar.ButtonItem("button_RefreshTree", "Refresh")
                    button.Icon = g_iconRefresh
                    ' BeginGroup draws a divider above Refresh, keeping it apart from the explorer
                    ' actions.
                    button.BeginGroup = True
                    AddHandler button.Click, AddressOf menu_RefreshTree_Click
                    contextMenu_Action.SubItems.Add(button)

                Case MenuSources.List
                    Dim button As New DevComponents.DotNetBar.ButtonItem("button_RefreshList", "Refresh")
                    button.Icon = g_iconRefresh
                    button.BeginGroup = True
                    AddHandler button.Click, AddressOf menu_RefreshList_Click
                    contextMenu_Action.SubItems.Add(button)

                    ' Explore is offered only for exactly one selected node that has child nodes
                    ' in the tree.
                    If listNodeIDs.Count = 1 Then
                        If NodeHasChildren(listNodeIDs(0)) = True Then
                            button = New DevComponents.DotNetBar.ButtonItem("button_Explore", "Explore")
                            button.Icon = g_iconExplorer
                            AddHandler button.Click, AddressOf menu_Explore_Click
                            contextMenu_Action.SubItems.Add(button)
                        End If
                    End If

            End Select

        Catch ex As Exception
            ' The exception is swallowed after logging, so the popup opens with whatever items
            ' were added before the failure.
            WriteLog("populateContextMenu Unhandled - " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the child of the tree's selected node whose ExplorerNode ID matches, populates it, and
    ''' reports whether it then has any children. Returns False when no child matches.
    ''' </summary>
    Private Function NodeHasChildren(ByVal NodeID As Integer) As Boolean
        For Each child As DevComponents.AdvTree.Node In Me.tree_explorer.SelectedNode.Nodes
            Dim enode As ExplorerNode = DirectCast(child.Tag, ExplorerNode)
            If enode.NodeID = NodeID Then
                populateTreeNode(child)
                Return (child.Nodes.Count > 0)
            End If

        Next
        Return False
    End Function

    ''' <summary>
    ''' Runs the PopupMenuItem stored in the clicked item's Tag under a wait cursor, then clears the
    ''' filter cache and refreshes the views so the action's changes show.
    ''' </summary>
    Private Sub menu_ItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim button As DevComponents.DotNetBar.ButtonItem = DirectCast(sender, DevComponents.DotNetBar.ButtonItem)
        If button.Tag Is Nothing Then Exit Sub
        Dim menuItem As PopupMenuItem = DirectCast(button.Tag, PopupMenuItem)

        If menuItem Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        menuItem.ClickMenuItem()
        Cursor.Current = Cursors.Default
        m_explorerFilter.clearCache()
        refreshCurrentViews()
    End Sub

    ''' <summary>
    ''' Tree and list refresh behave the same: the filter cache is dropped first so
    ''' refreshCurrentViews reloads rather than reusing cached results.
    ''' </summary>
    Private Sub menu_RefreshTree_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        m_explorerFilter.clearCache()
        refreshCurrentViews()
    End Sub

    Private Sub menu_RefreshList_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        m_explorerFilter.clearCache()
        refreshCurrentViews()
    End Sub

    ''' <summary>
    ''' Moves the tree to the first selected list item. It expands the tree's selected node so its
    ''' children exist, then selects the child with the same NodeID.
    ''' </summary>
    Private Sub menu_Explore_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If list_Explorer.SelectedItems.Count = 0 Then Exit Sub
        Dim node As ExplorerNode = list_Explorer.SelectedItems(0).Tag
        If tree_explorer.SelectedNode.Expanded = False Then
            tree_explorer.SelectedNode.Expand()
        End If

        For Each child As DevComponents.AdvTree.Node In Me.tree_explorer.SelectedNode.Nodes
            Dim enode As ExplorerNode = DirectCast(child.Tag, ExplorerNode)
            If node.NodeID = enode.NodeID Then
                ' The node is scrolled into view before it is selected; the loop stops at the
                ' first match.
                child.EnsureVisible()
                tree_explorer.SelectedNode = child
                Exit Sub
            End If
        Next
    End Sub

    Private Sub contextMenu_TreeAction_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_TreeAction.PopupOpen
        Call populateContextMenu(MenuSources.Tree, DirectCast(sender, DevComponents.DotNetBar.ButtonItem))
    End Sub

    ''' <summary>
    ''' Start and End are logged around the build, and the Finally block writes End even after an
    ''' exception.
    ''' </summary>
    Private Sub contextMenu_ListAction_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_ListAction.PopupOpen
        Try
            WriteLog("contextMenu_ListAction_PopupOpen - Start")
            Call populateContextMenu(MenuSources.List, DirectCast(sender, DevComponents.DotNetBar.ButtonItem))
        Catch ex As Exception
            WriteLog("contextMenu_ListAction_PopupOpen Unhandled - " & ex.ToString)
        Finally
            WriteLog("contextMenu_ListAction_PopupOpen - End")
        End Try
    End Sub

    ''' <summary>
    ''' Always reports success without changing the ribbon.
    ''' </summary>
    Public Function AddMergeItems() As Boolean
        Return True

    End Function

    Public Sub RemoveMergeItems()

    End Sub


    ''' <summary>
    ''' Loads the minimize/expand button images from embedded resources and copies the images and
    ''' tooltip of rbbReportsDealerBitmap1 onto m_rbbReportsDealerBitmapNone.
    ''' </summary>
    Private Sub initIcons()

        Dim executingAssembly As Assembly = Assembly.GetExecutingAssembly
        m_bmpMinimizeRibbon16 = New Bitmap(executingAssembly.GetManifestResourceStream("SoilMate.MinimizeRibbon16.png"))
        m_bmpExpandRibbon16 = New Bitmap(executingAssembly.GetManifestResourceStream("SoilMate.ExpandRibbon16.png"))

        With m_rbbReportsDealerBitmapNone
            .LargeImage = rbbReportsDealerBitmap1.LargeImage
            .SmallImage = rbbReportsDealerBitmap1.SmallImage
            .ToolTip = rbbReportsDealerBitmap1.ToolTip
        End With

    End Sub

    ''' <summary>
    ''' The icon and tooltip show the action the button will perform: while the ribbon is minimized
    ''' it offers to expand. If a bitmap failed to load, the previous image is kept.
    ''' </summary>
    Private Sub toggleRibbon(ByVal bMinimizeRibbon As Boolean)

        With rbbMinimizeRibbon
            If bMinimizeRibbon Then
                If Not m_bmpExpandRibbon16 Is Nothing Then
                    .SmallImage = m_bmpExpandRibbon16
                End If
                .ToolTip = "Expand the Ribbon"
            Else
                If Not m_bmpMinimizeRibbon16 Is Nothing Then
                    .SmallImage = m_bmpMinimizeRibbon16
                End If
                .ToolTip = "Mininize the Ribbon"
            End If
        End With

    End Sub

    ''' <summary>
    ''' This only flips the state; the icon and tooltip come from toggleRibbon, which
    ''' ribMain_MinimizedChanged calls.
    ''' </summary>
    Private Sub rbbMinimizeRibbon_Click(sender As Object, e As EventArgs)
        With ribMain
            .Minimized = Not .Minimized
        End With
    End Sub

    Private Sub ribMain_MinimizedChanged(sender As Object, e As EventArgs)
        Call toggleRibbon(ribMain.Minimized)
    End Sub

    ''' <summary>
    ''' Applies stored settings and globals to the ribbon controls, with the last argument of each
    ''' Get call as the default. Key strings must match those written in saveRibbonParameters
    ''' exactly.
    ''' </summary>
    Private Sub loadRibbonParameters()
        Me.VisualStyle = GetSettingInteger(ApplicationTitle, "System", "VisualStyle", 1)
        Me.qatMain.BelowRibbon = GetSettingBoolean(ApplicationTitle, "System", "QatBelowRebion", False)
        Me.ribMain.Minimized = GetSettingBoolean(ApplicationTitle, "System", "MinimizeRebion", False)
        ' Called directly because setting Minimized here may not match what the button currently
        ' shows.
        Call toggleRibbon(Me.ribMain.Minimized)
        Me.rbcViewMainMenu.Checked = GetSettingBoolean(ApplicationTitle, "System", "MainMenu", True)
        Me.rbcViewLiveUpdate.Checked = g_ShowReferenceDataUpdate

        toggleLiveupdate(Me.rbcViewLiveUpdate.Checked)
        ' Colours are loaded per rating, 1 to 5 for soil health and nutrients and -2 to 2 for
        ' analyte status, so each rating has its own stored colour.
        For rating As Integer = 1 To 5
            loadSoilHealthColor(rating)
            loadNutrientColor(rating)
        Next

        For rating As Integer = -2 To 2
            loadAnalyteStatusColor(rating)
        Next

        Me.rbbFormatMarginsTop.Value = g_TopMargin
        Me.rbbFormatMarginsBottom.Value = g_BottomMargin
        Me.rbbFormatMarginsLeft.Value = g_LeftMargin
        Me.rbbFormatMarginsRight.Value = g_RightMargin

        If g_SuppressPageNumbers Then
            Me.rbbPageNumberNo.Pressed = True
        Else
            Me.rbbPageNumberDefault.Pressed = True
        End If


        ' Each GPS combo is filled from its item list and defaulted to the current coordinate
        ' system before updateGPSFormat applies the result.
        Call defaultGPSCombo(Me.rbcFormatGPSDatum, GPSHelper.getGPSDatumItems, GPSHelper.Coordinates.System)
        Call defaultGPSCombo(Me.rbcFormatGPSGrid, GPSHelper.getGPSGridItems, GPSHelper.Coordinates.System)
        Call defaultGPSCombo(Me.rbcFormatGPSFormat, GPSHelper.getGPSFormatItems, GPSHelper.Coordinates.System)

        Call updateGPSFormat()

        Me.rbcToolsUseWebServiceForBarcode.Checked = g_UseWebService
        If g_maxRecommendationForm = FormWindowState.Maximized Then
            Me.rbcToolsMaximiseRecommendationScreen.Checked = True
        Else
            Me.rbcToolsMaximiseRecommendationScreen.Checked = False
        End If

        For bitmapID As Integer = 1 To 3
            loadAdviserBitmaps(bitmapID)
        Next

        loadLabLabel()

        Me.rbgMerge.Visible = False
    End Sub

    ''' <summary>
    ''' Copies the ribbon control states back into the globals and writes the settings store under
    ''' the same keys loadRibbonParameters reads.
    ''' </summary>
    Private Sub saveRibbonParameters()

        SaveSetting(ApplicationTitle, "System", "VisualStyle", Me.VisualStyle)
        SaveSetting(ApplicationTitle, "System", "QatBelowRebion", Me.qatMain.BelowRibbon)
        SaveSetting(ApplicationTitle, "System", "MinimizeRebion", Me.ribMain.Minimized)
        SaveSetting(ApplicationTitle, "System", "MainMenu", Me.rbcViewMainMenu.Checked)
        g_ShowReferenceDataUpdate = Me.rbcViewLiveUpdate.Checked
        SaveSetting(ApplicationTitle, "System", "ShowReferenceDataUpdate", g_ShowReferenceDataUpdate)

        g_TopMargin = Me.rbbFormatMarginsTop.Value
        g_BottomMargin = Me.rbbFormatMarginsBottom.Value
        g_LeftMargin = Me.rbbFormatMarginsLeft.Value
        g_RightMargin = Me.rbbFormatMarginsRight.Value

        SaveSetting(ApplicationTitle, "System", "TopMargin", g_TopMargin)
        SaveSetting(ApplicationTitle, "System", "BottomMargin", g_BottomMargin)
        SaveSetting(ApplicationTitle, "System", "LeftMargin", g_LeftMargin)
        SaveSetting(ApplicationTitle, "System", "RightMargin", g_RightMargin)

        ' The globals are set from the controls before the matching SaveSetting calls, so both
        ' hold the same values.
        g_SuppressPageNumbers = Me.rbbPageNumberNo.Pressed

        g_UseWebService = Me.rbcToolsUseWebServiceForBarcode.Checked
        SaveSetting(ApplicationTitle, "System", "UseWebService", g_UseWebService)

        If Me.rbcToolsMaximiseRecommendationScreen.Checked Then
            g_maxRecommendationForm = FormWindowState.Maximized
        Else
            g_maxRecommendationForm = FormWindowState.Normal
        End If

        SaveSetting(ApplicationTitle, "System", "SuppressPageNumbers", g_SuppressPageNumbers)

    End Sub

    ''' <summary>
    ''' Rebuilds the lab label menu with one button per active lab, ordered by name, each holding
    ''' its LabID in Tag for printLabLabel.
    ''' </summary>
    Private Sub loadLabLabel()
        Using db As New SoilMate_LinqDataContext(g_connectionString)

        ' ToList runs the query while the data context is still open, before the Using block
        ' disposes it.
        Dim items = (From r In db.Ref_Labs Where r.Active = True Order By r.LabName Select New With {.LabID = r.LabID, .LabName = r.LabName}).ToList

        Me.rbmReportsLabLabel.Items.ClearAndDisposeItems()
        For Each item In items
            Dim rbb As New C1.Win.C1Ribbon.RibbonButton
            With rbb
                .Text = item.LabName
                .Tag = item.LabID
                AddHandler rbb.Click, AddressOf printLabLabel
            End With
            Me.rbmReportsLabLabel.Items.Add(rbb)
        Next
        End Using

    End Sub

    ''' <summary>
    ''' Opens a lab label report for the clicked lab. The LabID is read late-bound from sender's
    ''' Tag, which Option Strict Off allows, and the form is shown modeless.
    ''' </summary>
    Private Sub printLabLabel(ByVal sender As Object, ByVal e As EventArgs)
        Dim form As New rptLabLabel(CInt(sender.tag))

        form.Show()
    End Sub

End Class
