' Presents the rows of one explorer node type in a details list so the user can pick one or more
' of them, returning the choice through ID and IDCollection once DialogResult is set to OK. Load
' builds the list columns from the explorer's column collection and then calls refreshList. Every
' later change (column-click sort, filter, favourites toggle, popup action) calls refreshList
' again to rebuild all items from a sorted, filtered DataView. Each item's Tag holds the row's
' node key, which the context menu, double click and OK button read to decide what was chosen.
' Layout and the favourites state are saved per node type on closing and restored on construction
' and load.
Option Explicit On

Imports System.Windows.Forms

Public Class frmListSelection

    ''' <summary>
    ''' Direction suffixes appended to the column name to form a DataView.Sort expression, e.g.
    ''' "Name DESC".
    ''' </summary>
    Private Const c_sortAsc As String = "ASC"
    Private Const c_sortDesc As String = "DESC"
    ''' <summary>
    ''' Empty means no sort; set and toggled by column clicks and read by refreshList.
    ''' </summary>
    Private m_sortColumn As String = ""
    Private m_sortSequence As String = c_sortAsc
    Private m_explorerListColumnCollection As Data.ExplorerListColumnCollection
    Private m_explorer As Data.Explorer
    Private m_explorerFavourite As Data.Explorer
    ''' <summary>
    ''' The incoming ID marks the row to preselect. It is overwritten with the chosen key on Select,
    ''' OK, double click or a popup action, so callers read it after the dialog closes.
    ''' </summary>
    Private m_ID As Object = Nothing
    ''' <summary>
    ''' Filled only by DoubleClickSelect, in the order of the list view's SelectedItems.
    ''' </summary>
    Private m_IDCollection As New List(Of Integer)
    Private m_allowMultiSelect As Boolean
    ''' <summary>
    ''' Hidden RichTextBox reused by refreshList to turn RTF column values into plain text.
    ''' </summary>
    Private m_rtbConvert As New RichTextBox
    ''' <summary>
    ''' True while Load runs, so the favourites Click handler skips its refresh during setup.
    ''' </summary>
    Private m_loading As Boolean

    Public ReadOnly Property ID() As Object
        Get
            Return m_ID
        End Get
    End Property

    Public ReadOnly Property IDCollection() As List(Of Integer)
        Get
            Return m_IDCollection
        End Get
    End Property

    ''' <summary>
    ''' Explorer supplies the rows and columns. The optional ExplorerFavourite supplies the
    ''' alternative favourites rows and makes the favourites controls visible. ID preselects the row
    ''' with a matching key.
    ''' </summary>
    Public Sub New(ByVal Explorer As Data.Explorer, _
            Optional ByVal ID As Object = Nothing, _
            Optional ByVal ExplorerFavourite As Data.Explorer = Nothing, _
            Optional ByVal AllowMultiSelect As Boolean = False)
        MyBase.New()

        Me.InitializeComponent()
        Me.Icon = My.Resources.SoilMate

        m_explorer = Explorer
        m_explorerFavourite = ExplorerFavourite
        m_ID = ID
        m_allowMultiSelect = AllowMultiSelect

        ' The settings key is form name plus node name, so each node type keeps its own layout;
        ' Load and Closing use the same key.
        ' Mono measures its default font wider than the designer's and scales the form at Load, so
        ' a saved size restored here grew on every open; the scaling is done before the restore.
        ApplyAutoScaling()
        modMain.RestoreFormSettings(Me, Me.Name & " - " & m_explorer.NodeName, False)

    End Sub

    Private Sub frmListSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Set before any step so the Finally clears it even on the early Exit Sub paths below.
            m_loading = True

            ' The favourites checkbox and button are shown only when a favourites explorer was
            ' passed.
            check_Favourites.Visible = (m_explorerFavourite IsNot Nothing)
            button_Favourites.Visible = check_Favourites.Visible

            If m_explorer Is Nothing Then
                MsgBox(Me.Name & " - Explorer object not set")
                Exit Sub
            End If

            Me.Text = m_explorer.NodeName & " List Selection"

            ' Only the paddock node type gets the new-paddock button; ToLower makes the match
            ' case-insensitive.
            If m_explorer.NodeName.ToLower = "paddock" Then
                btnNewPaddock.Visible = True
            Else
                btnNewPaddock.Visible = False
            End If

            ' The same column collection drives the filter control, the list headers and the cell
            ' order in refreshList.
            m_explorerListColumnCollection = m_explorer.getListRowsColumns

            If m_explorerListColumnCollection Is Nothing Then
                MsgBox("Explorer columns not defined for " & m_explorer.NodeName & "s")
                Exit Sub
            End If

            fltExplorer.ExplorerListColumnCollection = m_explorerListColumnCollection

            ' Show list with required columns and no data
            Me.list_Explorer.Clear()
            Me.list_Explorer.View = View.Details
            Me.list_Explorer.FullRowSelect = True
            Me.list_Explorer.HideSelection = False
            Me.list_Explorer.MultiSelect = m_allowMultiSelect

            ' Columns are added in collection order, so e.Column in ColumnClick maps straight back
            ' to the collection item.
            Me.list_Explorer.BeginUpdate()
            Dim explorerListColumn As Data.ExplorerListColumn
            For Each explorerListColumn In m_explorerListColumnCollection
                Me.list_Explorer.Columns.Add(explorerListColumn.Caption, explorerListColumn.Width, explorerListColumn.Alignment)
            Next
            Me.list_Explorer.EndUpdate()

            ' Restores the saved favourites choice before the first refresh, using the same key
            ' the Closing handler writes.
            Me.check_Favourites.Checked = modMain.GetSettingBoolean(modMain.ApplicationTitle, Me.Name & " - " & m_explorer.NodeName, "Favourites", False)

            refreshList()

        Finally
            m_loading = False
        End Try

    End Sub

    ''' <summary>
    ''' Saves layout and the favourites state under the per-node key. This is skipped when no
    ''' explorer is set, because the key needs its NodeName.
    ''' </summary>
    Private Sub frmListSelection_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If m_explorer Is Nothing Then Exit Sub

        modMain.SaveFormSettings(Me, Me.Name & " - " & m_explorer.NodeName)
        SaveSetting(modMain.ApplicationTitle, Me.Name & " - " & m_explorer.NodeName, "Favourites", Me.check_Favourites.Checked)

    End Sub

    ''' <summary>
    ''' Uses favourites rows when that box is checked and a favourites explorer exists, otherwise
    ''' the main explorer's rows. It applies the stored sort and the filter control's RowFilter
    ''' through a DataView, then reselects the row whose key matches m_ID.
    ''' </summary>
    Private Sub refreshList()

        Dim itemSelect As ListViewItem = Nothing
        Dim explorerListColumn As Data.ExplorerListColumn
        Dim explorerRowList As DataTable
        Dim row As DataRow
        Dim listItem As ListViewItem
        Dim listView As ListView
        Dim index As Long

        Cursor.Current = Cursors.WaitCursor

        ' Load list with required columns
        fltExplorer.Text = "0 items"

        If Me.check_Favourites.Checked AndAlso m_explorerFavourite IsNot Nothing Then
            explorerRowList = m_explorerFavourite.getListRows(Nothing)
        Else
            explorerRowList = m_explorer.getListRows(Nothing)
        End If

        ' When the fetch returns nothing, the existing items are left untouched and only a message
        ' is shown.
        If explorerRowList Is Nothing Then
            MsgBox("Unable to display rows for " & m_explorer.NodeName & vbCrLf & _
                    "Error: " & m_explorer.LastError)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim dataView As New DataView(explorerRowList)

        listView = list_Explorer
        listView.Items.Clear()

        listView.BeginUpdate()
        ' Example: after two clicks on the column bound to "Name", this becomes "Name DESC".
        If m_sortColumn = "" Then
            dataView.Sort = ""
        Else
            dataView.Sort = m_sortColumn & " " & m_sortSequence
        End If

        dataView.RowFilter = fltExplorer.RowFilter

        ' Count reflects the filtered view, so the label shows matching rows, not all rows.
        If dataView.Count = 1 Then
            fltExplorer.Text = "1 item"
        Else
            fltExplorer.Text = dataView.Count & " items"
        End If

        For index = 0 To dataView.Count - 1

            row = dataView(CInt(index)).Row
            listItem = Nothing

            For Each explorerListColumn In m_explorerListColumnCollection
                ' The first column creates the item and carries its key, and later columns add
                ' subitems to that item. This relies on index 0 being visited first.
                If m_explorerListColumnCollection.IndexOf(explorerListColumn) = 0 Then
                    ' Get the tag for after the sort
                    listItem = listView.Items.Add(row.Item(explorerListColumn.Column) & "")
                    ' The key comes from the NodeKeyName column whether or not it is displayed;
                    ' CLng throws if it is null or not numeric.
                    Dim tag As Long = CLng(row.Item(m_explorer.NodeKeyName))
                    listItem.Tag = tag
                    ' Both sides are compared as strings, so an Integer, Long or String ID can
                    ' match. An ID of Nothing becomes empty and matches no key.
                    If (CStr(tag) & "") = (m_ID & "") Then itemSelect = listItem
                Else
                    Dim text As String
                    Try
                        ' Appending an empty string turns DBNull into empty text; a conversion
                        ' failure, such as a missing column, shows #Error.
                        text = CStr(row.Item(explorerListColumn.Column) & "")
                    Catch
                        text = "#Error"
                    End Try
                    If explorerListColumn.FilterColumnType = Data.FilterColumnTypes.RTF Then
                        ' This property access strips out of the RTF to leave us with pure text
                        Try
                            ' Setting Rtf parses the markup and Text returns the plain text; RTF
                            ' that cannot be parsed shows #Error.
                            m_rtbConvert.Rtf = text
                            text = m_rtbConvert.Text
                        Catch
                            text = "#Error"
                        End Try
                    End If
                    listItem.SubItems.Add(text)
                End If
            Next
        Next

        listView.EndUpdate()
        ' Drops any earlier selection so that only the matching row, if there is one, ends up
        ' selected.
        listView.SelectedItems.Clear()

        If itemSelect IsNot Nothing Then
            itemSelect.Selected = True
            itemSelect.EnsureVisible()
        End If

        listView = Nothing

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub list_Explorer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles list_Explorer.DoubleClick

        ' Click Select option of contextMenu_Actions
        DoubleClickSelect()

    End Sub

    Private Sub contextMenu_Action_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_Action.PopupOpen

        populateContextMenu()

    End Sub

    ''' <summary>
    ''' Rebuilds the popup menu from scratch each time. It adds a Select entry for a single selected
    ''' row, then the explorer's user-defined items, with the first of those starting a group.
    ''' Returns whether any entries were added.
    ''' </summary>
    Private Function populateContextMenu() As Boolean

        ' Populates right click menu.
        Dim dotnetbarButton As DevComponents.DotNetBar.ButtonItem
        Dim requireGroup As Boolean
        Dim selectedIDCollection As New List(Of Integer)

        populateContextMenu = False

        ' Only a single selected row is passed on. With several rows selected the collection stays
        ' empty, so items that require a selection are left out.
        If list_Explorer.SelectedItems.Count = 1 Then
            selectedIDCollection.Add(CInt(list_Explorer.SelectedItems.Item(0).Tag))
        End If

        contextMenu_Action.SubItems.Clear()

        If m_explorer Is Nothing Then Exit Function

        ' Add Select option if in list selection mode
        If selectedIDCollection.Count = 1 Then
            dotnetbarButton = New DevComponents.DotNetBar.ButtonItem("button_Select", "Select")
            dotnetbarButton.Icon = g_iconOK
            dotnetbarButton.Tag = selectedIDCollection(0)
            AddHandler dotnetbarButton.Click, AddressOf dotnetbar_Select
            contextMenu_Action.SubItems.Add(dotnetbarButton)
        End If

        ' Add additional popup menus defined by user
        requireGroup = True

        Dim popupMenuItem As Data.PopupMenuItem
        For Each popupMenuItem In m_explorer.PopupMenuItemCollection

            If popupMenuItem.RequireSelection = False Or selectedIDCollection.Count > 0 Then

                ' With at most one ID collected, this test always passes, so the outer condition
                ' alone decides.
                If popupMenuItem.RequireSelection = False OrElse _
                        popupMenuItem.HasMultiSelect = True OrElse _
                        selectedIDCollection.Count <= 1 Then

                    dotnetbarButton = New DevComponents.DotNetBar.ButtonItem("contextButton_" & popupMenuItem.Text, popupMenuItem.Text)
                    dotnetbarButton.Icon = popupMenuItem.Icon
                    dotnetbarButton.BeginGroup = requireGroup
                    requireGroup = False
                    AddHandler dotnetbarButton.Click, AddressOf dotnetbar_ItemClick
                    ' The shared PopupMenuItem object is updated with the current selection and
                    ' explorer, so its click acts on the state captured when the menu opened.
                    popupMenuItem.NodeIDCollection = selectedIDCollection
                    popupMenuItem.ExplorerNode = m_explorer
                    dotnetbarButton.Tag = popupMenuItem
                    contextMenu_Action.SubItems.Add(dotnetbarButton)

                End If
            End If

        Next

        populateContextMenu = (contextMenu_Action.SubItems.Count > 0)

    End Function

    ''' <summary>
    ''' Only the Select entry's Tag holds an ID. Setting DialogResult closes the modal dialog with
    ''' OK, and IDCollection is not filled on this path.
    ''' </summary>
    Private Sub dotnetbar_Select(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Select a node from a field dropdown context menu

        Dim dotnetbarButton As DevComponents.DotNetBar.ButtonItem = CType(sender, DevComponents.DotNetBar.ButtonItem)
        If dotnetbarButton.Tag Is Nothing Then Exit Sub

        m_ID = dotnetbarButton.Tag

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' Runs a user-defined action, then refreshes so its changes appear. The first selected ID
    ''' becomes m_ID so that refreshList reselects that row.
    ''' </summary>
    Private Sub dotnetbar_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A popup menu item has been selected.

        Dim dotnetbarButton As DevComponents.DotNetBar.ButtonItem = CType(sender, DevComponents.DotNetBar.ButtonItem)
        If dotnetbarButton.Tag Is Nothing Then Exit Sub

        Dim popupMenuItem As Data.PopupMenuItem = CType(dotnetbarButton.Tag, Data.PopupMenuItem)
        If popupMenuItem Is Nothing Then Exit Sub

        If popupMenuItem.NodeIDCollection.Count > 0 Then
            m_ID = popupMenuItem.NodeIDCollection(0)
        End If

        Cursor.Current = Cursors.WaitCursor
        ' ShowModalForm is switched on only around the click and reset right after it.
        popupMenuItem.ShowModalForm = True
        popupMenuItem.ClickMenuItem()
        popupMenuItem.ShowModalForm = False
        refreshList()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Shared by double click and the OK button. With no selection it does nothing, so the dialog
    ''' stays open.
    ''' </summary>
    Private Sub DoubleClickSelect()
        ' Double click has occurred, build id collection that has been selected

        If list_Explorer.SelectedItems.Count > 0 Then

            Dim lvi As ListViewItem
            For Each lvi In list_Explorer.SelectedItems
                ' Keys are appended to the existing collection, and its first entry becomes ID.
                m_IDCollection.Add(CInt(lvi.Tag))
            Next

            m_ID = m_IDCollection(0)

            DialogResult = System.Windows.Forms.DialogResult.OK

        End If

    End Sub

    ''' <summary>
    ''' A repeat click on the same column toggles the direction, and a new column always starts
    ''' ascending. Example: Name gives Name ASC, Name again gives Name DESC, then Date gives Date
    ''' ASC.
    ''' </summary>
    Private Sub list_Explorer_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles list_Explorer.ColumnClick

        ' Set column to sort by.  If already sorting by that column then toggle between Ascending and Descending sort.

        Dim explorerListColumn As Data.ExplorerListColumn = m_explorerListColumnCollection.Item(e.Column)

        If m_sortColumn = explorerListColumn.Column Then
            If m_sortSequence = c_sortAsc Then
                m_sortSequence = c_sortDesc
            Else
                m_sortSequence = c_sortAsc
            End If
        Else
            m_sortColumn = explorerListColumn.Column
            m_sortSequence = c_sortAsc
        End If

        refreshList()

    End Sub

    Private Sub fltExplorer_FilterApplied() Handles fltExplorer.FilterApplied
        ' User has clicked on filter button, filter list to what is required

        refreshList()

    End Sub

    Private Sub button_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_OK.Click

        DoubleClickSelect()

    End Sub

    ''' <summary>
    ''' Refreshes on user clicks only; m_loading blocks it during Load.
    ''' </summary>
    Private Sub check_Favourite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles check_Favourites.Click
        If m_loading Then Exit Sub

        refreshList()

    End Sub

    Private Sub button_Favourites_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Favourites.Click

        displayFavourites()

    End Sub

    ''' <summary>
    ''' Opens the favourites explorer's detail form in edit mode with ID 0. Afterwards it refreshes
    ''' only when the list is showing favourites.
    ''' </summary>
    Private Sub displayFavourites()

        Dim f As Form = m_explorerFavourite.formDetail(Data.EditModes.Edit, 0)
        If f Is Nothing Then Exit Sub

        f.ShowDialog()
        f.Dispose()

        If check_Favourites.Checked = True Then refreshList()

    End Sub

    ''' <summary>
    ''' Runs a popup action chosen by its position in the freshly built menu: entry 1 when one row
    ''' is selected and the menu has more than one entry, otherwise entry 0. It then selects the
    ''' last list item. Any exception ends the handler without a message.
    ''' </summary>
    Private Sub btnNewPaddock_Click(sender As System.Object, e As System.EventArgs) Handles btnNewPaddock.Click
        Try
            populateContextMenu()
            Dim btn As DevComponents.DotNetBar.ButtonItem
            If list_Explorer.SelectedItems.Count = 1 AndAlso contextMenu_Action.SubItems.Count > 1 Then
                btn = CType(contextMenu_Action.SubItems(1), DevComponents.DotNetBar.ButtonItem)
            Else
                btn = CType(contextMenu_Action.SubItems(0), DevComponents.DotNetBar.ButtonItem)
            End If
            dotnetbar_ItemClick(btn, New System.EventArgs)
            list_Explorer.Items(list_Explorer.Items.Count - 1).Selected = True
        Catch ex As Exception

        End Try

    End Sub
End Class
