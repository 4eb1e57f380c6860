''' <summary>
''' Lists every row of a master explorer in a checkbox list view and ticks each row whose node key
''' appears among a second explorer's favourite rows. The load handler builds a leading "Favourite"
''' column plus one column per master list column, then refreshList fills the rows. Ticking or
''' unticking an item writes the change through the favourite explorer's IFavourite.UpdateFavourite,
''' and m_refresh stops that write while the list is being rebuilt. Column clicks sort through one
''' shared comparer, and the select-all box sets every item's tick, which goes through the same
''' write path.
''' </summary>
Public Class frmAdviserFavourites
    Private m_explorerMaster As SoilMate.Data.Explorer
    Private m_explorerFavourite As SoilMate.Data.Explorer
    Private m_explorerListColumnCollection As SoilMate.Data.ExplorerListColumnCollection
    ''' <summary>
    ''' Hidden RichTextBox reused for every RTF cell, only to turn RTF markup into plain text.
    ''' </summary>
    Private m_rtbConvert As New RichTextBox
    ''' <summary>
    ''' True while refreshList fills the list, so ItemCheck events raised by setting Checked on new
    ''' items are not saved as favourite changes.
    ''' </summary>
    Private m_refresh As Boolean
    Private m_listViewItemComparer As ListViewItemComparer

    Public Sub New(ByVal ExplorerMaster As SoilMate.Data.Explorer, ByVal ExplorerFavourite As SoilMate.Data.Explorer)

        InitializeComponent()

        Me.Icon = g_iconFavourite

        ' Both explorers are required because the other members use them without checking for
        ' Nothing.
        If ExplorerMaster Is Nothing Or ExplorerFavourite Is Nothing Then Throw New Exception("ExplorerMaster and  ExplorerFavourite must be defined")

        m_explorerMaster = ExplorerMaster
        m_explorerFavourite = ExplorerFavourite
    End Sub

    Private Sub frmAdviserFavourites_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The settings key adds the favourite explorer's node name, so each kind of favourite
        ' keeps its own entry; the closing handler saves under the same key.
        RestoreFormSettings(Me, Me.Name & " - " & m_explorerFavourite.NodeName, False)

        Me.Text = m_explorerMaster.NodeName & " favourites"

        m_explorerListColumnCollection = m_explorerMaster.getListRowsColumns
        If m_explorerListColumnCollection Is Nothing Then
            MsgBox("ExplorerMaster columns not defined for " & m_explorerMaster.NodeName & "s")
        Else
            With lvwExplorer
                ' Add columns
                .Clear()
                .View = View.Details
                .FullRowSelect = True
                .HideSelection = False

                .BeginUpdate()
                ' This column holds only the checkbox and is sized to 7.5% of the list width, e.g.
                ' a 533-pixel list gives CInt(39.975) = 40 pixels.
                .Columns.Add("Favourite", CInt(.Width * 0.075), HorizontalAlignment.Left)
                For Each expCol As SoilMate.Data.ExplorerListColumn In m_explorerListColumnCollection
                    .Columns.Add(expCol.Caption, expCol.Width, expCol.Alignment)
                Next

                ' Called between BeginUpdate and EndUpdate so the list repaints once; when no
                ' columns are defined the list is never filled.
                refreshList()
                .EndUpdate()
            End With
        End If
    End Sub

    Private Sub frmAdviserFavourites_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SaveFormSettings(Me, Me.Name & " - " & m_explorerFavourite.NodeName)
    End Sub

    Private Sub refreshList()
        m_refresh = True

        Try
            Dim expCol As SoilMate.Data.ExplorerListColumn
            Dim lvwItem As ListViewItem = Nothing
            Dim dtExplorer As DataTable
            Dim drExplorer As DataRow
            Dim dtFavourite As DataTable
            Dim drFavourite As DataRow
            Dim dblNodeKey As Int64
            Cursor.Current = Cursors.WaitCursor
            ' Used as a set of favourite node keys: values are Nothing and repeated keys are
            ' skipped.
            Dim htFavourites As New Hashtable

            dtExplorer = m_explorerMaster.getListRows(Nothing)
            ' Favourites this adviser has set
            dtFavourite = m_explorerFavourite.getListRows(Nothing)
            If dtFavourite IsNot Nothing Then
                For Each drFavourite In dtFavourite.Rows
                    ' Favourite rows are read with the master's key column name, so both tables
                    ' must carry that column.
                    dblNodeKey = drFavourite.Item(m_explorerMaster.NodeKeyName)
                    If htFavourites.ContainsKey(dblNodeKey) = False Then htFavourites.Add(dblNodeKey, Nothing)
                Next
            End If

            If dtExplorer Is Nothing Then
                MsgBox("Unable to display rows for " & m_explorerMaster.NodeName & "s" & vbCrLf & _
                    "Error: " & m_explorerMaster.LastError)
            Else
                With lvwExplorer
                    .Items.Clear()

                    Dim i As Int64 = 0
                    For Each drExplorer In dtExplorer.Rows
                        i += 1
                        lvwItem = Nothing

                        For Each expCol In m_explorerListColumnCollection
                            ' The first configured column creates the item: its text stays blank
                            ' under "Favourite", its value becomes the first subitem, and the
                            ' row's key goes into Tag. If the key is 17 and 17 is in the set, the
                            ' item starts ticked. Later columns append subitems in order, so each
                            ' cell lines up with its header.
                            If m_explorerListColumnCollection.IndexOf(expCol) = 0 Then
                                lvwItem = .Items.Add("")
                                lvwItem.SubItems.Add(drExplorer(expCol.Column) & "")
                                dblNodeKey = drExplorer(m_explorerMaster.NodeKeyName)
                                lvwItem.Tag = dblNodeKey
                                lvwItem.Checked = htFavourites.ContainsKey(dblNodeKey)
                            Else
                                Dim strValue As String
                                Try
                                    ' A cell that cannot be read shows "#Error" instead of
                                    ' aborting the whole refresh.
                                    strValue = drExplorer.Item(expCol.Column) & ""
                                Catch
                                    strValue = "#Error"
                                End Try
                                ' RTF values are shown as plain text; markup the RichTextBox
                                ' rejects also becomes "#Error".
                                If expCol.FilterColumnType = SoilMate.Data.FilterColumnTypes.RTF Then
                                    Try
                                        m_rtbConvert.Rtf = strValue
                                        strValue = m_rtbConvert.Text
                                    Catch
                                        strValue = "#Error"
                                    End Try
                                End If
                                lvwItem.SubItems.Add(strValue)
                            End If
                        Next
                    Next
                End With
            End If
        Catch ex As Exception
            MsgBox("WARNING: Could not refresh the favourites list due to an unexpected error : " & ex.Message, MsgBoxStyle.Information)
        End Try

        ' Reset after the Try block, so the cursor and the flag are restored even when an error
        ' was caught.
        Cursor.Current = Cursors.Default
        m_refresh = False
    End Sub

    Private Sub lvwExplorer_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwExplorer.ColumnClick
        If m_listViewItemComparer Is Nothing Then
            ' The first click creates the comparer and attaches it; later clicks only change its
            ' column, and the list's Sorting is then taken from it.
            m_listViewItemComparer = New ListViewItemComparer(e.Column, True)
            lvwExplorer.ListViewItemSorter = m_listViewItemComparer
        Else
            m_listViewItemComparer.Column = e.Column
        End If
        lvwExplorer.Sorting = m_listViewItemComparer.Sorting

        ' Sort the items in the list view.
        lvwExplorer.Sort()
    End Sub

    Private Sub lvwExplorer_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwExplorer.ItemCheck
        If m_refresh Then Return

        ' Without privilege, the change is undone by keeping the current value, so the tick never
        ' moves.
        If m_explorerFavourite.Privilged = False Then
            e.NewValue = e.CurrentValue
            Return
        End If

        ' Tag holds the node key stored by refreshList.
        Dim nodeKey As Int64 = lvwExplorer.Items(e.Index).Tag
        Dim fav As IFavourite = m_explorerFavourite
        ' If saving fails, the change is undone so the tick matches what is stored.
        If fav.UpdateFavourite(nodeKey, e.NewValue) = False Then
            MsgBox("Error changing " & m_explorerFavourite.NodeName & " Favourite." & vbCrLf & "Error: " & m_explorerFavourite.LastError, MsgBoxStyle.Exclamation)
            e.NewValue = e.CurrentValue
        End If

    End Sub

    ''' <summary>
    ''' Each item whose state changes raises ItemCheck, so the changes are saved, or refused, one
    ''' item at a time by the handler above.
    ''' </summary>
    Private Sub selectAll(ByVal pSelect As Boolean)
        For Each lvw As ListViewItem In lvwExplorer.Items
            lvw.Checked = pSelect
        Next
    End Sub

    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        selectAll(chkSelectAll.Checked)
    End Sub
End Class
