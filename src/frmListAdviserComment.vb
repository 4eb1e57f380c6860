' Lets the user build up an adviser comment by picking rows from an explorer's list and inserting
' their rich text into an editor at the caret, or else pick a single row; the caller then reads
' Comments or ID. The constructor stores the explorer, preloads any existing RTF and caret
' position, and restores the layout. Load builds the grid columns from the explorer's column
' collection and then calls refreshList. refreshList fills the grid from either the normal or the
' favourites explorer, through the filter control's RowFilter, and restores the saved sort.
' GetCurrent loads the selected row's comment into the editor, and m_loading stops the favourites
' checkbox from refreshing the list while Load runs.
#Region " frmListAdviserComment - User select an item from a List Form "
Imports SoilMate.Data

Public Class frmListAdviserComment

    Private Const c_sortAsc As String = "ASC"
    Private Const c_sortDesc As String = "DESC"
    Private m_sortColumn As String = ""
    Private m_sortSequence As String = c_sortAsc
    ''' <summary>
    ''' Set in Load and walked again in refreshList in the same order, so the Nth column after the
    ''' fixed ones always matches the Nth column definition.
    ''' </summary>
    Private m_explorerListColumnCollection As ExplorerListColumnCollection
    Private m_explorer As Explorer
    Private m_explorerFavourite As Explorer
    ''' <summary>
    ''' Holds the row to highlight on entry; replaced by the selected row's UserData when OK picks a
    ''' row with an empty editor. Always compared as text, so Long 42 and Integer 42 both match
    ''' "42".
    ''' </summary>
    Private m_ID As Object = Nothing
    Private m_comments As String = Nothing
    ''' <summary>
    ''' A hidden RichTextBox reused to turn RTF cell values into plain text for display in the grid.
    ''' </summary>
    Private m_rtbConvert As New RichTextBox
    ''' <summary>
    ''' True only inside Load, so that restoring check_Favourites from settings does not trigger a
    ''' refresh before Load makes its own call.
    ''' </summary>
    Private m_loading As Boolean
