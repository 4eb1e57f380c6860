' Shows a modal picker for a fertilizer blend. The blend comes from the full blend list, the
' current adviser's favourites or the locally kept other blends, filtered by application type and
' optionally by supplier, and the choice is recorded with per-paddock-section rates and
' application and timing comments. The public constructors choose between adding a new blend entry
' to a localRecommendation and editing an existing planned or actual blend through
' ILocalBlendSelection, and whether that field is Nothing is the switch used throughout. Checking
' a list radio button sets m_explorer and runs changeListType, refreshColumns and refreshList.
' Selecting a single row then pulls the last comments and rate used for that blend and fills the
' analysis grids. On OK, selectItem validates, stores the row's key in ID, writes the choice back
' and closes with DialogResult OK.
Imports SoilMate.Data
Imports SoilMate.Recommendation
Imports SoilMate.Data.DataUtil
Imports System.ComponentModel


''' <summary>
''' Callers show the form as a dialog and, on DialogResult OK, read ID and ApplicationType; any
''' added or edited blend entry has already been written into the recommendation objects passed in.
''' </summary>
Public Class frmListFertilizer


#Region "Definitions"
    ''' <summary>
    ''' Persisted as an integer under the "ListType" setting, so the member order fixes the stored
    ''' values (All 0, Favourites 1, Other 2).
    ''' </summary>
    Private Enum ListTypes
        [All]
        Favourites
        Other
    End Enum
    Private m_autoChangeComments As Boolean
    Private m_localRecommendation As localRecommendation
    Private m_selectMode As selectModes
    Private m_explorerListColumnCollection As ExplorerListColumnCollection
    Private m_nodeKeyName As String
    ''' <summary>
    ''' Both flags default to True and are overwritten by every public constructor from its optional
    ''' arguments.
    ''' </summary>
    Private m_requireComments As Boolean = True
    Private m_useLastComment As Boolean = True

    ''' <summary>
    ''' Only the constructor for a new selection replaces this from settings; the editing
    ''' constructors keep Favourites unless initLocalBlend finds an FPD or other blend.
    ''' </summary>
    Private m_listType As ListTypes = ListTypes.Favourites
    ''' <summary>
    ''' Stays Nothing until a list radio button raises CheckedChanged; refreshList does nothing
    ''' while it is Nothing.
    ''' </summary>
    Private m_explorer As Explorer = Nothing
    Private m_FPD_Blend As New FPD_Blend
    ''' <summary>
    ''' Favourites list keyed by the current adviser, used both as the Favourites list source and as
    ''' the editor opened by displayFavourites.
    ''' </summary>
    Private m_adviserFPD_Blend As New AdviserFPD_Blend(AdviserFPD_Blend.KeyCols.AdviserID, g_currentUserAdviserID)

    Private m_otherBlend As New OtherBlend
    ''' <summary>
    ''' FPDBlend when the All or Favourites list is shown and OtherBlend for the Other list; it is
    ''' copied onto the blend entry in addFertilizer and updateFertilizer.
    ''' </summary>
    Private m_blendSelection As BlendSelections = BlendSelections.None
    ''' <summary>
    ''' Filled by refreshComment with a primary key on the comment ID, which lets the combo handlers
    ''' look up the full comment text with Rows.Find.
    ''' </summary>
    Private m_dtApplicationComment As DataTable
    Private m_dtTimingComment As DataTable
    ''' <summary>
    ''' Comment IDs preselected when the form loads; initLocalBlend copies them from the blend being
    ''' edited, otherwise they stay Nothing.
    ''' </summary>
    Private m_applicationCommentID As Object = Nothing
    Private m_timingCommentID As Object = Nothing
    Private m_localRecommendationBlend As localRecommendationBlend
    Private m_localRecommendationBlendActual As localRecommendationBlendActual

    ''' <summary>
    ''' Nothing when the form adds a new blend entry to m_localRecommendation; otherwise the planned
    ''' or actual blend being edited in place.
    ''' </summary>
    Private m_ILocalBlendSelection As ILocalBlendSelection
    ''' <summary>
    ''' Before OK, the key of the row to preselect; after OK, the Tag (a Long key) of the chosen
    ''' row.
    ''' </summary>
    Private m_ID As Object = Nothing
    Private m_applicationType As BlendApplicationTypes
    ''' <summary>
    ''' Never shown; refreshList assigns RTF column values to it and reads back its Text to list
    ''' them as plain text.
    ''' </summary>
    Private m_rtbConvert As New RichTextBox
    ''' <summary>
    ''' Reset to Nothing whenever the list is rebuilt, so the next column click starts with a new
    ''' comparer.
    ''' </summary>
    Private m_listViewItemComparer As ListViewItemComparer
    Private m_dataUtil As New DataUtil
    ''' <summary>
    ''' True for the duration of Load so that refreshComments, raised by control changes during
    ''' setup, does nothing.
    ''' </summary>
    Private m_loading As Boolean
    ''' <summary>
    ''' Copied onto a newly added planned blend in addFertilizer; it can be supplied by a
    ''' constructor or set through CropCycleID.
    ''' </summary>
    Private m_CropCycle As Integer?
    ''' <summary>
    ''' Supplier chosen in the runtime supplier combo; when it has a value, refreshList loads rows
    ''' through m_FPD_Blend filtered by it.
    ''' </summary>
    Private m_SupplierID As Integer?
