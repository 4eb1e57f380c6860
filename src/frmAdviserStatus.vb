' Lists every row the adviser data object returns, with a first checkbox column that shows each
' row's Active value and writes changes back through the adviser. Load builds the column headers
' from the adviser's column collection and then calls refreshList to fill the rows. refreshList
' raises m_refresh so the checks it sets are not sent back as edits. Header clicks sort through
' one shared comparer. Window settings are saved and restored under a key that includes the
' adviser's node name.
Option Explicit On

Public Class frmAdviserStatus

    Private m_adviser As New SoilMate.Data.Adviser
    Private m_explorerListColumnCollection As SoilMate.Data.ExplorerListColumnCollection
    ''' <summary>
    ''' Never shown; used only to turn RTF markup into plain text for RTF columns.
    ''' </summary>
    Private m_rtbConvert As New System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' True while refreshList fills the list, so lvwExplorer_ItemCheck ignores the checks set from
    ''' the data.
    ''' </summary>
    Private m_refresh As Boolean = False
    Private m_listViewItemComparer As ListViewItemComparer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Initialize form icon
        Me.Icon = SoilMate.g_iconSoilMateExplorer

    End Sub

    Private Sub frm_AdviserStatus_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim ec As SoilMate.Data.ExplorerListColumn
        Dim columnHeader As ColumnHeader

        'Restore form settings
        Call SoilMate.RestoreFormSettings(Me, Me.Name + " - " & m_adviser.NodeName, False)

        'Get list columns to be displayed and ordered
        m_explorerListColumnCollection = m_adviser.getListRowsColumns
        ' Without columns, the list stays empty and no rows are loaded.
        If m_explorerListColumnCollection Is Nothing Then
            MsgBox("Adviser columns not defined for " & m_adviser.NodeName & "s")
            Exit Sub
        End If

        With Me.lvwExplorer
            .Clear()
            .View = View.Details
            .FullRowSelect = True
            .HideSelection = False
            .BeginUpdate()
            'Add active checkbox column first (7.5% of list width)
            columnHeader = .Columns.Add("Active", CInt(.Width * 0.075), HorizontalAlignment.Left)

            For Each ec In Me.m_explorerListColumnCollection

                columnHeader = .Columns.Add(ec.Caption, ec.Width, ec.Alignment)

            Next

            refreshList()

            .EndUpdate()
        End With
    End Sub

    Private Sub frmAdviserFavourites_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Uses the same key as the restore in Load, so the next opening for the same node name
        ' gets these settings back.
        Call SoilMate.SaveFormSettings(Me, Me.Name & " - " & m_adviser.NodeName)
    End Sub


    Private Sub refreshList()
        Dim ec As SoilMate.Data.ExplorerListColumn
        Dim nodeCount As Long
        Dim sText As String
        Dim dataTable As DataTable
        Dim newItem As ListViewItem = Nothing

        m_refresh = True
        Try

        Cursor.Current = Cursors.WaitCursor

        dataTable = m_adviser.getListRows(Nothing)

        With lvwExplorer
            .Items.Clear()
            nodeCount = 0

            For Each row As DataRow In dataTable.Rows
                nodeCount = nodeCount + 1

                newItem = Nothing
                For Each ec In Me.m_explorerListColumnCollection
                    ' The first collection column starts a new item whose own text stays empty to
                    ' carry the checkbox; its value goes into the first subitem, and the node key
                    ' and Active flag come from the row.
                    If m_explorerListColumnCollection.IndexOf(ec) = 0 Then
                        'Add new item with active flag
                        newItem = .Items.Add("")
                        newItem.SubItems.Add(row.Item(ec.Column) & "")

                        Dim nodeKey As Long = CLng(row.Item(m_adviser.NodeKeyName))
                        newItem.Tag = nodeKey
                        newItem.Checked = CBool(row.Item("Active"))
                    Else
                        Try
                            ' A column missing from the row throws, and that cell shows #Error
                            ' instead of stopping the refresh.
                            sText = row.Item(ec.Column) & ""
                        Catch ex As Exception
                            sText = "#Error"
                        End Try

                        If ec.FilterColumnType = Data.FilterColumnTypes.RTF Then
                            'Convert RTF to text
                            'User RTF control to convert to text
                            m_rtbConvert.Rtf = sText
                            sText = m_rtbConvert.Text

                        End If

                        newItem.SubItems.Add(sText)
                    End If
                Next

            Next
        End With

        Finally
            ' Runs even if loading throws, so neither the wait cursor nor m_refresh stays set.
            Cursor.Current = Cursors.Default
            m_refresh = False
        End Try
    End Sub

    Private Sub lvwExplorer_ColumnClick(sender As System.Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwExplorer.ColumnClick

        If m_listViewItemComparer Is Nothing Then
            'Create listview item comparer object for sorting list
            m_listViewItemComparer = New ListViewItemComparer(e.Column, True)

            'Listview inherits sorting from listviewitemcomparer class
            lvwExplorer.ListViewItemSorter = m_listViewItemComparer

        Else
            ' One comparer is kept after the first click; later clicks only change its Column, and
            ' the list's Sorting is then read back from it.
            m_listViewItemComparer.Column = e.Column

        End If
        lvwExplorer.Sorting = m_listViewItemComparer.Sorting
        lvwExplorer.Sort()
    End Sub

    Private Sub lvwExplorer_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwExplorer.ItemCheck
        If m_refresh Then Exit Sub

        'Make change active status
        Dim nodeKey As Long = CLng(lvwExplorer.Items.Item(e.Index).Tag)

        ' Setting NewValue back to CurrentValue undoes the click when saving fails, so the
        ' checkbox keeps matching the stored flag.
        If Not m_adviser.SetActiveFlag(CInt(nodeKey), e.NewValue) Then
            MsgBox("Error changing " & m_adviser.NodeName & " Active Status." & vbCrLf & "Error: " & m_adviser.LastError, MsgBoxStyle.Exclamation)
            e.NewValue = e.CurrentValue
        End If

    End Sub
End Class