#Region " Control Designer "
    Public Sub New(ByVal Explorer As Explorer, Optional ByVal ID As Object = Nothing, Optional ByVal ExplorerFavourite As Explorer = Nothing, Optional ByVal CurrentComment As String = Nothing, Optional ByVal SelectionStart As Integer = 0, Optional ByVal SelectionLength As Integer = 0)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Icon = My.Resources.SoilMate
        m_explorer = Explorer
        m_explorerFavourite = ExplorerFavourite
        m_ID = ID
        If Not CurrentComment Is Nothing Then
            ' The Rtf is assigned before the selection because assigning Rtf replaces the whole
            ' text; the selection then marks where GetCurrent inserts the next comment.
            Me.rtbGeneralNotes.richtext_Detail.Rtf = CurrentComment
            Me.rtbGeneralNotes.richtext_Detail.SelectionStart = SelectionStart
            Me.rtbGeneralNotes.richtext_Detail.SelectionLength = SelectionLength
        End If
        ' The settings key includes the node name, so each explorer keeps its own window layout.
        ' Mono measures its default font wider than the designer's and scales the form at Load, so
        ' a saved size restored here grew on every open; the scaling is done before the restore.
        ApplyAutoScaling()
        ' The same key is written in the Closing handler.
        RestoreFormSettings(Me, Me.Name & " - " & m_explorer.NodeName, False)
    End Sub
    Public ReadOnly Property ID() As Object
        Get
            ' Assigning to the property name sets the Get's return value.
            ID = m_ID
        End Get
    End Property
    ''' <summary>
    ''' Stays Nothing unless OK or a Select action is chosen while the text box holds text.
    ''' </summary>
    Public ReadOnly Property Comments() As String
        Get
            Comments = m_comments
        End Get
    End Property
#End Region

#Region " frmNodeSelect_Load - Initialisation "
    Private Sub frmListAdviserComment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            m_loading = True
            Dim explorerListColumn As ExplorerListColumn
            rtbGeneralNotes.AllowSelectComments = False

            ' The checkbox is hidden when no favourites explorer was supplied, because refreshList
            ' reads from that explorer whenever the box is checked.
            check_Favourites.Visible = Not m_explorerFavourite Is Nothing
            If m_explorer Is Nothing Then
                MsgBox(Me.Name & " - Explorer object not set")
                Exit Sub
            End If
            Me.Text = m_explorer.NodeName & " List Selection"

            'D0115 Retrieve the Explorer List Columns collection
            m_explorerListColumnCollection = m_explorer.getListRowsColumns()
            If m_explorerListColumnCollection Is Nothing Then
                MsgBox("Explorer columns not defined for " & m_explorer.NodeName & "s")
                Exit Sub
            End If
            fltExplorer.ExplorerListColumnCollection = m_explorerListColumnCollection

            'D0115 Establish column headings
            grdList.Cols.Count = m_explorerListColumnCollection.Count + grdList.Cols.Fixed
            ' Only the header row is kept until refreshList sizes the grid to the data.
            grdList.Rows.Count = 1
            ' Cycle through m_explorerListColumns assigning list columns
            Dim col As Integer = grdList.Cols.Fixed
            For Each explorerListColumn In m_explorerListColumnCollection
                grdList.Item(0, col) = explorerListColumn.Caption
                With grdList.Cols.Item(col)
                    .Name = explorerListColumn.Column
                    .WidthDisplay = explorerListColumn.Width
                    ' Header and data cells get the same alignment. Any value other than Center or
                    ' Right becomes left aligned.
                    Select Case explorerListColumn.Alignment
                        Case HorizontalAlignment.Center
                            .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterTop
                            .TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterTop
                        Case HorizontalAlignment.Right
                            .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightTop
                            .TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightTop
                        Case Else
                            .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftTop
                            .TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftTop
                    End Select
                End With
                col += 1
            Next

            ' m_loading is still True here, so the CheckedChanged handler skips its refresh and
            ' the list is fetched once, by the call below.
            check_Favourites.Checked = GetSettingBoolean(ApplicationTitle, Me.Name & " - " & m_explorer.NodeName, "Favourites", False)

            button_Add.Enabled = m_explorer.canAdd
            button_Edit.Enabled = m_explorer.canEdit
            refreshList()
        Finally
            ' Runs on the early Exit Sub paths too, so later checkbox clicks always refresh.
            m_loading = False
        End Try

    End Sub
#End Region
#Region " frmNodeSelect_Closing - Save screen settings "
    Private Sub frmListAdviserComment_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Both keys include NodeName, so they can only be built when an explorer exists.
        If Not m_explorer Is Nothing Then
            SaveFormSettings(Me, Me.Name & " - " & m_explorer.NodeName)
            SaveSetting(ApplicationTitle, Me.Name & " - " & m_explorer.NodeName, "Favourites", CStr(check_Favourites.Checked))
        End If

    End Sub
#End Region
#Region " refreshList - Refresh the Owner List "
    Private Sub refreshList()

        Dim DataView As DataView
        Dim row As DataRow
        Dim col As Integer
        Dim i As Integer
        Dim explorerListColumn As ExplorerListColumn
        Dim lstItem As ListViewItem = Nothing
        Dim listRows As DataTable
        Dim currentRowIndex As Integer = 0


        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' Reset first so that a failed fetch leaves the count reading zero.
        Me.fltExplorer.Text = "0 items"
        If check_Favourites.Checked Then
            listRows = m_explorerFavourite.getListRows(Nothing)
        Else
            listRows = m_explorer.getListRows(Nothing)
        End If
        If listRows Is Nothing Then
            ' On failure the grid keeps its previous rows.
            MsgBox("Unable to display rows for " & m_explorer.NodeName & "s" & vbCrLf & "Error: " & m_explorer.LastError)
        Else

            DataView = New DataView(listRows)
            ' The filter expression comes from fltExplorer, which was given the same column
            ' collection in Load.
            DataView.RowFilter = fltExplorer.RowFilter

            If DataView.Count = 1 Then
                fltExplorer.Text = "1 item"
            Else
                fltExplorer.Text = DataView.Count & " items"
            End If

            ' The +1 allows for the header, so view row i is written to grid row i+1.
            grdList.Rows.Count = DataView.Count + 1
            currentRowIndex = 0
            For i = 0 To DataView.Count - 1
                row = DataView(i).Row
                col = grdList.Cols.Fixed
                For Each explorerListColumn In m_explorerListColumnCollection

                    'Set the row UserData to the row ID for subsequent searching
                    Dim rowID As Long = CLng(row(m_explorer.NodeKeyName))
                    grdList.Rows(i + 1).UserData = rowID
                    'DC0107b - Highlight the original value
                    If rowID & "" = m_ID & "" Then
                        currentRowIndex = i + 1
                    End If

                    'DC101
                    Dim cellValue As String
                    Try
                        ' Any failure reading the column shows "#Error" in that cell, and the rest
                        ' of the fill carries on.
                        cellValue = row.Item(explorerListColumn.Column) & ""
                    Catch ex As Exception
                        cellValue = "#Error"
                    End Try

                    If explorerListColumn.FilterColumnType = FilterColumnTypes.RTF Then
                        'Detail may be binary coded 
                        Try
                            ' Text that is not valid RTF throws on assignment and is shown as
                            ' "#Error".
                            m_rtbConvert.Rtf = cellValue
                            cellValue = m_rtbConvert.Text
                        Catch ex As Exception
                            cellValue = "#Error"
                        End Try
                    End If

                    grdList.Item(i + 1, col) = cellValue
                    col += 1
                Next

            Next

            grdList.AutoSizeRows()
            'DC0114 Restore the sort order and column
            grdList.Sort(GetSettingInteger(ApplicationTitle, Me.Name, "SortOrder", 0), GetSettingInteger(ApplicationTitle, Me.Name, "SortCol", 0))
            ' The highlighted row is therefore searched again by UserData; if several rows match,
            ' the last one wins.
            For i = 1 To grdList.Rows.Count - 1
                If grdList.Rows(i).UserData & "" = m_ID & "" Then
                    currentRowIndex = i
                End If
            Next

            'DC0107b Select (highlight) the original value
            If currentRowIndex > 0 Then
                ' Selects row currentRowIndex at column 0; the True argument scrolls it into view.
                grdList.Select(currentRowIndex, 0, True)
            End If
        End If

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
#End Region

    ''' <summary>
    ''' Rebuilt on every popup. The Select item appears only with a selection, and explorer items
    ''' that require a selection are skipped without one. Returns True when at least one item was
    ''' added.
    ''' </summary>
    Private Function populateContextMenu() As Boolean
        Dim Result As Boolean = False
        Dim rowIDs As New List(Of Integer)
        If grdList.Selection.IsValid Then
            ' Only the top row is taken, so rowIDs holds at most one ID. CInt throws
            ' OverflowException for a key beyond the Integer range.
            rowIDs.Add(CInt(grdList.Rows(grdList.Selection.TopRow).UserData))
        End If

        contextMenu_Action.SubItems.Clear()

        If m_explorer Is Nothing Then
            'Nothing to do
        Else

            If rowIDs.Count > 0 Then
                Dim buttonItem As DevComponents.DotNetBar.ButtonItem = New DevComponents.DotNetBar.ButtonItem("button_Select", "Select")
                buttonItem.Icon = g_iconOK
                AddHandler buttonItem.Click, AddressOf menuItem_Click
                contextMenu_Action.SubItems.Add(buttonItem)
            End If

            Dim bFirstMenu As Boolean = True
            For Each popupMenuItem As PopupMenuItem In m_explorer.PopupMenuItemCollection
                If Not popupMenuItem.RequireSelection Or rowIDs.Count > 0 Then
                    If popupMenuItem.RequireSelection AndAlso Not popupMenuItem.HasMultiSelect AndAlso rowIDs.Count > 1 Then
                        ' This popup menu item does not accept multi-selected nodes
                        Continue For
                    End If

                    Dim buttonItem As DevComponents.DotNetBar.ButtonItem = New DevComponents.DotNetBar.ButtonItem("contextButton_" & popupMenuItem.Text, popupMenuItem.Text)
                    buttonItem.Icon = popupMenuItem.Icon
                    ' The first explorer item starts a new group, which separates it from the
                    ' Select item.
                    buttonItem.BeginGroup = bFirstMenu
                    bFirstMenu = False
                    AddHandler buttonItem.Click, AddressOf Me.dotnetbar_ContextMenu_ItemClick

                    ' Each item gets the current ID list and explorer for use when it is clicked.
                    popupMenuItem.NodeIDCollection = rowIDs
                    popupMenuItem.ExplorerNode = m_explorer

                    buttonItem.Tag = popupMenuItem
                    contextMenu_Action.SubItems.Add(buttonItem)
                End If
            Next

            Result = contextMenu_Action.SubItems.Count > 0
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Used by the Select menu item. With text in the editor it first inserts the selected row's
    ''' comment and returns the combined RTF. Otherwise it returns the selected row's ID. With
    ''' neither, the dialog stays open.
    ''' </summary>
    Private Sub DoubleClickSelect()

        If rtbGeneralNotes.richtext_Detail.TextLength > 0 Then
            GetCurrent()
            m_comments = rtbGeneralNotes.richtext_Detail.Rtf
            Me.DialogResult = Windows.Forms.DialogResult.OK
        ElseIf grdList.Selection.IsValid Then
            'Set the ID of the selected list node
            m_ID = grdList.Rows(grdList.Selection.TopRow).UserData
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    ''' <summary>
    ''' Loads the selected row's AdviserComment, scoped to the current user's adviser ID, and
    ''' splices its RTF into the editor at the caret. Nothing happens without a valid selection or
    ''' when the load fails.
    ''' </summary>
    Private Sub GetCurrent()
        If grdList.Selection.IsValid Then
            Dim currentID As Object = grdList.Rows(grdList.Selection.TopRow).UserData

            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            'DC081
            Dim adviserComment As New AdviserComment(AdviserComment.KeyCols.AdviserID, g_currentUserAdviserID)
            If (adviserComment.loadDetail(EditModes.Edit, CLng(currentID))) Then
                With rtbGeneralNotes.richtext_Detail
                    ' A line break goes before the insert unless the caret is at the very start.
                    If .SelectionStart > 0 Then
                        .SelectedText = vbCrLf
                    End If
                    ' SelectedRtf replaces the current selection and leaves the caret just after
                    ' the inserted text.
                    .SelectedRtf = adviserComment.Comment
                    ' When the insert lands inside existing text, a break is added if the inserted
                    ' text did not end with one, then one more break is added. Inserting "abc"
                    ' mid-text thus ends with two breaks, leaving a blank line before the
                    ' following text.
                    If .SelectionStart < .Text.Length And .SelectionStart > 0 Then
                        Select Case .Text.Substring(.SelectionStart - 1, 1)
                            Case vbCr, vbLf
                            Case Else
                                .SelectedText = vbCrLf
                        End Select
                        .SelectedText = vbCrLf
                    End If
                End With
            End If
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End If

    End Sub

    Private Sub contextMenu_Action_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_Action.PopupOpen
        populateContextMenu()
    End Sub

    Private Sub dotnetbar_ContextMenu_ItemClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Show the modal form when its click menu item is clicked
        ' Execute
        Dim buttonItem As DevComponents.DotNetBar.ButtonItem = CType(sender, DevComponents.DotNetBar.ButtonItem)
        ' The Tag is set to a PopupMenuItem only for explorer items, so the Select item is ignored
        ' here.
        If buttonItem.Tag Is Nothing Then Exit Sub
        Dim popupMenuItem As PopupMenuItem = CType(buttonItem.Tag, PopupMenuItem)
        If popupMenuItem Is Nothing Then Exit Sub


        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' The modal flag is set only around this click, and the list is then refetched in case the
        ' action changed rows.
        popupMenuItem.ShowModalForm = True
        popupMenuItem.ClickMenuItem()

        popupMenuItem.ShowModalForm = False
        refreshList()
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub
    Private Sub menuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The menu Select path differs from OK in that it also inserts the selected row's comment
        ' first.
        DoubleClickSelect()
    End Sub