#End Region
#Region "Constructor and properties"

    ''' <summary>
    ''' Shared by every public constructor through Me.New(), so designer setup, scaling and the
    ''' saved form size are applied before any field is set.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate
        ' Mono measures its default font wider than the designer's and scales the form at Load, so
        ' a saved size restored here grew on every open; the scaling is done before the restore.
        ApplyAutoScaling()
        RestoreFormSettings(Me)
    End Sub
    ''' <summary>
    ''' Used for a new selection: nothing is edited, and OK adds a new blend or actual blend entry
    ''' to the given recommendation, chosen by selectMode.
    ''' </summary>
    Public Sub New(selectMode As selectModes, localRecommendation As localRecommendation, Optional ID As Object = Nothing, Optional RequireComments As Boolean = True, Optional UseLastComment As Boolean = True)
        Me.New()
        m_ID = ID
        m_selectMode = selectMode
        m_localRecommendation = localRecommendation
        m_localRecommendationBlend = Nothing
        m_localRecommendationBlendActual = Nothing
        m_ILocalBlendSelection = Nothing

        m_requireComments = RequireComments
        m_useLastComment = UseLastComment

        ' The last list type and application type are restored from the settings saved in Closing,
        ' falling back to All and the value 1.
        m_listType = GetSettingInteger(ApplicationTitle, Me.Name, "ListType", ListTypes.All)
        m_applicationType = GetSettingInteger(ApplicationTitle, Me.Name, "ApplicationType", 1)
        ' A stored number that no longer matches a BlendApplicationTypes member falls back to
        ' SolidDry rather than being used as is.
        If [Enum].IsDefined(GetType(BlendApplicationTypes), m_applicationType) = False Then m_applicationType = BlendApplicationTypes.SolidDry
    End Sub
    ''' <summary>
    ''' Edits an existing planned blend; initLocalBlend copies its blend, list, application type and
    ''' comments into the form state before Load.
    ''' </summary>
    Public Sub New(localRecommendationBlend As localRecommendationBlend, Optional RequireComments As Boolean = True, Optional UseLastComment As Boolean = True)
        Me.New()
        m_selectMode = selectModes.Fertilizer
        m_localRecommendation = Nothing
        m_localRecommendationBlend = localRecommendationBlend
        m_localRecommendationBlendActual = Nothing

        m_ILocalBlendSelection = m_localRecommendationBlend

        m_requireComments = RequireComments
        m_useLastComment = UseLastComment

        initLocalBlend()

    End Sub
    ''' <summary>
    ''' Edits an existing actual blend with a crop cycle; unlike the other constructors,
    ''' UseLastComment comes before RequireComments in the argument list.
    ''' </summary>
    Public Sub New(localRecommendationBlendActual As localRecommendationBlendActual, CropCycle As Integer?, Optional UseLastComment As Boolean = True, Optional RequireComments As Boolean = True)
        Me.New()
        m_selectMode = selectModes.Actual
        m_localRecommendation = Nothing
        m_localRecommendationBlend = Nothing
        m_localRecommendationBlendActual = localRecommendationBlendActual

        m_ILocalBlendSelection = m_localRecommendationBlendActual

        m_requireComments = RequireComments
        m_useLastComment = UseLastComment

        m_CropCycle = CropCycle

        initLocalBlend()

    End Sub
    ''' <summary>
    ''' Same as the crop-cycle overload above, without a crop cycle and with the usual
    ''' RequireComments, UseLastComment argument order.
    ''' </summary>
    Public Sub New(localRecommendationBlendActual As localRecommendationBlendActual, Optional RequireComments As Boolean = True, Optional UseLastComment As Boolean = True)
        Me.New()
        m_selectMode = selectModes.Actual
        m_localRecommendation = Nothing
        m_localRecommendationBlend = Nothing
        m_localRecommendationBlendActual = localRecommendationBlendActual

        m_ILocalBlendSelection = m_localRecommendationBlendActual

        m_requireComments = RequireComments
        m_useLastComment = UseLastComment

        initLocalBlend()

    End Sub
    ''' <summary>
    ''' Lets the caller set the crop cycle after construction; addFertilizer reads it when adding a
    ''' planned blend.
    ''' </summary>
    Public Property CropCycleID As Integer?
        Get
            Return m_CropCycle
        End Get
        Set(value As Integer?)
            m_CropCycle = value
        End Set
    End Property


    ''' <summary>
    ''' FPD blends open on the All list and other blends on the Other list, so the edited blend
    ''' appears and can be preselected through m_ID; any other selection leaves m_ID Nothing and the
    ''' list type at Favourites.
    ''' </summary>
    Private Sub initLocalBlend()
        With m_ILocalBlendSelection
            Select Case .BlendSelection
                Case BlendSelections.FPDBlend
                    m_ID = .FPDBlendID
                    m_listType = ListTypes.All
                Case BlendSelections.OtherBlend
                    m_ID = .OtherBlendID
                    m_listType = ListTypes.Other
            End Select
            m_applicationType = CType(.FPDApplicationTypeID, BlendApplicationTypes)
            m_applicationCommentID = .ApplicationCommentID
            m_timingCommentID = .TimingCommentID
        End With
    End Sub
    ''' <summary>
    ''' Holds the key of the chosen row once OK has run; before that it is whatever ID the form was
    ''' opened with.
    ''' </summary>
    Public ReadOnly Property ID As Object
        Get
            Return m_ID
        End Get
    End Property
    Public ReadOnly Property ApplicationType As BlendApplicationTypes
        Get
            Return m_applicationType
        End Get
    End Property

