' Fills a list view with the rows of the explorer object behind the selected tree node, and shows
' a row count in the status bar. setNode binds the node, columns and filter. refresh then loads a
' DataTable through loadListView and draws it through refreshListView, either on the caller's
' thread or on a worker. Sort and row-filter changes redraw from the loaded table without
' reloading it. Drawing walks the sorted, filtered DataView and reconciles each position against
' the existing items by node ID, reusing, inserting or removing items, while the bound node and
' m_dt are guarded by locking on the instance.
Imports SoilMate.Data

Public Class ExplorerRefreshList
    ''' <summary>
    ''' Enum names are appended to the sort column, so ASC and DESC form the DataView sort clause
    ''' directly, such as "Name DESC".
    ''' </summary>
    Public Enum SortSequences
        ASC
        DESC
    End Enum

    Private m_frmExplorer As Form
    Private m_tvwExplorer As TreeView
    Private m_lvwExplorer As ListView
    Private m_sbrExplorer As StatusBar
    Private m_explorerNode As ExplorerNode = Nothing
    Private m_explorer As Explorer = Nothing
    Private m_explorerListColumnCollection As ExplorerListColumnCollection = Nothing
    Private m_explorerFilter As ExplorerFilter = Nothing
    ''' <summary>
    ''' Empty means no sort; setSort sets it and setNode resets it to empty.
    ''' </summary>
    Private m_sortColumn As String = ""
    Private m_sortSequence As SortSequences = SortSequences.ASC
    ''' <summary>
    ''' DataView row filter expression applied on every redraw; setNode resets it to empty.
    ''' </summary>
    Private m_rowFilter As String = ""
    ''' <summary>
    ''' Off-screen rich text box used only to turn RTF cell text into plain text.
    ''' </summary>
    Private m_rtbConvert As RichTextBox = New RichTextBox
    Private m_nodeText As String
    Private m_listThread As System.Threading.Thread
    ''' <summary>
    ''' Rows loaded by loadListView; Nothing means no node is bound or the load failed, and a redraw
    ''' then blanks the status bar.
    ''' </summary>
    Private m_dt As DataTable

    Public Sub New(ByVal frmExplorer As Form, ByVal tvwExplorer As TreeView, ByVal lvwExplorer As ListView, ByVal sbrExplorer As StatusBar)
        m_frmExplorer = frmExplorer
        m_tvwExplorer = tvwExplorer
        m_lvwExplorer = lvwExplorer
        m_sbrExplorer = sbrExplorer
    End Sub

    ''' <summary>
    ''' Stops the worker under the ThreadState test and drops the control references, so the object
    ''' cannot draw afterwards.
    ''' </summary>
    Public Sub Dispose()
        If m_listThread IsNot Nothing Then
            If (m_listThread.ThreadState And Threading.ThreadState.Running) = 0 Then
                m_listThread.Abort()
            End If
        End If
        m_listThread = Nothing
        m_frmExplorer = Nothing
        m_tvwExplorer = Nothing
        m_lvwExplorer = Nothing
        m_sbrExplorer = Nothing
    End Sub

    ''' <summary>
    ''' Leaves m_dt as Nothing, so rows appear only after a later refresh call.
    ''' </summary>
    Public Sub setNode(ByVal activeTreeNode As TreeNode, ByVal explorerListColumnCollection As ExplorerListColumnCollection, ByVal explorerFilter As ExplorerFilter)
        m_lvwExplorer.Items.Clear()

        ' A worker loads rows under the same lock, so it never sees the node half changed; a
        ' load already under way ends first, and its rows are cleared here.
        SyncLock Me
            m_explorerNode = Nothing
            m_explorer = Nothing
            m_explorerListColumnCollection = Nothing
            m_explorerFilter = Nothing
            m_dt = Nothing
            ' If either argument is missing, everything stays unbound and later redraws only blank
            ' the status bar.
            If activeTreeNode Is Nothing Or explorerListColumnCollection Is Nothing Then
                Exit Sub
            End If
            ' The tree node's Tag must hold an ExplorerNode whose NodeObject is an Explorer.
            m_explorerNode = activeTreeNode.Tag
            m_explorer = m_explorerNode.NodeObject
            m_explorerListColumnCollection = explorerListColumnCollection
            m_explorerFilter = explorerFilter
            m_sortColumn = ""
            m_sortSequence = SortSequences.ASC
            m_rowFilter = ""
        End SyncLock
    End Sub
    ''' <summary>
    ''' Choosing the same column again flips the direction, and a new column starts ascending;
    ''' setSort("Name") twice gives "Name ASC" then "Name DESC".
    ''' </summary>
    Public Sub setSort(ByVal SortColumn As String)
        If m_sortColumn = SortColumn Then
            If m_sortSequence = SortSequences.ASC Then
                m_sortSequence = SortSequences.DESC
            Else
                m_sortSequence = SortSequences.ASC
            End If
        Else
            m_sortColumn = SortColumn
            m_sortSequence = SortSequences.ASC
        End If
        ' Because the list is cleared first, updateListItem re-adds every row rather than matching
        ' existing items.
        m_lvwExplorer.Items.Clear()
        refreshListView()
    End Sub
    ''' <summary>
    ''' Redraws from the already loaded table; nothing is fetched again from the explorer.
    ''' </summary>
    Public Sub setRowFilter(ByVal RowFilter As String)
        m_rowFilter = RowFilter
        m_lvwExplorer.Items.Clear()
        refreshListView()
    End Sub
    ''' <summary>
    ''' With Wait, the work runs on the caller's thread and RefreshList chooses whether to reload
    ''' first; otherwise a new worker always reloads and redraws, whatever RefreshList says.
    ''' </summary>
    Public Sub refresh(ByVal Wait As Boolean, ByVal RefreshList As Boolean)
        If (Wait) Then
            If RefreshList Then
                loadListView()
            End If
            refreshListView()
        Else
            If m_listThread IsNot Nothing Then
                If (m_listThread.ThreadState And Threading.ThreadState.Running) = 0 Then
                    m_listThread.Abort()
                End If
            End If
            ' Only the latest worker is kept in m_listThread.
            m_listThread = New System.Threading.Thread(AddressOf refreshThread)
            m_listThread.Start()
        End If
    End Sub

    Private Sub refreshThread()
        loadListView()
        refreshListView()
    End Sub
    ''' <summary>
    ''' Holds the lock across the fetch so setNode cannot swap the node mid-load; if the fetch
    ''' fails, m_dt stays Nothing and the explorer's LastError is shown.
    ''' </summary>
    Private Sub loadListView()
        SyncLock Me
            m_dt = Nothing
            If m_explorer Is Nothing Then
                Exit Sub
            End If
            m_dt = m_explorer.getListRows(m_explorerFilter)
            If m_dt Is Nothing Then
                MsgBox("Unable to display rows for object " & m_explorer.GetType.ToString & vbCrLf & "Error: " & m_explorer.LastError)
                Exit Sub
            End If
        End SyncLock
    End Sub
    Private Sub refreshListView()
        ' The lock serialises redraws. The list view is touched only on its own thread, so a call
        ' from a worker is passed through Invoke and takes the lock there, never waiting on that
        ' thread while it holds the lock.
        If m_lvwExplorer.InvokeRequired Then
            m_lvwExplorer.Invoke(New MethodInvoker(AddressOf refreshListView))
        Else
            SyncLock Me
                refreshListView_Threadsafe()
            End SyncLock
        End If
    End Sub
    Private Sub refreshListView_Threadsafe()
        If m_dt Is Nothing Then
            'Node was not loaded
            m_nodeText = ""
            m_sbrExplorer.Text = m_nodeText
            Exit Sub
        End If

        m_frmExplorer.Cursor = Cursors.WaitCursor
        Dim ctr, listCount As Integer
        Dim dr As DataRow
        Dim dv As DataView = New DataView(m_dt)
        ' An empty Sort keeps the table's own row order.
        If m_sortColumn = "" Then
            dv.Sort = ""
        Else
            dv.Sort = (m_sortColumn & " " & m_sortSequence.ToString)
        End If
        dv.RowFilter = m_rowFilter
        ' With NodeName "Site", one row gives "Sites - 1 item listed" and three rows give "Sites -
        ' 3 items listed".
        m_nodeText = m_explorer.NodeName & "s - " & dv.Count & " item"
        If dv.Count <> 1 Then
            m_nodeText &= "s"
        End If
        m_nodeText &= " listed"
        m_sbrExplorer.Text = m_nodeText

        ' BeginUpdate stops the list repainting for each item while many items change.
        m_lvwExplorer.BeginUpdate()
        listCount = dv.Count - 1

        For ctr = 0 To listCount
            dr = dv(ctr).Row
            updateListItem(ctr, dr)
        Next ctr
        ' Items past the last view row are left over from earlier contents; removing at index rms
        ' repeatedly trims them from the end.
        Dim rms As Integer = listCount + 1
        While m_lvwExplorer.Items.Count > rms
            m_lvwExplorer.Items.RemoveAt(rms)
        End While
        m_lvwExplorer.EndUpdate()
        m_frmExplorer.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Makes list position row show dr by looking for an item with the same key at or after row; if
    ''' one is found, the items between are deleted and its cells refreshed, otherwise a new item is
    ''' inserted at row, or appended when row is past the end.
    ''' </summary>
    Private Sub updateListItem(ByVal row As Integer, ByVal dr As DataRow)
        Dim li As ListViewItem = Nothing
        Dim newNode As ExplorerNode = Nothing
        Dim elc As ExplorerListColumn
        Dim insertRow As Boolean = False
        ' The key column named by NodeKeyName must convert to Long, and it is matched against the
        ' NodeID in each item's Tag.
        Dim key As Long = dr(m_explorer.NodeKeyName)
        Dim suIndex As Integer
        Dim itemText As String

        If row < m_lvwExplorer.Items.Count Then
            suIndex = row
            While (suIndex < m_lvwExplorer.Items.Count)
                li = m_lvwExplorer.Items(suIndex)
                newNode = li.Tag
                If newNode.NodeID = key Then
                    'Node already exists & is in correct position
                    Exit While
                End If
                newNode = Nothing
                suIndex = suIndex + 1
            End While
            If newNode Is Nothing Then
                insertRow = True
            Else
                ' Each RemoveAt(row) moves the matched item up one place; an item found at 5 for
                ' row 2 takes three removals.
                While suIndex <> row
                    m_lvwExplorer.Items.RemoveAt(row)
                    suIndex = suIndex - 1
                End While
                'Update subitem columns
                For Each elc In m_explorerListColumnCollection
                    Try
                        ' Appending an empty string turns DBNull into empty text.
                        itemText = dr.Item(elc.Column) & ""
                        If elc.FilterColumnType = FilterColumnTypes.RTF Then
                            'Convert rtf format to text
                            m_rtbConvert.Rtf = itemText
                            itemText = m_rtbConvert.Text
                        End If
                    Catch
                        itemText = "#Error"
                    End Try
                    ' The sub item index is the column's position in the collection, so the first
                    ' column rewrites the item's own text.
                    li.SubItems(m_explorerListColumnCollection.IndexOf(elc)).Text = itemText
                Next

                Exit Sub
            End If
        End If
        ' Each new item gets its own ExplorerNode carrying the row key and the bound explorer
        ' object, which later redraws match on.
        newNode = New ExplorerNode
        newNode.NodeID = key
        newNode.NodeObject = m_explorerNode.NodeObject
        For Each elc In m_explorerListColumnCollection
            ' The first column creates the item and the rest add sub items in collection order.
            If m_explorerListColumnCollection.IndexOf(elc) = 0 Then
                If insertRow Then
                    ' Appending puts the item at position row as well, because all earlier
                    ' positions are already filled.
                    li = m_lvwExplorer.Items.Insert(row, dr(elc.Column) & "")
                Else
                    li = m_lvwExplorer.Items.Add(dr(elc.Column) & "")
                End If
                li.Tag = newNode
            Else
                Try
                    itemText = dr.Item(elc.Column) & ""
                    If elc.FilterColumnType = FilterColumnTypes.RTF Then
                        'Convert rtf format to text
                        m_rtbConvert.Rtf = itemText
                        itemText = m_rtbConvert.Text
                    End If
                Catch
                    itemText = "#Error"
                End Try
                li.SubItems.Add(itemText)
            End If
        Next
    End Sub

End Class