#Region "Form Button_Buy"
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Text in the editor wins over a row selection. With neither, DialogResult stays unset and
        ' the form stays open.
        If rtbGeneralNotes.richtext_Detail.TextLength > 0 Then
            m_comments = rtbGeneralNotes.richtext_Detail.Rtf
            Me.DialogResult = Windows.Forms.DialogResult.OK
        ElseIf grdList.Selection.IsValid Then
            'Set the ID of the selected list node
            m_ID = grdList.Rows(grdList.Selection.TopRow).UserData
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

#End Region

    Private Sub grdList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdList.MouseDown
        ' A click below the header selects that row. A header click selects row -1, so only the
        ' column is selected.
        If grdList.MouseRow >= grdList.Rows.Fixed Then
            grdList.Select(grdList.MouseRow, grdList.MouseCol, True)
        Else
            grdList.Select(-1, grdList.MouseCol, True)
        End If
    End Sub

    Private Sub grdList_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        grdList.AutoSizeRows()
    End Sub


    Private Sub fltExplorer_FilterApplied() Handles fltExplorer.FilterApplied
        ' A new filter expression needs a full refetch because the filter is applied when the
        ' DataView is built.
        refreshList()
    End Sub

    Private Sub chkFavourite_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        refreshList()
    End Sub
    Private Sub check_Favourites_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_Favourites.CheckedChanged
        ' Skipped during Load, which makes its own refresh call.
        If Not m_loading Then
            refreshList()
        End If
    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Emptying the editor makes OK fall back to returning the selected row's ID.
        rtbGeneralNotes.richtext_Detail.Clear()
    End Sub

    Private Sub grdList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdList.DoubleClick
        ' A double-click inserts the comment but does not close the dialog.
        GetCurrent()
    End Sub

    Private Sub button_Favourites_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Favourites.Click
        ' The favourites editor runs modally and is disposed before the list is refetched to pick
        ' up its changes.
        Dim form As Form = New frmAdviserFavourites(m_explorer, m_explorerFavourite)
        form.ShowDialog()
        form.Dispose()
        form = Nothing
        refreshList()
    End Sub

    Private Sub button_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Add.Click
        ' Assumes the explorer has at least one popup menu item; an empty collection throws here.
        m_explorer.PopupMenuItemCollection.Item(0).ShowModalForm = True
        m_explorer.executeAdd(m_explorer, 0, Nothing)
        refreshList()
    End Sub

    Private Sub button_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Edit.Click
        If grdList.Selection.IsValid Then
            'Set the ID of the selected list node
            Dim ID As Integer = DataUtil.convInteger(grdList.Rows(grdList.Selection.TopRow).UserData, 0)
            m_explorer.executeEdit(m_explorer, ID)
            refreshList()
        End If
    End Sub

    Private Sub button_Insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Insert.Click
        GetCurrent()
    End Sub

    Private Sub grdList_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdList.AfterSort
        ' Read back by refreshList on every fill.
        SaveSetting(ApplicationTitle, Me.Name, "SortCol", e.Col)
        SaveSetting(ApplicationTitle, Me.Name, "SortOrder", e.Order)
    End Sub

    Private Sub displayFavourites()
        ' Opens the favourites explorer's detail form with ID 0. The list is refetched only when
        ' favourites are the rows on show.
        Dim form As Form = m_explorerFavourite.formDetail(EditModes.Edit, 0L)
        If Not form Is Nothing Then
            form.ShowDialog()
            form.Dispose()

            If check_Favourites.Checked Then
                refreshList()
            End If
        End If
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
#End Region