#End Region
#Region "General Form Routines"
    ''' <summary>
    ''' Saves the runtime supplier combo's value so that Load can preselect it next time; the combo
    ''' is not held in a field, so it is looked up by name.
    ''' </summary>
    Private Sub frmListFertilizer_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim cbo As New ComboBox
        cbo = CType(Controls.Find("cboSupplier", True).First, ComboBox)

        If cbo IsNot Nothing Then
            Try
                ' Both Nothing and DBNull mean no supplier, and nothing is saved then, so the
                ' previous saved supplier remains.
                If cbo.SelectedValue IsNot DBNull.Value And cbo.SelectedValue IsNot Nothing Then
                    SaveSetting(ApplicationTitle, Me.Name, "LastSupplierSelected", cbo.SelectedValue)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the supplier label and combo at runtime inside gbxBlendSelection and then sets up the
    ''' lists; the radio button is checked before the comments and rate grid are set up.
    ''' </summary>
    Private Sub frmListFertilizer_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        m_loading = True
        Cursor.Current = Cursors.WaitCursor
        Text = "Fertilizer Selection"
        combo_ApplicationType.Width = 200
        gbxBlendSelection.Width = 400
        gbxBlendSelection.Location = New Point(300, 0)
        Dim labSup As New Label
        labSup.Text = "Supplier"
        labSup.Width = 50
        labSup.Visible = True
        labSup.ForeColor = Color.Black
        labSup.Location = New Point(209, 12)
        gbxBlendSelection.Controls.Add(labSup)
        Dim supCombo As New ComboBox
        With supCombo
            .Width = 110
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Visible = True
            .Location = New Point(260, 9)
            .Height = 4
            .Name = "cboSupplier"
        End With
        Dim lastSupplier As Integer?
        lastSupplier = Nothing
        ' An empty setting means no supplier has been saved yet; any other text is read as the
        ' supplier's integer ID.
        If GetSetting(ApplicationTitle, Me.Name, "LastSupplierSelected", "") <> "" Then
            lastSupplier = CInt(GetSetting(ApplicationTitle, Me.Name, "LastSupplierSelected", ""))
        End If
        ' Offers only active suppliers that have at least one blend in the adviser's primary
        ' enterprise.
        m_dataUtil.populateCombo("FPD_Supplier", supCombo, "FPDSupplierID in (Select Distinct x.FPDSupplierID From FPD_Blend x  Where x.EnterpriseID = " & g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID & ") and IsActive=1", "FPDSupplierID", "SupplierName", "", SortSequences.Ascending, Nothing, False, False)
        ' The handler is attached after filling, so populateCombo does not trigger it; restoring
        ' the saved supplier below does, and it sets m_SupplierID while m_explorer is still
        ' Nothing, so the filter is in place before the list first fills.
        AddHandler supCombo.SelectedIndexChanged, AddressOf filterProductBySupplier
        gbxBlendSelection.Controls.Add(supCombo)
        If lastSupplier IsNot Nothing Then supCombo.SelectedValue = lastSupplier.Value

        m_dataUtil.populateCombo(combo_ApplicationType, "FPD_ApplicationType", "FPDApplicationTypeID", "ApplicationTypeName", "", SortSequences.Ascending, m_applicationType, False)
        ' Favourites and Others open on their own list; any other list type opens on All. Checking
        ' the button raises its CheckedChanged, which sets m_explorer and first fills the list.
        Select Case m_listType
            Case ListTypes.Favourites
                option_Favourites.Checked = True
            Case ListTypes.Other
                option_Other.Checked = True
            Case Else
                option_All.Checked = True
        End Select
        ' Setting this raises CheckedChanged and so refreshComments, which exits because m_loading
        ' is still True.
        chkUseLastComment.Checked = m_useLastComment
        If m_requireComments Then
            ' Loads both comment combos with the IDs copied from an edited blend, or Nothing for a
            ' new selection.
            refreshComment("Application", m_dtApplicationComment, combo_ApplicationComment, m_applicationCommentID)
            refreshComment("Timing", m_dtTimingComment, combo_TimingComment, m_timingCommentID)
        Else
            ' Without comments the panel is hidden and the fertilizer list takes over its height.
            list_Fertilizer.Height += pnlComments.Height
            pnlComments.Visible = False
        End If
        setupGridRate()


        TabControl_Analysis.SelectedTab = tab_Nutrient
        TabControl_Analysis.Tabs.Remove(tab_Ingredients)
        Cursor.Current = Cursors.Default
        ' From here on, selecting a row fills comments and rates from that blend's history when
        ' Use Last Comment is checked.
        m_loading = False
    End Sub
    ''' <summary>
    ''' Late-bound handler for the runtime supplier combo; a DBNull selection clears the filter, so
    ''' refreshList goes back to the current explorer's own rows.
    ''' </summary>
    Private Sub filterProductBySupplier(sender As Object, e As EventArgs)

        If sender.selectedValue IsNot DBNull.Value Then
            m_SupplierID = sender.selectedvalue
        Else
            m_SupplierID = Nothing
        End If
        refreshList()
    End Sub
    ''' <summary>
    ''' List type and application type are saved only for a new selection, so opening an existing
    ''' blend, which sets both from the blend, does not change the stored preference.
    ''' </summary>
    Private Sub frmListFertilizer_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If m_ILocalBlendSelection Is Nothing Then
            SaveSetting(ApplicationTitle, Me.Name, "ApplicationType", m_applicationType)
            SaveSetting(ApplicationTitle, Me.Name, "ListType", m_listType)
        End If
        SaveFormSettings(Me)
    End Sub
#End Region
#Region "setupGridRate"
    ''' <summary>
    ''' Lays out the rate grid: row 0 holds headers, row 1 holds rates, column 0 holds row captions,
    ''' columns 1 to n hold one paddock section each and column n+1 is "All".
    ''' </summary>
    Private Sub setupGridRate()
        Dim localRec As localRecommendation
        ' A new selection takes sections from the given recommendation; an edited blend takes them
        ' from the recommendation it belongs to.
        If m_ILocalBlendSelection Is Nothing Then
            localRec = m_localRecommendation
        Else
            Select Case m_selectMode
                Case selectModes.Fertilizer
                    localRec = m_localRecommendationBlend.localRecommendation
                Case selectModes.Actual
                    localRec = m_localRecommendationBlendActual.localRecommendation
            End Select
        End If

        grid_Rates.Cols(0).WidthDisplay = 35
        ' Two extra columns, for the caption column and the All column; 3 sections give 5 columns.
        grid_Rates.Cols.Count = localRec.localRecommendationEvaluationCollection.Count + 2
        Dim colWidth As Integer

        Try
            ' The space beside column 0 is shared among at most 7 columns; with a 735-wide client
            ' area, 3 sections give (735-35)/4 = 175 each, and 8 sections give 700/7 = 100 each,
            ' so the grid scrolls.
            Dim ddd As Integer = localRec.localRecommendationEvaluationCollection.Count + 1
            If ddd > 7 Then ddd = 7
            colWidth = (grid_Rates.ClientSize.Width - grid_Rates.Cols(0).WidthDisplay) / ddd
        Catch
            colWidth = 10
        Finally
            ' Any failure, or a very narrow grid, still leaves columns at least 10 wide.
            If colWidth < 10 Then colWidth = 10
        End Try


        grid_Rates(1, 0) = "Rate"

        Dim x As Integer = 1
        For Each localRecommendationEvaluation As localRecommendationEvaluation In localRec.localRecommendationEvaluationCollection
            grid_Rates.Cols(x).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grid_Rates.Cols(x).Width = colWidth
            grid_Rates(0, x) = localRecommendationEvaluation.PaddockSection.PaddockSectionName
            If m_ILocalBlendSelection Is Nothing Then
                ' A new selection starts each section at 0; an edited blend shows its stored
                ' rates, where Rate index x-1 belongs to grid column x.
                grid_Rates(1, x) = 0
            Else
                Select Case m_selectMode
                    Case selectModes.Fertilizer
                        grid_Rates(1, x) = m_localRecommendationBlend.Rate(x - 1)
                    Case selectModes.Actual
                        grid_Rates(1, x) = m_localRecommendationBlendActual.Rate(x - 1)
                End Select

            End If
            x += 1
        Next
        ' After the loop x equals the section count plus one, which is the final All column.
        grid_Rates(0, x) = "All"
        grid_Rates.Cols(x).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grid_Rates.Cols(x).Width = colWidth
    End Sub
