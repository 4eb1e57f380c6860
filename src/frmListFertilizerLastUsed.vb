' Lets the user pick a recently used recommendation, from all of them or from the current
' adviser's favourites, and copy its blends, with their last application rates, into the caller's
' local recommendation. Load builds the columns of both lists and fills the upper list. Selecting
' a row fills the lower list with that recommendation's blends. Both that step and doSelect pass
' the blend table through getFPDBlendRates, which adds the Rate column. The sort column and order,
' the crop cycle value and the LINQ context are kept in fields and shared by several handlers, and
' the favourites checkbox state is saved between sessions.
Imports SoilMate.Data
Imports SoilMate.Recommendation


Public Class frmListFertilizerLastUsed
    ''' <summary>
    ''' Decides which collection of m_localRecommendation doSelect writes into; any mode other than
    ''' Fertilizer or Actual makes doSelect return without closing the form.
    ''' </summary>
    Private m_selectMode As selectModes
    Private m_localRecommendation As localRecommendation

    Private Const c_sortAsc As String = "ASC"
    Private Const c_sortDesc As String = "DESC"
    ''' <summary>
    ''' An empty string means no sort, so rows keep the order the data source returned.
    ''' </summary>
    Private m_sortColumn As String = ""
    Private m_sortSequence As String = c_sortAsc
    ''' <summary>
    ''' Its NodeName is part of the settings key, so it must be created before the constructor
    ''' restores the form settings and must still exist at Closing.
    ''' </summary>
    Private m_recommendation As New Data.Recommendation
    Private m_recommendationListColumnCollection As ExplorerListColumnCollection
    Private m_recommendationBlend As New RecommendationBlend
    Private m_recommendationBlendListColumnCollection As ExplorerListColumnCollection
    Private m_rtbConvert As New RichTextBox

    ''' <summary>
    ''' Keyed on the current user's adviser ID, so the favourites list and the favourites editor
    ''' show only that adviser's recommendations.
    ''' </summary>
    Private m_adviserRecommendation As New Data.AdviserRecommendation(AdviserRecommendation.KeyCols.AdviserID, g_currentUserAdviserID)
    Private _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
    ''' <summary>
    ''' Shared by doSelect and the blend list. doSelect overwrites it from each blend it copies, and
    ''' refreshRecommendationBlendList only looks up crop cycle labels while it has a value.
    ''' </summary>
    Private m_CropCycle As System.Nullable(Of Integer)

    ''' <summary>
    ''' Callers can preset the crop cycle before the form is shown. Reading it after a fertilizer
    ''' selection gives the cycle of the last blend copied, or the earlier value if that blend was
    ''' not found.
    ''' </summary>
    Public Property CropCycleID() As System.Nullable(Of Integer)
        Get
            Return m_CropCycle
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            m_CropCycle = value
        End Set
    End Property

    Public Sub New(ByVal selectMode As selectModes, ByVal localRecommendation As SoilMate.Recommendation.localRecommendation)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.SoilMate
        m_selectMode = selectMode
        m_localRecommendation = localRecommendation

        ' The settings key must match the one used in Closing. For example, it is the form name, "
        ' - ", and the node name.
        ' Mono measures its default font wider than the designer's and scales the form at Load, so
        ' a saved size restored here grew on every open; the scaling is done before the restore.
        ApplyAutoScaling()
        RestoreFormSettings(Me, Me.Name & " - " & m_recommendation.NodeName, False)
    End Sub

    Private Sub frmListFertilizerLastUsed_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both column sets come from the data objects. The blend set then gets two more columns
        ' that are not in its query: Rate, which getFPDBlendRates adds, and CropCycleID, which is
        ' filled in the Catch of refreshRecommendationBlendList.
        m_recommendationListColumnCollection = m_recommendation.getListRowsColumns
        m_recommendationBlendListColumnCollection = m_recommendationBlend.getListRowsColumns
        If m_recommendationBlendListColumnCollection IsNot Nothing Then
            m_recommendationBlendListColumnCollection.Add("Rate", 100, FilterColumnTypes.Number)
            m_recommendationBlendListColumnCollection.Add("CropCycleID", "Crop Cycle", 200, FilterColumnTypes.Text)
        End If

        ' If either column set is missing, only a message is shown and both lists stay empty, so
        ' OK and double-click do nothing because nothing can be selected.
        If m_recommendationListColumnCollection Is Nothing Then
            MsgBox("Explorer columns not defined for " & m_recommendation.NodeName & "s", MsgBoxStyle.OkOnly)
        ElseIf m_recommendationBlendListColumnCollection Is Nothing Then
            MsgBox("Explorer columns not defined for " & m_recommendationBlend.NodeName & "s", MsgBoxStyle.OkOnly)
        Else
            displayColumns(Me.lvwExplorer, m_recommendationListColumnCollection)
            displayColumns(Me.lvwProducts, m_recommendationBlendListColumnCollection)
            ' Setting Checked raises CheckedChanged when the saved value differs from the designer
            ' value, which refreshes and saves once before the explicit refresh below.
            Me.chkFavourites.Checked = GetSettingBoolean(ApplicationTitle, "System", "RecommendationFavourites", False)
            refreshRecommendationList()

            'select the first item in the listview
            If Me.lvwExplorer.Items.Count > 0 Then
                ' Selecting the first row raises SelectedIndexChanged, which fills the product
                ' list for it.
                Me.lvwExplorer.Items(0).Selected = True
            End If
        End If
    End Sub

    Private Sub frmListFertilizerLastUsed_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If m_recommendation IsNot Nothing Then
            SaveFormSettings(Me, Me.Name & " - " & m_recommendation.NodeName)
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        doSelect()
    End Sub

    Private Sub doSelect()
        ' Exactly one row must be selected, because its Tag (the recommendation key set in
        ' refreshRecommendationList) chooses the blends to copy.
        If lvwExplorer.SelectedItems.Count <> 1 Then
        Else
            Dim dt As DataTable
            m_recommendationBlend.KeyColumn(RecommendationBlend.KeyCols.RecommendationID, CLng(lvwExplorer.SelectedItems(0).Tag))
            dt = m_recommendationBlend.getListRows()

            If dt Is Nothing Then Exit Sub
            ' Adds the Rate column read below. Each pass re-queries the blends, so the table is
            ' fresh each time.
            getFPDBlendRates(dt)
            Dim FPDBlendID As Integer = 0

            'loop through the existing items to build a FPD blend
            For Each dr As DataRow In dt.Rows
                Dim lBlend As ILocalBlendSelection
                Select Case m_selectMode
                    Case selectModes.Fertilizer
                        ' Looks up the blend's crop cycle through LINQ. When no record matches,
                        ' m_CropCycle keeps its earlier value and that value is copied into this
                        ' blend.
                        FPDBlendID = CInt(dr("RecommendationBlendID"))

                        Dim dtb As Linq.RecommendationBlend = (From sod In _smDB.RecommendationBlends
                                                              Where sod.RecommendationBlendID = FPDBlendID
                                                              Select sod).FirstOrDefault()
                        If dtb IsNot Nothing Then m_CropCycle = dtb.Sugar_CropCycleID

                        Dim localRecommendationBlend As New SoilMate.Recommendation.localRecommendationBlend
                        If (m_CropCycle.HasValue) Then
                            localRecommendationBlend.CropCycleID = m_CropCycle
                        Else
                            localRecommendationBlend.CropCycleID = Nothing
                        End If
                        ' Each selected blend is appended, so choosing twice adds the blends twice
                        ' to the caller's collection.
                        m_localRecommendation.localRecommendationBlendCollection.Add(localRecommendationBlend)

                        lBlend = localRecommendationBlend
                    Case selectModes.Actual

                        Dim localRecommendationBlend As New SoilMate.Recommendation.localRecommendationBlendActual
                        m_localRecommendation.localRecommendationBlendActualCollection.Add(localRecommendationBlend)

                        lBlend = localRecommendationBlend
                    Case Else
                        Exit Sub
                End Select

                'now load the local recommendation blend with the application rate and recommendation
                With lBlend
                    .ApplicationCommentID = CLng(dr("ApplicationCommentID"))
                    .TimingCommentID = CLng(dr("TimingCommentID"))
                    ' Appending an empty string turns DBNull into "", so a null FPDBlendID marks
                    ' the row as an other-blend row.
                    If dr("FPDBlendID") & "" <> "" Then
                        .BlendSelection = BlendSelections.FPDBlend
                        .FPDBlendID = dr("FPDBlendID")
                    Else
                        .BlendSelection = BlendSelections.OtherBlend
                        .OtherBlendID = dr("OtherBlendID")

                    End If

                    Dim cnt As Integer = 0
                    ' The same rate is written once per evaluation in the caller's recommendation,
                    ' by position. For example, with three evaluations and a rate of 120, Rate(0),
                    ' Rate(1) and Rate(2) all become 120. With no evaluations, no rate is set.
                    For Each dtl As SoilMate.Recommendation.localRecommendationEvaluation In Me.m_localRecommendation.localRecommendationEvaluationCollection
                        .Rate(cnt) = CDbl(dr("Rate"))
                        cnt = cnt + 1
                    Next

                    ' The application type is optional, so a null leaves the blend's
                    ' FPDApplicationTypeID unchanged.
                    If Not IsDBNull(dr("FPDApplicationTypeID")) Then
                        .FPDApplicationTypeID = CLng(dr("FPDApplicationTypeID"))
                    End If
                End With

            Next

            ' Setting DialogResult closes a modal form and tells the caller that its local
            ' recommendation now holds the copied blends.
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
    ''' <summary>
    ''' Clear removes both the items and the columns, so the columns are added in collection order.
    ''' lvwExplorer_ColumnClick relies on this to map a header index back to its collection entry.
    ''' </summary>
    Private Sub displayColumns(ByVal lvw As ListView, ByVal ListColumnCollection As ExplorerListColumnCollection)
        With lvw
            .Clear()
            .View = View.Details

            .FullRowSelect = True
            .HideSelection = False

            .BeginUpdate()
            For Each clm As ExplorerListColumn In ListColumnCollection
                .Columns.Add(clm.Caption, clm.Width, clm.Alignment)
            Next
            .EndUpdate()
        End With
    End Sub


    ''' <summary>
    ''' The checkbox chooses the source, favourites or all last used. If the query returns nothing,
    ''' the error comes from whichever object was queried and the list keeps its earlier rows.
    ''' </summary>
    Private Sub refreshRecommendationList()
        Dim lvi As ListViewItem = Nothing
        Dim elc As ExplorerListColumn

        Cursor.Current = Cursors.WaitCursor
        Dim dt As DataTable
        If Me.chkFavourites.Checked Then
            dt = m_adviserRecommendation.getLastUsed
        Else
            dt = m_recommendation.getLastUsed
        End If


        If dt Is Nothing Then
            MsgBox("Unable to display rows for " & m_recommendation.NodeName & "s" & vbCrLf & "Error: " & If(Me.chkFavourites.Checked, m_adviserRecommendation.LastError, m_recommendation.LastError), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Dim dv As New DataView(dt)
        With Me.lvwExplorer
            .Items.Clear()
            .BeginUpdate()

            ' The sort text is a DataView expression such as "Name ASC". It is built from the
            ' column name, so it works only for columns that exist in the table.
            If m_sortColumn = "" Then
                dv.Sort = ""
            Else
                dv.Sort = m_sortColumn & " " & m_sortSequence
            End If

            For intRow As Integer = 0 To dv.Count - 1
                Dim dr As DataRow = dv(intRow).Row
                lvi = Nothing
                For Each elc In m_recommendationListColumnCollection

                    ' The first column creates the item and stores the row key in Tag for doSelect
                    ' and for the blend refresh. Later columns become sub-items in the same order
                    ' as the headers.
                    If m_recommendationListColumnCollection.IndexOf(elc) = 0 Then

                        lvi = .Items().Add(dr(elc.Column) & "")
                        lvi.Tag = CLng(dr(m_recommendation.NodeKeyName))
                    Else
                        Dim strColumnData As String
                        Try
                            strColumnData = dr(elc.Column) & ""
                        Catch
                            strColumnData = "#Error"
                        End Try
                        ' RTF text is shown as plain text by loading it into a hidden RichTextBox
                        ' and reading Text back.
                        If elc.FilterColumnType = FilterColumnTypes.RTF Then
                            m_rtbConvert.Rtf = strColumnData
                            strColumnData = m_rtbConvert.Text
                        End If
                        lvi.SubItems.Add(strColumnData)
                    End If
                Next
            Next
            .EndUpdate()
        End With
        Cursor.Current = Cursors.Default

    End Sub


    Private Sub refreshRecommendationBlendList(ByVal RecommendationID As Long)
        Dim lvi As ListViewItem = Nothing
        Dim elc As ExplorerListColumn

        Cursor.Current = Cursors.WaitCursor
        m_recommendationBlend.KeyColumn(RecommendationBlend.KeyCols.RecommendationID, RecommendationID)
        Dim dt As DataTable = m_recommendationBlend.getListRows()

        If dt Is Nothing Then
            MsgBox("Unable to display rows for " & m_recommendationBlend.NodeName & "s" & vbCrLf & "Error: " & m_recommendationBlend.LastError, MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' Adds and fills Rate before the rows are shown, so the Rate column added at Load can be
        ' read.
        getFPDBlendRates(dt)

        With Me.lvwProducts
            .Items.Clear()
            .BeginUpdate()

            For Each dr As DataRow In dt.Rows
                lvi = Nothing
                For Each elc In m_recommendationBlendListColumnCollection

                    If m_recommendationBlendListColumnCollection.IndexOf(elc) = 0 Then

                        lvi = .Items().Add(dr(elc.Column) & "")
                        lvi.Tag = CLng(dr(m_recommendationBlend.NodeKeyName))
                    Else
                        Dim strColumnData As String
                        Try
                            strColumnData = dr(elc.Column) & ""
                        Catch
                            ' CropCycleID is not a column of the blend table, so reading it throws
                            ' and it is filled here. The label is looked up only while m_CropCycle
                            ' has a value, which comes from the property or an earlier selection;
                            ' otherwise the cell is blank.
                            If elc.Column = "CropCycleID" Then
                                If m_CropCycle.HasValue Then

                                    Dim cp As System.Nullable(Of Integer) = (From sod In _smDB.RecommendationBlends
                                                                                                  Where sod.RecommendationBlendID = CInt(dr("RecommendationBlendID"))
                                                                                                  Select sod.Sugar_CropCycleID).FirstOrDefault

                                    ' Maps the stored cycle number to a label: 1 gives "Plant", 2
                                    ' gives "Ratoon 1", 3 gives "Ratoon 2", and anything else,
                                    ' including no value, gives a blank.
                                    Select Case cp
                                        Case 1
                                            strColumnData = "Plant"
                                        Case 2
                                            strColumnData = "Ratoon 1"
                                        Case 3
                                            strColumnData = "Ratoon 2"
                                        Case Else
                                            strColumnData = ""
                                    End Select
                                Else
                                    strColumnData = ""
                                End If
                            Else
                                ' Any other unreadable column shows "#Error", as in the
                                ' recommendation list.
                                strColumnData = "#Error"
                            End If

                        End Try

                        If elc.FilterColumnType = FilterColumnTypes.RTF Then
                            m_rtbConvert.Rtf = strColumnData
                            strColumnData = m_rtbConvert.Text
                        End If
                        lvi.SubItems.Add(strColumnData)
                    End If
                Next
            Next
            .EndUpdate()
        End With
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds an untyped Rate column and fills it per row from the last rate recorded for that blend,
    ''' application comment and timing comment. Rows with neither an FPD nor an other blend keep a
    ''' null Rate.
    ''' </summary>
    Private Sub getFPDBlendRates(ByVal _dt As DataTable)
        Dim fpd As New FPD_Blend

        ' ct and pt are set only for FPD rows, so an other-blend row passes whatever the last FPD
        ' row left, or Nothing if no FPD row came before it.
        Dim ct, pt As Object
        ' Declared once for the whole loop, so a row gets the value left in _rate after its call.
        ' That may be the previous row's rate if the call leaves it unchanged.
        Dim _rate As Double
        _dt.Columns.Add("Rate")

        For Each _dr As DataRow In _dt.Rows
            If Not (TypeOf _dr("FPDBlendID") Is System.DBNull) Then
                Try
                    ct = _dr("ApplicationCommentID")
                    pt = _dr("TimingCommentID")
                Catch ex As Exception
                End Try

                ' If the call fails with the row's RecommendationID, for example when that column
                ' is missing, it is retried with Nothing instead.
                Try
                    fpd.LastApplicationTimingCommentRate(_dr("FPDBlendID"), ct, pt, _rate, False, _dr("RecommendationID"))
                Catch ex As Exception
                    fpd.LastApplicationTimingCommentRate(_dr("FPDBlendID"), ct, pt, _rate, False, Nothing)
                End Try

                _dr("Rate") = _rate
            Else
                If Not (TypeOf _dr("OtherBlendID") Is System.DBNull) Then
                    Try
                        ' True marks the ID as an other blend, where the FPD branch passes False.
                        fpd.LastApplicationTimingCommentRate(_dr("OtherBlendID"), ct, pt, _rate, True, _dr("RecommendationID"))
                    Catch ex As Exception
                        fpd.LastApplicationTimingCommentRate(_dr("OtherBlendID"), ct, pt, _rate, True, Nothing)
                    End Try
                    _dr("Rate") = _rate
                End If
            End If
        Next

    End Sub

    Private Sub lvwExplorer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwExplorer.DoubleClick
        doSelect()
    End Sub

    Private Sub contextMenu_Action_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_Action.PopupOpen
        ' Select is offered only when exactly one row is selected, the same condition doSelect
        ' checks.
        Me.menu_Select.Visible = (Me.lvwExplorer.SelectedItems.Count = 1)
    End Sub
    Private Sub menu_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_Select.Click
        doSelect()
    End Sub
    Private Sub menu_Favourites_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menu_Favourites.Click
        displayFavourites()
    End Sub

    Private Sub lvwExplorer_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwExplorer.ColumnClick
        'sort the listview based on the column clicked
        Dim elc As ExplorerListColumn = m_recommendationListColumnCollection(e.Column)

        ' Clicking the sorted column again reverses its order, and clicking another column sorts
        ' by that column ascending. For example, Name, then Name, then Date gives "Name ASC", then
        ' "Name DESC", then "Date ASC".
        If m_sortColumn = elc.Column Then
            If m_sortSequence = c_sortAsc Then
                m_sortSequence = c_sortDesc
            Else
                m_sortSequence = c_sortAsc
            End If
        Else
            m_sortColumn = elc.Column
            m_sortSequence = c_sortAsc
        End If

        refreshRecommendationList()
    End Sub

    Private Sub lvwExplorer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwExplorer.SelectedIndexChanged
        'refresh all other panels on this control
        If lvwExplorer.SelectedItems.Count = 1 Then
            refreshRecommendationBlendList(CLng(lvwExplorer.SelectedItems(0).Tag))
        Else
            lvwProducts.Items.Clear()
        End If
    End Sub

    Private Sub cmdFavourites_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFavourites.Click
        displayFavourites()
    End Sub


    Private Sub displayFavourites()
        ' Opens the adviser's favourites editor. When the editor is closed, the list is reloaded
        ' only if favourites are on screen, since edits there cannot change the full last-used
        ' list.
        Dim frm As System.Windows.Forms.Form = m_adviserRecommendation.formDetail(EditModes.Edit, 0)
        If frm Is Nothing Then
        Else
            frm.ShowDialog()
            frm.Dispose()
            If Me.chkFavourites.Checked Then
                refreshRecommendationList()
            End If
        End If
    End Sub

    Private Sub chkFavourites_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFavourites.CheckedChanged
        ' The list is reloaded before the choice is saved, so the saved state always matches what
        ' is shown and is restored at the next Load.
        refreshRecommendationList()
        SaveSetting(ApplicationTitle(), "System", "RecommendationFavourites", Me.chkFavourites.Checked)

    End Sub

End Class