#End Region
#Region "Refresh Routines"
    ''' <summary>
    ''' Switches buttons and column definitions for the list type, rebuilds the ListView columns and
    ''' refills the rows between BeginUpdate and EndUpdate.
    ''' </summary>
    Private Sub refreshColumns()
        Select Case m_listType
            Case ListTypes.Other
                button_Details.Text = "Edit"
                button_Favourites.Visible = False
            Case Else
                button_Details.Text = "Details"
                button_Favourites.Visible = True
        End Select

        ' The Other list uses other-blend columns and key; All and Favourites both use the FPD
        ' blend column set.
        If m_listType = ListTypes.Other Then
            m_explorerListColumnCollection = m_otherBlend.getListRowsColumns
            m_nodeKeyName = m_otherBlend.NodeKeyName

        Else
            m_explorerListColumnCollection = m_FPD_Blend.getListRowsColumns
            m_nodeKeyName = m_FPD_Blend.NodeKeyName
        End If

        With list_Fertilizer
            .BeginUpdate()
            .ListViewItemSorter = Nothing
            m_listViewItemComparer = Nothing
            .Clear()
            .View = View.Details
            .FullRowSelect = True
            .HideSelection = False
            Dim clm As ExplorerListColumn

            For Each clm In m_explorerListColumnCollection
                .Columns.Add(clm.Caption, clm.Width, clm.Alignment)
            Next
            refreshList()
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' Fills the list rows for the current explorer and application type and reselects the row
    ''' whose key matches m_ID; it does nothing until a list radio button has set m_explorer.
    ''' </summary>
    Private Sub refreshList()
        If Not (m_explorer Is Nothing) Then
            ' The explorer must implement IBlendSelection, since the application type is pushed to
            ' it before rows are read.
            With CType(m_explorer, IBlendSelection)
                .ApplicationType = m_applicationType
            End With
            Dim selected As ListViewItem = Nothing
            Dim clm As ExplorerListColumn
            Cursor.Current = Cursors.WaitCursor
            Dim dt As DataTable = Nothing
            ' The Other list, or any list with a supplier set, loads through
            ' m_FPD_Blend.getListRows with code 2 for Other and 1 otherwise; so with a supplier
            ' chosen, All and Favourites both load through m_FPD_Blend with code 1.
            If option_Other.Checked = True Or m_SupplierID IsNot Nothing Then
                Dim ListType As Integer = 0
                If option_Other.Checked = True Then
                    m_listType = ListTypes.Other
                    m_explorerListColumnCollection = m_otherBlend.getListRowsColumns
                    m_nodeKeyName = m_otherBlend.NodeKeyName
                End If
                If m_listType = ListTypes.Other Then ListType = 2 Else ListType = 1

                dt = m_FPD_Blend.getListRows(m_applicationType, ListType, m_SupplierID)
            Else
                ' With no supplier and no Other list, rows come from the explorer itself: the full
                ' blend list or the adviser's favourites.
                dt = m_explorer.getListRows(Nothing)
            End If

            If dt Is Nothing Then
                With list_Fertilizer
                    .Items.Clear()
                End With
            Else
                With list_Fertilizer
                    ' The sorter is removed before refilling, so rows appear in data order and the
                    ' next column click builds a new comparer.
                    .ListViewItemSorter = Nothing
                    m_listViewItemComparer = Nothing
                    .Items.Clear()
                    For Each r As DataRow In dt.Rows
                        Dim listItem As ListViewItem = Nothing
                        For Each clm In m_explorerListColumnCollection
                            ' The first column creates the row and stores its key from the
                            ' m_nodeKeyName field as a Long in Tag; later columns become subitems.
                            If m_explorerListColumnCollection.IndexOf(clm) = 0 Then
                                Try
                                    listItem = .Items.Add(r(clm.Column) & "")
                                    Dim ID As Long = r(m_nodeKeyName)
                                    listItem.Tag = ID
                                    ' Both sides are compared as text, so a Long key 42 matches an
                                    ' m_ID of 42 held as Integer or as "42", and a Nothing m_ID
                                    ' becomes "" and matches no row.
                                    If CStr(ID) & "" = m_ID & "" Then selected = listItem
                                Catch ex As Exception

                                End Try
                            Else
                                Dim value As String
                                Try
                                    value = r(clm.Column) & ""
                                Catch
                                    value = "#Error"
                                End Try

                                ' RTF columns are turned into plain text through the hidden
                                ' RichTextBox before display.
                                If clm.FilterColumnType = FilterColumnTypes.RTF Then
                                    m_rtbConvert.Rtf = value
                                    value = m_rtbConvert.Text
                                End If
                                listItem.SubItems.Add(value)
                            End If
                        Next
                    Next
                    ' Only the row matching m_ID, if any, is left selected and scrolled into view.
                    .SelectedItems.Clear()
                    If Not (selected Is Nothing) Then
                        selected.Selected = True
                        selected.EnsureVisible()
                    End If
                End With
            End If
        End If
        Cursor.Current = Cursors.Default
    End Sub
#End Region
#Region "Select, Details And Cancel Buttons"
    Private Sub list_Fertilizer_DoubleClick(sender As System.Object, e As System.EventArgs) Handles list_Fertilizer.DoubleClick
        selectItem()
    End Sub
    ''' <summary>
    ''' The first column click creates the comparer and attaches it; later clicks only change its
    ''' column, and the ListView's Sorting follows the comparer before sorting.
    ''' </summary>
    Private Sub list_Fertilizer_ColumnClick(sender As System.Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles list_Fertilizer.ColumnClick
        If m_listViewItemComparer Is Nothing Then
            m_listViewItemComparer = New ListViewItemComparer(e.Column, False)
            list_Fertilizer.ListViewItemSorter = m_listViewItemComparer
        Else
            m_listViewItemComparer.Column = e.Column
        End If
        With list_Fertilizer
            .Sorting = m_listViewItemComparer.Sorting
            .Sort()
        End With
    End Sub
    ''' <summary>
    ''' Deselection also raises this event; only a single selected row clears the error and loads
    ''' comments, rates and analysis.
    ''' </summary>
    Private Sub list_Fertilizer_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles list_Fertilizer.SelectedIndexChanged
        If list_Fertilizer.SelectedItems.Count = 1 Then
            erpDetail.SetError(list_Fertilizer, "")
            refreshComments()
            showAnalysis()
        End If
    End Sub
    ''' <summary>
    ''' Validation failures leave the form open with error icons; otherwise the row key becomes ID
    ''' and a new entry is added or the edited one updated.
    ''' </summary>
    Private Sub selectItem()
        If validateDetails() = False Then Exit Sub
        m_ID = list_Fertilizer.SelectedItems(0).Tag
        If m_ILocalBlendSelection Is Nothing Then addFertilizer() Else updateFertilizer()
        ' Setting DialogResult closes the modal form with OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    ''' <summary>
    ''' Runs every check instead of stopping at the first failure, so each invalid control shows its
    ''' error icon at once.
    ''' </summary>
    Private Function validateDetails() As Boolean
        validateDetails = True
        If list_Fertilizer.SelectedItems.Count <> 1 Then
            erpDetail.SetError(list_Fertilizer, "A Fertilizer must be selected")
            validateDetails = False
        Else
            erpDetail.SetError(list_Fertilizer, "")
        End If
        ' Comment combos are checked only when comments are required, matching Load, which hides
        ' the comment panel otherwise.
        If m_requireComments Then
            If DataUtil.validateCombo(combo_ApplicationComment, False) = False Then
                erpDetail.SetError(combo_ApplicationComment, "An Application Comment must be selected")
                validateDetails = False
            Else
                erpDetail.SetError(combo_ApplicationComment, "")
            End If
            If DataUtil.validateCombo(combo_TimingComment, False) = False Then
                erpDetail.SetError(combo_TimingComment, "An Timing Comment must be selected")
                validateDetails = False
            Else
                erpDetail.SetError(combo_TimingComment, "")
            End If

        End If
    End Function
    ''' <summary>
    ''' Does nothing unless exactly one row is selected; the key comes from the row's Tag.
    ''' </summary>
    Private Sub detailsItem(editMode As EditModes)
        If list_Fertilizer.SelectedItems.Count <> 1 Then Exit Sub
        Dim ID As Long = list_Fertilizer.SelectedItems(0).Tag
        Select Case m_listType
            Case ListTypes.Other
                Select Case editMode
                    Case SoilMate.Data.EditModes.Edit
                        With m_otherBlend.formDetail(SoilMate.Data.EditModes.Edit, ID)
                            If .ShowDialog() = Windows.Forms.DialogResult.OK Then refreshList()
                            .Dispose()
                        End With
                    Case SoilMate.Data.EditModes.Delete
                        If MsgBox("Are you sure you wish to delete the nominated item?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                            Cursor.Current = Cursors.WaitCursor
                            ' Deletion takes a list of keys; on failure the blend source's
                            ' LastError is shown and the list is left as is.
                            If m_otherBlend.deleteDetail((New Integer() {ID}).ToList(), Nothing) = True Then
                                refreshList()
                            Else
                                MsgBox("Cannot delete record: " & vbCrLf & "Error: " & m_otherBlend.LastError)
                            End If
                            Cursor.Current = Cursors.Default
                        End If
                End Select
            ' For All and Favourites, either mode opens frmDetailBlend for the blend and current
            ' application type, and the list is not refreshed afterwards.
            Case Else
                With New frmDetailBlend
                    .BlendID = ID
                    .BlendApplicationType = m_applicationType
                    .ShowDialog()
                    .Dispose()
                End With
        End Select

    End Sub
    Private Sub button_Details_Click(sender As System.Object, e As System.EventArgs) Handles button_Details.Click
        detailsItem(Data.EditModes.Edit)
    End Sub
    Private Sub button_OK_Click(sender As System.Object, e As System.EventArgs) Handles button_OK.Click
        selectItem()
    End Sub
#End Region
    ''' <summary>
    ''' CheckedChanged fires on checking and on unchecking, and these handlers do not test Checked,
    ''' so each switch of list runs the handlers of both buttons involved.
    ''' </summary>
    Private Sub option_All_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles option_All.CheckedChanged
        clearAnalaysis()
        changeListType(m_FPD_Blend, ListTypes.All)
    End Sub
    Private Sub option_Favourites_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles option_Favourites.CheckedChanged
        clearAnalaysis()
        changeListType(m_adviserFPD_Blend, ListTypes.Favourites)
    End Sub
    ''' <summary>
    ''' The Other list always rebuilds its columns, because its column set differs from the FPD
    ''' lists.
    ''' </summary>
    Private Sub option_Other_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles option_Other.CheckedChanged
        clearAnalaysis()
        m_explorer = m_otherBlend
        m_listType = ListTypes.Other
        m_blendSelection = BlendSelections.OtherBlend
        refreshColumns()

    End Sub
    ''' <summary>
    ''' Columns are rebuilt only when leaving the Other list or on first use, since All and
    ''' Favourites share a column set; Favourites to All only refreshes rows, while Other to All
    ''' rebuilds columns.
    ''' </summary>
    Private Sub changeListType(Explorer As Explorer, ListType As ListTypes)
        Dim refreshColumn As Boolean = (m_listType = ListTypes.Other) Or (m_explorer Is Nothing)
        m_explorer = Explorer
        m_listType = ListType
        m_blendSelection = BlendSelections.FPDBlend

        If refreshColumn Then
            refreshColumns()
        Else
            refreshList()
        End If

    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted fires only on user changes, so the preselection made in Load does
    ''' not refill the list.
    ''' </summary>
    Private Sub combo_ApplicationType_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles combo_ApplicationType.SelectionChangeCommitted
        m_applicationType = CInt(combo_ApplicationType.SelectedValue)
        If Not (m_explorer Is Nothing) Then refreshList()
    End Sub
    Private Sub chkUseLastComment_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkUseLastComment.CheckedChanged
        refreshComments()
    End Sub
    ''' <summary>
    ''' With Use Last Comment checked and one row selected, asks the blend source for the
    ''' application comment, timing comment and rate last used with that blend (returned through
    ''' ByRef arguments) and applies them.
    ''' </summary>
    Private Sub refreshComments()
        Dim rate As Double
        If m_loading Then Exit Sub
        If chkUseLastComment.Checked = True Then
            If list_Fertilizer.SelectedItems.Count = 1 Then
                Dim blendID As Long = list_Fertilizer.SelectedItems(0).Tag
                Dim applicationCommentID As Object = Nothing
                Dim timingCommentID As Object = Nothing
                Select Case m_listType
                    Case ListTypes.Other
                        m_otherBlend.LastApplicationTimingCommentRate(blendID, applicationCommentID, timingCommentID, rate)
                    Case Else
                        m_FPD_Blend.LastApplicationTimingCommentRate(blendID, applicationCommentID, timingCommentID, rate, False, Nothing)
                End Select
                refreshComment("Application", m_dtApplicationComment, combo_ApplicationComment, applicationCommentID)
                refreshComment("Timing", m_dtTimingComment, combo_TimingComment, timingCommentID)
                ' Only section columns take the rate; with 3 sections Cols.Count is 5, so columns
                ' 1 to 3 are set and the All column 4 is left alone.
                For x As Integer = 1 To grid_Rates.Cols.Count - 2
                    grid_Rates(1, x) = rate
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads a comment combo and its lookup table; commentName "Application" or "Timing" builds
    ''' the table, key and text column names, and dt is ByRef so the form's field is replaced.
    ''' </summary>
    Private Sub refreshComment(commentName As String, ByRef dt As DataTable, cbo As ComboBox, selectedValue As Object)
        With cbo
            Dim tableName As String = ""
            tableName = commentName & "Comment"
            ' The favourites flag is read from the settings section of frmListSelection for that
            ' comment list, so switching it there changes this combo to the adviser's view.
            If GetSettingBoolean(ApplicationTitle, "frmListSelection - " & commentName & "Comment", "Favourites", False) Then _
                tableName = "vw_Adviser" & commentName & "Comment_List"
            dt = m_dataUtil.getData(tableName, "AdviserID", g_currentUserAdviserID, "Abbreviation", SortSequences.Ascending)
            If dt Is Nothing Then Exit Sub
            ' A primary key on the comment ID column lets the SelectedIndexChanged handlers find
            ' the full comment with Rows.Find.
            Dim pkey(0) As DataColumn : pkey(0) = dt.Columns(commentName & "CommentID")
            dt.PrimaryKey = pkey
            m_dataUtil.populateCombo(cbo, tableName, "AdviserID", g_currentUserAdviserID, commentName & "CommentID", "Abbreviation", "", SortSequences.Ascending, selectedValue, False)
        End With
    End Sub
    ''' <summary>
    ''' Opens the comment picker on the current value; on OK the combo is reloaded and the picked ID
    ''' selected, which also picks up favourites changes made there.
    ''' </summary>
    Private Sub button_ApplicationComment_Click(sender As System.Object, e As System.EventArgs) Handles button_ApplicationComment.Click
        Dim frm As New frmListSelection(New ApplicationComment(ApplicationComment.KeyCols.AdviserID, g_currentUserAdviserID), combo_ApplicationComment.SelectedValue, New AdviserApplicationComment(AdviserApplicationComment.KeyCols.AdviserID, g_currentUserAdviserID), False)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then refreshComment("Application", m_dtApplicationComment, combo_ApplicationComment, frm.ID)
        frm.Dispose()
    End Sub
    Private Sub button_TimingComment_Click(sender As System.Object, e As System.EventArgs) Handles button_TimingComment.Click
        Dim frm As New frmListSelection(New TimingComment(TimingComment.KeyCols.AdviserID, g_currentUserAdviserID), combo_TimingComment.SelectedValue, New AdviserTimingComment(AdviserTimingComment.KeyCols.AdviserID, g_currentUserAdviserID), False)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then refreshComment("Timing", m_dtTimingComment, combo_TimingComment, frm.ID)
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Shows the full comment text for the chosen abbreviation; if the lookup fails, for example
    ''' while the table is still Nothing, the text stays blank.
    ''' </summary>
    Private Sub combo_ApplicationComment_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles combo_ApplicationComment.SelectedIndexChanged
        Try
            text_ApplicationComment.Text = ""
            Dim dr As DataRow = m_dtApplicationComment.Rows.Find(combo_ApplicationComment.SelectedValue)
            If dr IsNot Nothing Then
                erpDetail.SetError(combo_ApplicationComment, "")
                text_ApplicationComment.Text = dr("ApplicationCommentName")
            End If
        Catch
        End Try
    End Sub
    Private Sub combo_TimingComment_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles combo_TimingComment.SelectedIndexChanged
        Try
            text_TimingComment.Text = ""
            Dim dr As DataRow = m_dtTimingComment.Rows.Find(combo_TimingComment.SelectedValue)
            If dr IsNot Nothing Then
                erpDetail.SetError(combo_TimingComment, "")
                text_TimingComment.Text = dr("TimingCommentName")
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Adds a new planned or actual blend entry to m_localRecommendation, by select mode, and fills
    ''' it from the form; any other mode adds nothing.
    ''' </summary>
    Private Sub addFertilizer()
        Dim mI As ILocalBlendSelection
        Select Case m_selectMode
            Case selectModes.Fertilizer
                Dim localRecommendationBlend As New localRecommendationBlend
                ' Only planned blends take the crop cycle; actual blends added here do not.
                localRecommendationBlend.CropCycleID = m_CropCycle
                m_localRecommendation.localRecommendationBlendCollection.Add(localRecommendationBlend)
                mI = localRecommendationBlend
            Case selectModes.Actual
                Dim localRecommendationBlendActual As New Recommendation.localRecommendationBlendActual
                m_localRecommendation.localRecommendationBlendActualCollection.Add(localRecommendationBlendActual)
                mI = localRecommendationBlendActual
            Case Else
                Exit Sub
        End Select
        With mI
            ' Comments and section rates are copied only inside this branch, so a form opened
            ' without comments leaves the new entry's rates as its defaults.
            If m_requireComments Then
                .ApplicationCommentID = combo_ApplicationComment.SelectedValue
                .TimingCommentID = combo_TimingComment.SelectedValue
                Dim rec As Integer = 0
                For Each localRecommendationEvaluation As localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                    ' The entry's default indexed member takes rates by zero-based section index,
                    ' read from grid column rec+1.
                    mI(rec) = grid_Rates(1, rec + 1)
                    rec += 1
                Next
            End If
            ' Records which list the blend came from, and stores ID in the matching FPD or other
            ' blend field.
            .BlendSelection = m_blendSelection
            Select Case m_blendSelection
                Case BlendSelections.FPDBlend
                    .FPDBlendID = m_ID
                Case BlendSelections.OtherBlend
                    .OtherBlendID = m_ID
            End Select
            ' The application type is taken from the combo as it stands at OK.
            .FPDApplicationTypeID = combo_ApplicationType.SelectedValue
        End With
    End Sub
    ''' <summary>
    ''' Writes the form state back into the blend entry being edited; unlike addFertilizer, rates
    ''' are always copied, and comments only when required.
    ''' </summary>
    Private Sub updateFertilizer()
        Dim localRec As localRecommendation
        Select Case m_selectMode
            Case selectModes.Fertilizer
                localRec = m_localRecommendationBlend.localRecommendation
            Case selectModes.Actual
                localRec = m_localRecommendationBlendActual.localRecommendation
        End Select
        With m_ILocalBlendSelection
            If m_requireComments Then
                .ApplicationCommentID = combo_ApplicationComment.SelectedValue
                .TimingCommentID = combo_TimingComment.SelectedValue
            End If
            Dim ndx As Integer = 0
            For Each localRecommendationEvaluation As localRecommendationEvaluation In localRec.localRecommendationEvaluationCollection
                Debug.Print(grid_Rates(1, ndx + 1))
                m_ILocalBlendSelection(ndx) = grid_Rates(1, ndx + 1)
                ndx += 1
            Next
            .BlendSelection = m_blendSelection
            Select Case m_blendSelection
                Case BlendSelections.FPDBlend
                    .FPDBlendID = m_ID
                Case BlendSelections.OtherBlend
                    .OtherBlendID = m_ID
            End Select
            .FPDApplicationTypeID = combo_ApplicationType.SelectedValue
        End With
    End Sub
#Region "Context menu"
    ''' <summary>
    ''' The Other list offers Add, Edit and Delete; the FPD lists offer Details and Favourites; row
    ''' actions appear only with exactly one row selected.
    ''' </summary>
    Private Sub contextMenu_Action_PopupOpen(sender As System.Object, e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_Action.PopupOpen
        Select Case m_listType
            Case ListTypes.Other
                menu_Details.Visible = False
                menu_Favourites.Visible = False
                menu_Add.Visible = True
                menu_Edit.Visible = list_Fertilizer.SelectedItems.Count = 1
                menu_Delete.Visible = menu_Edit.Visible
            Case Else
                menu_Details.Visible = list_Fertilizer.SelectedItems.Count = 1
                menu_Favourites.Visible = True
                menu_Add.Visible = False
                menu_Edit.Visible = False
                menu_Delete.Visible = False
        End Select
        menu_Select.Visible = list_Fertilizer.SelectedItems.Count = 1
    End Sub
    Private Sub menu_Select_Click(sender As System.Object, e As System.EventArgs) Handles menu_Select.Click
        selectItem()
    End Sub
    Private Sub menu_Details_Click(sender As System.Object, e As System.EventArgs) Handles menu_Details.Click
        detailsItem(Data.EditModes.Edit)
    End Sub
    ''' <summary>
    ''' The new other blend takes the combo's application type, and 0 is passed as the key for the
    ''' Add form; the list refills only when that form returns OK.
    ''' </summary>
    Private Sub menu_Add_Click(sender As System.Object, e As System.EventArgs) Handles menu_Add.Click
        m_otherBlend.ApplicationType = CType(combo_ApplicationType.SelectedValue, BlendApplicationTypes)
        With m_otherBlend.formDetail(SoilMate.Data.EditModes.Add, 0)
            If .ShowDialog = Windows.Forms.DialogResult.OK Then refreshList()
            .Dispose()
        End With
    End Sub
    Private Sub menu_Edit_Click(sender As System.Object, e As System.EventArgs) Handles menu_Edit.Click
        detailsItem(Data.EditModes.Edit)
    End Sub
    Private Sub menuDelete_Click(sender As System.Object, e As System.EventArgs) Handles menu_Delete.Click
        detailsItem(Data.EditModes.Delete)
    End Sub
    Private Sub menuFavourites_Click(sender As System.Object, e As System.EventArgs) Handles menu_Favourites.Click
        displayFavourites()
    End Sub

    Private Sub button_Favourites_Click(sender As System.Object, e As System.EventArgs) Handles button_Favourites.Click
        displayFavourites()
    End Sub
    ''' <summary>
    ''' Opens the adviser's favourites editor; only the Favourites list can change as a result, so
    ''' only that list is refilled.
    ''' </summary>
    Private Sub displayFavourites()
        Dim frm As Form = m_adviserFPD_Blend.formDetail(EditModes.Edit, 0)
        If Not (frm Is Nothing) Then
            frm.ShowDialog()
            frm.Dispose()
            If m_listType = ListTypes.Favourites Then refreshList()
        End If
    End Sub
#End Region
#Region "Grid Rates"
    ''' <summary>
    ''' Checks a typed rate before the grid accepts it; column 0 holds row captions and is never
    ''' edited.
    ''' </summary>
    Private Sub grdRates_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grid_Rates.ValidateEdit
        If e.Col = 0 Then Exit Sub

        With grid_Rates
            Dim ed As String = .Editor.Text
            Select Case e.Col
                Case 0
                ' The last column is All: a valid value is copied to every section column, so 150
                ' with 3 sections sets columns 1 to 3 to 150, and a blank value leaves each as it
                ' was.
                Case .Cols.Count - 1
                    If m_dataUtil.validateDouble(ed, True, True) Then
                        For x As Integer = 1 To .Cols.Count - 2
                            .Item(1, x) = If(DataUtil.isBlank(ed), .Item(1, x), CDbl(ed))
                        Next
                        ' The All cell itself is set blank, since the value has been spread to the
                        ' section columns.
                        .Item(1, e.Col) = ""
                    Else
                        MsgBox("Invalid Rate entered - " & m_dataUtil.lastError, MsgBoxStyle.Exclamation)
                        ' An invalid value shows the validator's message and cancels the edit.
                        e.Cancel = True
                    End If
                ' A section column stores the value as converted by doubleToNothing.
                Case Else
                    If m_dataUtil.validateDouble(ed, True, True) Then
                        .Item(1, e.Col) = DataUtil.doubleToNothing(ed)
                    Else
                        MsgBox("Invalid Rate entered - " & m_dataUtil.lastError, MsgBoxStyle.Exclamation)
                        e.Cancel = True
                    End If
            End Select
        End With
    End Sub
#End Region
#Region "Analysis Routines"
    ''' <summary>
    ''' Unbinds the analysis grids so that figures for the previous row do not stay shown after the
    ''' list changes.
    ''' </summary>
    Private Sub clearAnalaysis()
        grid_Nutrient.DataSource = Nothing
        grid_Analysis.DataSource = Nothing
        grid_Ingredients.DataSource = Nothing
    End Sub
    ''' <summary>
    ''' Fills the analysis grids for the single selected row from stored procedures; errors are not
    ''' caught here, but the cursor is restored in Finally.
    ''' </summary>
    Private Sub showAnalysis()
        If list_Fertilizer.SelectedItems.Count <> 1 Then Exit Sub

        Try
            Cursor.Current = Cursors.WaitCursor
            clearAnalaysis()
            Dim blendID As Long = CLng(list_Fertilizer.SelectedItems(0).Tag)
            Dim ApplicationType As BlendApplicationTypes = CType(m_applicationType, BlendApplicationTypes)
            Dim paramSP() As SqlClient.SqlParameter
            Dim dt As DataTable
            Select Case m_listType
                Case ListTypes.Other
                    ReDim paramSP(0)
                    paramSP(0) = New SqlClient.SqlParameter("@BlendID", blendID)
                    dt = m_dataUtil.GetDataSP("sp_OtherBlendAnalysisNutrientDetail_Select", paramSP)
                    If Not (dt Is Nothing) Then
                        With grid_Nutrient
                            .DataSource = dt
                            For Each dc As C1.Win.C1TrueDBGrid.C1DisplayColumn In .Splits(0).DisplayColumns
                                dc.AutoSize()
                            Next
                        End With
                    End If
                Case Else
                    ' FPD blends pass the blend key and application type to the nutrient and
                    ' analysis procedures.
                    ReDim paramSP(1)
                    paramSP(0) = New SqlClient.SqlParameter("@FPDBlendID", blendID)
                    paramSP(1) = New SqlClient.SqlParameter("@FPDApplicationTypeID", CLng(ApplicationType))
                    dt = m_dataUtil.GetDataSP("sp_BlendAnalysisNutrientDetail_Select", paramSP)
                    If Not (dt Is Nothing) Then
                        With grid_Nutrient
                            .DataSource = dt
                            For Each dc As C1.Win.C1TrueDBGrid.C1DisplayColumn In .Splits(0).DisplayColumns
                                dc.AutoSize()
                            Next
                        End With
                    End If

                    dt = m_dataUtil.GetDataSP("sp_BlendAnalysisAnalysisDetail_Select", paramSP)
                    If Not (dt Is Nothing) Then
                        With grid_Analysis
                            .DataSource = dt
                            For Each dc As C1.Win.C1TrueDBGrid.C1DisplayColumn In .Splits(0).DisplayColumns
                                dc.AutoSize()
                            Next
                        End With
                    End If
                    ' The array is cut back to just @FPDBlendID, because the ingredient procedure
                    ' takes only the blend key.
                    ReDim Preserve paramSP(0)
                    dt = m_dataUtil.GetDataSP("sp_BlendAnalysisIngredientDetail_Select", paramSP)
                    If Not (dt Is Nothing) Then
                        With grid_Ingredients
                            .DataSource = dt
                            For Each dc As C1.Win.C1TrueDBGrid.C1DisplayColumn In .Splits(0).DisplayColumns
                                dc.AutoSize()
                            Next
                        End With
                    End If
            End Select

        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub
#End Region
#Region "Context menu"
    Private Sub contextMenu_Action_Click(sender As System.Object, e As System.EventArgs) Handles contextMenu_Action.Click
    End Sub
#End Region
End Class
