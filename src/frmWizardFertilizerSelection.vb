' Runs a wizard that picks a fertilizer or other product for a recommendation and adds it to
' either the planned or the actual blend collection, with a rate for each paddock section. The
' parameters page sets the selection mode and which paddock sections are ticked. For optimising
' modes, a rate page collects required rates per nutrient and exactly one preferred nutrient, both
' held on the evaluations. The selection page lists products and, in optimising modes, ranks them
' by a weighted fit score computed in doBlendRating. Each Next validates the page being left, and
' Finish calls addFertilizer, which turns the preferred nutrient's required rate into a product
' rate per section. The mode, the required-section list and the loaded product objects carry state
' from page to page, and each page fills its part before the next page reads it.
Option Explicit On

Imports SoilMate.Data
Imports SoilMate.Recommendation
Imports C1.Win.C1FlexGrid

Public Class frmWizardFertilizerSelection

#Region "Class Level Variables"
#Region "Selection Variables"
    ''' <summary>
    ''' Decides on Finish whether the new row goes into the planned blend collection (Fertilizer) or
    ''' the actual one (Actual); any other value adds nothing. getDefaultRate also returns a nonzero
    ''' default only in Fertilizer mode.
    ''' </summary>
    Private m_selectMode As SoilMate.selectModes
    Private m_localRecommendation As SoilMate.Recommendation.localRecommendation
    ''' <summary>
    ''' When False, the timing/application page is removed at load, its validation passes, and
    ''' addFertilizer leaves the comment IDs unset.
    ''' </summary>
    Private m_requireComments As Boolean
#End Region
#Region "Comments"
    ''' <summary>
    ''' refreshComment gives these tables a primary key on their ID column, so the
    ''' SelectedIndexChanged handlers can use Rows.Find to show the full comment name.
    ''' </summary>
    Private m_dtApplicationComment As DataTable
    Private m_dtTimingComment As DataTable
#End Region

#Region "Class Level Variables"
    ''' <summary>
    ''' m_FPD_Blend and m_otherBlend both list products and hold the one loaded on the selection
    ''' page; m_blendSelection says which of the two holds the chosen product.
    ''' </summary>
    Private m_FPD_Blend As New FPD_Blend
    ''' <summary>
    ''' Favourite blends of the current adviser. They are used for the plain list when the
    ''' favourites box is ticked, and edited through displayFavourites.
    ''' </summary>
    Private m_adviserFPD_Blend As New AdviserFPD_Blend(AdviserFPD_Blend.KeyCols.AdviserID, g_currentUserAdviserID)
    Private m_otherBlend As New OtherBlend
    ''' <summary>
    ''' Stays None until validateWizardPageFertilizerSelection loads a product; refreshList also
    ''' uses it to reselect the held product.
    ''' </summary>
    Private m_blendSelection As BlendSelections = BlendSelections.None

    ''' <summary>
    ''' Nutrient rows (NutrientID, analyteID, NutrientName, Weighting) in SeqNo order. Row i of this
    ''' table is row i + 1 of grdRequiredRate, and the table defines which nutrients are rated.
    ''' </summary>
    Private m_dtBlendRatingList As DataTable

#Region "Optimise a Fertilizer"

#End Region
#Region "Required Paddock Section"
    ''' <summary>
    ''' Ticked evaluations, rebuilt by validateWizardParameters only in optimising modes. Position i
    ''' is column i + 2 of grdRequiredRate, and the list is the set of sections that addFertilizer
    ''' gives rates.
    ''' </summary>
    Private m_requiredPaddockSection As ArrayList
#End Region
#Region "Optimisation Rating"
    ''' <summary>
    ''' Most methods re-read this from the combo through getBlendSelectionMode rather than relying
    ''' on the value left by an earlier step.
    ''' </summary>
    Private m_blendSelectionMode As BlendSelectionModes
#End Region
#End Region

#Region "Explorer Sort Orders"
    Const c_sortAsc As String = "ASC"
    Const m_sortDesc As String = "DESC"
#End Region
#Region "Class Level Explorer Variables"
    ''' <summary>
    ''' Empty means no sort, except for a rated list, where refreshList falls back to Rating
    ''' ascending so the closest fit comes first.
    ''' </summary>
    Private m_sortColumn As String = ""
    Private m_sortSequence As String = c_sortAsc
    Private m_explorerListColumnCollection As ExplorerListColumnCollection
    ''' <summary>
    ''' Points at m_FPD_Blend or m_otherBlend, set by displayFertlizerSelection; refreshList reads
    ''' rows, the key column name and error text through it.
    ''' </summary>
    Private m_explorer As Explorer
#End Region
#Region "Class Level Blend Variables"
    ''' <summary>
    ''' Maps NutrientID (Long) to BlendRating and is built by buildBlendRating. It is Nothing
    ''' outside the optimising modes, which is how displayFertlizerSelection tells a plain list from
    ''' a rated one.
    ''' </summary>
    Private m_blendRatingCollection As Hashtable
    ''' <summary>
    ''' Never shown; its Rtf/Text pair converts RTF column values to plain text for list cells.
    ''' </summary>
    Private m_rtbConvert As New RichTextBox
    ''' <summary>
    ''' When these are not Nothing, refreshList shows the rated tables instead of querying
    ''' m_explorer.
    ''' </summary>
    Private m_dtBlendRating As DataTable
    Private m_dtBlendRatingFavs As DataTable
#End Region

    Private m_dataUtil As New SoilMate.Data.DataUtil
    ''' <summary>
    ''' Copied onto new planned rows only; Actual rows do not take it.
    ''' </summary>
    Private m_CropCycleID As Nullable(Of Integer)
    Private m_selectedOption As Nullable(Of Integer) = Nothing
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Only stores the arguments; all data loading waits for the Load event.
    ''' </summary>
    Public Sub New(ByVal selectMode As SoilMate.selectModes, ByVal localRecommendation As SoilMate.Recommendation.localRecommendation, Optional ByVal RequireComments As Boolean = True)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate
        ' Add any initialization after the InitializeComponent() call.
        m_selectMode = selectMode


        m_localRecommendation = localRecommendation
        m_requireComments = RequireComments
    End Sub
#End Region

    Public Property CropCycleID() As Nullable(Of Integer)
        Get
            Return m_CropCycleID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            m_CropCycleID = value
        End Set
    End Property

#Region "Form Events"
    Private Sub frmWizardFertilizerSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills both comment combos up front; once a product is chosen, the selection page reloads
        ' them to preselect that product's last comments.
        refreshComment("Application", m_dtApplicationComment, cboApplicationComment)
        refreshComment("Timing", m_dtTimingComment, cboTimingComment)
        m_dataUtil.populateCombo(cboApplicationType, "FPD_ApplicationType", "FPDApplicationTypeID", "ApplicationTypeName", "", SoilMate.Data.SortSequences.Ascending, BlendApplicationTypes.SolidDry, False)


        ' With ShowSMEA the items come from the BlendSelectionModes enum; otherwise four fixed
        ' captions are used. getBlendSelectionMode turns the selected position into the mode, so
        ' the order of these captions fixes which mode each one means.
        If modMain.g_currentUserLicenceDetail.ShowSMEA Then
            m_dataUtil.populateComboEnum(cboBlendSelectionMode, m_blendSelectionMode)
        Else
            cboBlendSelectionMode.Items.Clear()
            cboBlendSelectionMode.Items.Add("Choose a fertilizer")
            cboBlendSelectionMode.Items.Add("Choose a fertilizer and optimise rate")
            cboBlendSelectionMode.Items.Add("Optimise fertilizer and rate")
            cboBlendSelectionMode.Items.Add("Choose a product Other Products List")

        End If

        ' Loaded once per form; every rating, required-rate row and preference lookup walks this
        ' table in the same order.
        m_dtBlendRatingList = m_dataUtil.getData("vw_BlendRatingList_Select", "", 0, "SeqNo", SortSequences.Ascending)
        ' One grid row per evaluation after the fixed rows. The loop writes from row 1, so the
        ' grid is taken to have one fixed row, the same offset the AfterEdit handler subtracts.
        grdBlendPaddockSection.Rows.Count = grdBlendPaddockSection.Rows.Fixed + m_localRecommendation.localRecommendationEvaluationCollection.Count
        Dim rowIdx As Integer = 1

        For Each localRecommendationEvaluation As localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection

            ' The required flag is cleared only around initBlendRequiredRate and then set, so
            ' every section starts ticked both on the evaluation and in the grid.
            localRecommendationEvaluation.blendSelectionRequired = False
            localRecommendationEvaluation.initBlendRequiredRate()
            localRecommendationEvaluation.blendSelectionRequired = True
            grdBlendPaddockSection(rowIdx, 0) = localRecommendationEvaluation.ToString
            grdBlendPaddockSection(rowIdx, 1) = localRecommendationEvaluation.blendSelectionRequired
            rowIdx += 1
        Next

        ' Removing the page before it can be reached means its validation never runs, and
        ' addFertilizer skips the comment IDs.
        If m_requireComments = False Then
            wizard_Main.WizardPages.Remove(wpgTimingApplication)
        End If
    End Sub
#End Region

#Region "Wizard Events"

    Private Sub wizard_Main_BackButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.BackButtonClick
        Try


        Catch ex As Exception
            If wizard_Main.SelectedPageIndex = 2 Then
                If wizard_Main.WizardPages(2).BackButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True Then Exit Sub
            End If
        End Try
    End Sub

    Private Sub wizard_Main_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles wizard_Main.Click
        Try

        Catch ex As Exception
            If wizard_Main.SelectedPageIndex = 2 Then
                If wizard_Main.WizardPages(2).BackButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True Then Exit Sub
            End If
        End Try
    End Sub

    Private Sub wizard_Main_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.NextButtonClick
        Try
            ' Next is blocked by setting e.Cancel when the page fails; the page checks also set
            ' the error-provider marks the user sees. An exception thrown by validation is caught,
            ' and the move goes ahead.
            If validateWizardPage() = False Then
                e.Cancel = True
                Exit Sub
            End If


        Catch ex As Exception
            If wizard_Main.SelectedPageIndex = 2 Then
                If wizard_Main.WizardPages(2).BackButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True Then Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Cancel only sets DialogResult; no row is added to the recommendation.
    ''' </summary>
    Private Sub wizard_Main_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.CancelButtonClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub wizard_Main_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.FinishButtonClick
        ' On a failed check Finish just returns, without cancelling the event or setting
        ' DialogResult, so the dialog stays open. On success the new row is added to the
        ' recommendation before DialogResult OK closes the modal form.
        If validateWizardPage() = False Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        addFertilizer()
        Cursor.Current = Cursors.Default
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub wizard_Main_WizardPageChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles wizard_Main.WizardPageChanged
        Cursor.Current = Cursors.WaitCursor
        'Opening new page
        Try
            ' Leaving the parameters page captures the chosen mode for the pages that follow.
            If e.OldPage Is wpgParameters Then
                m_blendSelectionMode = CType(getBlendSelectionMode(), BlendSelectionModes)
            ElseIf e.OldPage Is wpgTimingApplication Then
                ' Leaving the comments page reruns its validation only for the error marks it
                ' sets; the result does not stop the change.
                If validateWizardPageTimingApplication() = False Then

                End If

            End If


            If e.NewPage Is wpgFertilizerRate Then
                ' The rate grid is built from m_requiredPaddockSection, which
                ' validateWizardParameters rebuilt on the Next that led here.
                displayRequiredRates()
            ElseIf e.NewPage Is wpgTimingApplication Then

            ElseIf e.NewPage Is wpgFertilizerSelection Then
                ' Rebuilds columns and rows, then restores the filter saved by
                ' fltExplorer_FilterApplied.
                displayFertlizerSelection()

                Dim defaultValue As String = ""
                Dim defaultCol As String = ""
                Try
                    defaultValue = GetSetting(modMain.ApplicationTitle, Me.Name, "FertWizardFilterValue", "")
                    ' The saved setting is a row filter, and the column name is the text before "
                    ' LIKE", so a saved BlendName LIKE '%a%' yields BlendName. A filter without "
                    ' LIKE" makes IndexOf return -1 and Substring throw, and the empty Catch then
                    ' leaves no default column.
                    defaultCol = GetSetting(modMain.ApplicationTitle, Me.Name, "FertWizardFilter", "").Substring(0, GetSetting(modMain.ApplicationTitle, Me.Name, "FertWizardFilter", "").IndexOf(" LIKE"))
                Catch ex As Exception

                End Try
                ' Both settings are read before this point because applying the filter calls
                ' fltExplorer_FilterApplied, which saves the current filter over them.
                If defaultValue <> "" Then
                    fltExplorer.txtFilter.Text = defaultValue
                    fltExplorer_FilterApplied()
                End If
                If defaultCol <> "" Then
                    fltExplorer.setDefaultFilter(defaultCol)
                End If
            End If
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#Region "Validate Wizard Page"
    ''' <summary>
    ''' Dispatches on the page being left; a page with no check of its own passes.
    ''' </summary>
    Private Function validateWizardPage() As Boolean

        If wizard_Main.SelectedPage Is wpgParameters Then
            Return validateWizardParameters()

        ElseIf wizard_Main.SelectedPage Is wpgFertilizerRate Then
            Return validateWizardPageFertilizerRate()
        ElseIf wizard_Main.SelectedPage Is wpgFertilizerSelection Then
            Return validateWizardPageFertilizerSelection()
        ElseIf wizard_Main.SelectedPage Is wpgTimingApplication Then
            Return validateWizardPageTimingApplication()
        End If

        Return True
    End Function

    Private Function validateWizardParameters() As Boolean
        Dim validateWizardPage As Boolean = True
        m_blendSelectionMode = CType(getBlendSelectionMode(), BlendSelectionModes)

        ' In optimising modes the ticked evaluations become the required list. The rated-section
        ' combo keeps its current item if that section is still ticked, otherwise it takes the
        ' first ticked one, and none ticked is an error. Choose modes leave
        ' m_requiredPaddockSection as it was.
        Select Case m_blendSelectionMode
            Case BlendSelectionModes.Optimise_fertilizer_and_rate, BlendSelectionModes.Choose_a_fertilizer_and_optimise_rate, BlendSelectionModes.Optimise_Other_Product

                'Check Paddock Selection List
                m_requiredPaddockSection = New ArrayList
                Dim rowPaddock As localRecommendationEvaluation = Nothing
                For Each localRecommendationEvaluation As localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                    If localRecommendationEvaluation.blendSelectionRequired Then
                        m_requiredPaddockSection.Add(localRecommendationEvaluation)
                        If localRecommendationEvaluation Is cboRatedPaddockSection.SelectedItem Then
                            rowPaddock = localRecommendationEvaluation
                        End If

                    End If
                Next
                If m_requiredPaddockSection.Count = 0 Then
                    erpDetail.SetError(grdBlendPaddockSection, "At least one paddock section must be selected to apply product to.")
                    validateWizardPage = False
                Else
                    erpDetail.SetError(grdBlendPaddockSection, "")
                    If rowPaddock Is Nothing Then
                        rowPaddock = CType(m_requiredPaddockSection(0), localRecommendationEvaluation)
                    End If
                    ' Setting DataSource can change the selected item, so the remembered section
                    ' is assigned back after binding.
                    cboRatedPaddockSection.DataSource = m_requiredPaddockSection
                    cboRatedPaddockSection.SelectedItem = rowPaddock


                End If
        End Select

        ' The rate page is inserted straight after the parameters page for optimising modes and
        ' removed otherwise. This runs even when the section check failed, so the page list always
        ' follows the current mode.
        Select Case m_blendSelectionMode
            Case BlendSelectionModes.Optimise_fertilizer_and_rate, BlendSelectionModes.Choose_a_fertilizer_and_optimise_rate, BlendSelectionModes.Optimise_Other_Product
                If wizard_Main.WizardPages.Contains(wpgFertilizerRate) = False Then
                    wizard_Main.WizardPages.Insert(wizard_Main.WizardPages.IndexOf(wpgParameters) + 1, wpgFertilizerRate)
                End If
            Case Else
                If wizard_Main.WizardPages.Contains(wpgFertilizerRate) Then
                    wizard_Main.WizardPages.Remove(wpgFertilizerRate)
                End If
        End Select
        Return validateWizardPage
    End Function

    Private Function validateWizardPageFertilizerRate() As Boolean
        Dim validateWizardPage As Boolean = True
        m_blendSelectionMode = CType(getBlendSelectionMode(), BlendSelectionModes)

        ' Only optimising modes need a preferred nutrient; buildBlendRating and addFertilizer both
        ' depend on it.
        Select Case m_blendSelectionMode
            Case BlendSelectionModes.Optimise_fertilizer_and_rate, BlendSelectionModes.Choose_a_fertilizer_and_optimise_rate, BlendSelectionModes.Optimise_Other_Product
                If validateWizardPageFertilizerRatePreference() = False Then
                    validateWizardPage = False
                End If

        End Select

        Return validateWizardPage
    End Function

    Private Function validateWizardPageFertilizerSelection() As Boolean
        Dim validateWizardPage As Boolean

        ' Exactly one list item must be selected; its Tag holds the product key written by
        ' refreshList.
        If lvwExplorer.SelectedItems.Count <> 1 Then
            erpDetail.SetError(lvwExplorer, "A fertilizer must be selected")
            validateWizardPage = False

        Else
            erpDetail.SetError(lvwExplorer, "")

            Dim id As Long = CLng(lvwExplorer.SelectedItems(0).Tag)
            'also assign current blend
            m_blendSelection = BlendSelections.None
            m_blendSelectionMode = CType(getBlendSelectionMode(), BlendSelectionModes)
            ' The other-product modes load the key into m_otherBlend, and all other modes into
            ' m_FPD_Blend. A failed load leaves m_blendSelection at None, which is reported as no
            ' selection.
            Select Case m_blendSelectionMode
                Case BlendSelectionModes.Choose_a_product_Other_Products_List, BlendSelectionModes.Optimise_Other_Product

                    If m_otherBlend.loadDetail(EditModes.Edit, id) Then
                        txtBlendName.Text = m_otherBlend.OtherBlendName
                        m_blendSelection = BlendSelections.OtherBlend
                    End If

                Case Else

                    If m_FPD_Blend.loadDetail(EditModes.Edit, id) Then
                        txtBlendName.Text = m_FPD_Blend.BlendName
                        m_blendSelection = BlendSelections.FPDBlend
                    End If

            End Select

            If m_blendSelection = BlendSelections.None Then
                erpDetail.SetError(lvwExplorer, "A fertilizer must be selected")
                validateWizardPage = False
            Else
                Dim applicationComment As Object = Nothing
                Dim timingComment As Object = Nothing
                Dim amount As Double = 0

                Select Case m_blendSelectionMode
                    Case BlendSelectionModes.Choose_a_product_Other_Products_List, BlendSelectionModes.Optimise_Other_Product
                        ' Fetches the comments last used with this product; refreshComment then
                        ' preselects these instead of the combo's current value.
                        m_otherBlend.LastApplicationTimingCommentRate(id, applicationComment, timingComment, amount)
                    Case Else
                        m_FPD_Blend.LastApplicationTimingCommentRate(id, applicationComment, timingComment, amount, False, Nothing)
                End Select

                refreshComment("Application", m_dtApplicationComment, cboApplicationComment, applicationComment)
                refreshComment("Timing", m_dtTimingComment, cboTimingComment, timingComment)

                validateWizardPage = True
            End If
        End If

        Return validateWizardPage
    End Function

    Private Function validateWizardPageFertilizerRatePreference() As Boolean
        ' At least one preference is required here; grdRequiredRate_AfterEdit keeps it to at most
        ' one, so passing means exactly one.
        Dim preference As localBlendRequiredRate = getPreference()
        If preference Is Nothing Then
            erpDetail.SetError(grdRequiredRate, "A Preference must be selected")
            Return False
        Else
            erpDetail.SetError(grdRequiredRate, "")
            Return True
        End If
    End Function

    Private Function validateWizardPageTimingApplication() As Boolean
        Dim validateWizardPage As Boolean = True
        If m_requireComments Then
            ' (SelectedValue & "") turns Nothing into an empty string, so an item without a value
            ' counts as no selection. Both combos are checked so that both get their error marks
            ' in one pass.
            If cboApplicationComment.SelectedIndex = -1 Or (cboApplicationComment.SelectedValue & "") = "" Then
                erpDetail.SetError(cboApplicationComment, "An Application Comment must be selected")
                validateWizardPage = False
            Else
                erpDetail.SetError(cboApplicationComment, "")
            End If


            If cboTimingComment.SelectedIndex = -1 Or (cboTimingComment.SelectedValue & "") = "" Then
                erpDetail.SetError(cboTimingComment, "An Timing Comment must be selected")
                validateWizardPage = False
            Else
                erpDetail.SetError(cboTimingComment, "")
            End If
        End If

        Return validateWizardPage
    End Function

#End Region
#End Region

#Region "Add Fertilizer"
    Private Sub addFertilizer()
        Dim rowFert As localRecommendationBlend = Nothing
        Dim rowFertA As localRecommendationBlendActual = Nothing
        Dim obj As Object
        Dim dt As DataTable = Nothing
        ' The new row is added to its collection before any rate is set. An early Exit Sub below
        ' still leaves a row with its blend, application type and comments, but no rates.
        Select Case m_selectMode
            Case selectModes.Fertilizer
                rowFert = New localRecommendationBlend
                rowFert.CropCycleID = m_CropCycleID
                m_localRecommendation.localRecommendationBlendCollection.Add(rowFert)
                obj = rowFert
            Case selectModes.Actual
                rowFertA = New localRecommendationBlendActual
                m_localRecommendation.localRecommendationBlendActualCollection.Add(rowFertA)
                obj = rowFertA
            Case Else
                Exit Sub
        End Select



        ' obj is typed Object, so the members below are late-bound and resolve on whichever row
        ' class was created.
        With obj
            If m_requireComments Then
                .ApplicationCommentID = cboApplicationComment.SelectedValue
                .TimingCommentID = cboTimingComment.SelectedValue
            End If
            ' Only the ID of the product object named by m_blendSelection is copied.
            .BlendSelection = m_blendSelection
            Select Case m_blendSelection
                Case BlendSelections.FPDBlend
                    .FPDBlendID = m_FPD_Blend.ID
                Case BlendSelections.OtherBlend
                    .OtherBlendID = m_otherBlend.ID
            End Select
            .FPDApplicationTypeID = cboApplicationType.SelectedValue

            ' Only optimising modes produce a nutrient table, so choose modes stop at the dt check
            ' below with no rates.
            m_blendSelectionMode = CType(getBlendSelectionMode(), BlendSelectionModes)
            Select Case m_blendSelectionMode
                Case BlendSelectionModes.Optimise_fertilizer_and_rate, BlendSelectionModes.Choose_a_fertilizer_and_optimise_rate, BlendSelectionModes.Optimise_Other_Product
                    dt = .Blend.dtBlendAnalysisNutrient
            End Select

        End With

        If dt Is Nothing Then Exit Sub

        ' The preferred nutrient drives every rate. If the blend has no row for it, or its percent
        ' is zero, no rate is written.
        Dim preference As localBlendRequiredRate = getPreference()
        If preference Is Nothing Then Exit Sub

        Dim rowBlendAnalysisNutrient As DataRow = Nothing
        ' Scans all rows; if a nutrient appears twice, the last row wins.
        For Each row As DataRow In dt.Rows
            If row("NutrientID") = preference.nutrientID Then
                rowBlendAnalysisNutrient = row
            End If
        Next
        If rowBlendAnalysisNutrient Is Nothing Then Exit Sub

        Dim blendAnalysisNutrientPercent As Double = CDbl(rowBlendAnalysisNutrient("NutrientPercent"))

        If blendAnalysisNutrientPercent = 0 Then Exit Sub

        ' The preference is found on the first evaluation, and its position there is used to read
        ' the same nutrient from every section. All sections' collections must therefore share one
        ' order.
        Dim blendAnalysisNutrientIdx As Integer = m_localRecommendation.localRecommendationEvaluationCollection(0).localBlendRequiredRateCollection.IndexOf(preference)

        For Each localRecommendationEvaluation As localRecommendationEvaluation In m_requiredPaddockSection
            Dim localRecommendationEvaluationItemIdx As Integer = m_localRecommendation.localRecommendationEvaluationCollection.IndexOf(localRecommendationEvaluation)

            ' Rate = required nutrient amount ÷ nutrient percent × 100, rounded to one decimal.
            ' For example, 20 required at 46% gives 20 / 46 × 100 = 43.478…, stored as 43.5. A
            ' section requiring zero gets no rate.
            Dim blendAmount As Double = localRecommendationEvaluation.localBlendRequiredRateCollection.Item(blendAnalysisNutrientIdx).Rate
            If blendAmount <> 0 Then

                Dim blendRate As Double = blendAmount / blendAnalysisNutrientPercent * 100
                blendRate = CDbl(Format(blendRate, "0.0"))

                Select Case m_selectMode
                    Case selectModes.Fertilizer
                        ' Rates are indexed by the section's position in the full evaluation
                        ' collection, not in the required list, so unticked sections are simply
                        ' skipped.
                        rowFert.Rate(localRecommendationEvaluationItemIdx) = blendRate
                    Case selectModes.Actual
                        rowFertA.Rate(localRecommendationEvaluationItemIdx) = blendRate
                End Select
            End If
            ' With ShowSMEA only the first required section gets a rate.
            If g_currentUserLicenceDetail.ShowSMEA Then Exit For
        Next
    End Sub
#End Region

#Region "Display Fertilizer Selection Page"

#Region "Refresh Comment"
    ''' <summary>
    ''' Reloads a comment list and keeps its selection; a given selectedValue replaces the combo's
    ''' current value as the one passed to populateCombo. The table is the full
    ''' "&lt;name&gt;Comment" table, or the adviser's favourites view when the list-selection form's
    ''' favourites setting for it is on. Both are filtered to the current adviser and sorted by
    ''' Abbreviation. dt is ByRef, so the form's field itself is replaced.
    ''' </summary>
    Private Sub refreshComment(ByVal commentName As String, ByRef dt As DataTable, ByVal cbo As ComboBox, Optional ByVal selectedValue As Object = Nothing)
        Dim origItem As Object = Nothing
        With cbo
            If selectedValue Is Nothing Then
                origItem = .SelectedValue
            Else
                origItem = selectedValue
            End If
        End With

        Dim tableName As String = ""
        tableName = commentName & "Comment"
        If modMain.GetSettingBoolean(modMain.ApplicationTitle, "frmListSelection - " & commentName & "Comment", "Favourites", False) Then
            tableName = "vw_Adviser" & commentName & "Comment_List"
        End If
        dt = m_dataUtil.getData(tableName, "AdviserID", g_currentUserAdviserID, "Abbreviation", SortSequences.Ascending)
        ' If the load returns Nothing, the field becomes Nothing and the combo is left unchanged.
        ' The SelectedIndexChanged handlers then fail inside their Try and show no text.
        If dt Is Nothing Then Exit Sub

        ' The key on <name>CommentID is what lets Rows.Find look up the selected value.
        Dim primaryKeys(0) As DataColumn
        primaryKeys(0) = dt.Columns(commentName & "CommentID")
        dt.PrimaryKey = primaryKeys
        m_dataUtil.populateCombo(cbo, tableName, "AdviserID", g_currentUserAdviserID, commentName & "CommentID", "Abbreviation", "", SortSequences.Ascending, origItem, False)
    End Sub


#End Region

#Region "Comment Events"
    Private Sub cmdApplicationComment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdApplicationComment.Click
        ' Opens the list form on the current value. On OK the list is reloaded first, so the
        ' returned ID can be selected from the refreshed items.
        Dim frm As New frmListSelection(New ApplicationComment(ApplicationComment.KeyCols.AdviserID, g_currentUserAdviserID), cboApplicationComment.SelectedValue, New AdviserApplicationComment(AdviserApplicationComment.KeyCols.AdviserID, g_currentUserAdviserID), False)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            refreshComment("Application", m_dtApplicationComment, cboApplicationComment)
            cboApplicationComment.SelectedValue = frm.ID
        End If
        frm.Dispose()
    End Sub

    Private Sub cmdTimingComment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTimingComment.Click
        Dim frm As New frmListSelection(New TimingComment(TimingComment.KeyCols.AdviserID, g_currentUserAdviserID), cboTimingComment.SelectedValue, New AdviserTimingComment(AdviserTimingComment.KeyCols.AdviserID, g_currentUserAdviserID), False)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            refreshComment("Timing", m_dtTimingComment, cboTimingComment)
            cboTimingComment.SelectedValue = frm.ID
        End If
        frm.Dispose()
    End Sub

    Private Sub cboApplicationComment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboApplicationComment.SelectedIndexChanged
        Try

            txtApplicationComment.Text = ""
            ' Shows the full comment text for the selected key and clears the validation mark; any
            ' failure in the lookup leaves the text blank.
            Dim rowComment As DataRow = m_dtApplicationComment.Rows.Find(cboApplicationComment.SelectedValue)
            If rowComment IsNot Nothing Then
                erpDetail.SetError(cboApplicationComment, "")
                txtApplicationComment.Text = CStr(rowComment("ApplicationCommentName"))
            End If
        Catch
        End Try

    End Sub

    Private Sub cboTimingComment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTimingComment.SelectedIndexChanged
        Try
            txtTimingComment.Text = ""
            ' Same lookup as for application comments, against the timing table.
            Dim rowComment As DataRow = m_dtTimingComment.Rows.Find(cboTimingComment.SelectedValue)
            If rowComment IsNot Nothing Then
                erpDetail.SetError(cboTimingComment, "")
                txtTimingComment.Text = CStr(rowComment("TimingCommentName"))
            End If
        Catch

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Builds one BlendRating per nutrient in the rating list for optimising modes; choose modes
    ''' return Nothing. requiredRate comes from the rated section under ShowSMEA, and otherwise is
    ''' the mean over sections ticked in grdBlendPaddockSection. preference always comes from the
    ''' first evaluation, and weighting from the list row. A duplicate NutrientID keeps its first
    ''' entry.
    ''' </summary>
    Private Function buildBlendRating(ByVal blendSelectionMode As BlendSelectionModes) As Hashtable
        Dim blendRatingCollection As Hashtable = Nothing
        Select Case blendSelectionMode
            Case BlendSelectionModes.Choose_a_fertilizer_and_optimise_rate, BlendSelectionModes.Optimise_fertilizer_and_rate, BlendSelectionModes.Optimise_Other_Product
                blendRatingCollection = New Hashtable
                Dim rowBlendRatingNutrient As DataRow
                Dim blendRating As BlendRating
                Dim nutrientID As Long

                Dim localRecommendationEvaluation As localRecommendationEvaluation = CType(cboRatedPaddockSection.SelectedItem, localRecommendationEvaluation)

                For Each rowBlendRatingNutrient In m_dtBlendRatingList.Rows
                    nutrientID = CLng(rowBlendRatingNutrient("NutrientID"))
                    blendRating = New BlendRating


                    With blendRating
                        If g_currentUserLicenceDetail.ShowSMEA Then
                            .requiredRate = localRecommendationEvaluation.localBlendRequiredRateCollection(nutrientID, 0)
                        Else
                            Dim requiredRate As Double = 0.0
                            Dim requiredRate_count As Double = 0.0
                            Dim rowIdx As Integer = 0
                            ' Rows whose column 1 reads "apply" are skipped, and ticked rows hold
                            ' Boolean True, read here as "true". Each row is matched to its
                            ' evaluation by ToString, the text Load wrote into column 0.
                            For Each row As Object In grdBlendPaddockSection.Rows
                                If row(1).ToString.ToLower <> "apply" Then

                                    If row(1).ToString.ToLower = "true" Then
                                        For Each localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                                            If localRecommendationEvaluation.ToString = row(0) Then
                                                requiredRate += localRecommendationEvaluation.localBlendRequiredRateCollection(nutrientID, 0)
                                                rowIdx += 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            Next
                            ' Mean over ticked rows: sections at 30 and 10 give 20. If no row
                            ' matched, rowIdx is 0, and the Double division yields NaN rather than
                            ' an error.
                            .requiredRate = requiredRate / rowIdx
                        End If
                        .preference = m_localRecommendation.localRecommendationEvaluationCollection(0).localBlendRequiredRateCollection.Preference(nutrientID, 0)
                        .weighting = CDbl(rowBlendRatingNutrient("Weighting"))
                    End With
                    If blendRatingCollection.ContainsKey(nutrientID) = False Then
                        blendRatingCollection.Add(nutrientID, blendRating)
                    End If
                Next
        End Select
        Return blendRatingCollection
    End Function

#Region "Blend Selection with Nutrient Required Rate"
    Private Sub grdBlendPaddockSection_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdBlendPaddockSection.AfterEdit
        If e.Col = 1 Then
            ' Writes a tick change back to the evaluation at grid row minus the fixed rows, the
            ' inverse of the Load layout.
            Dim localRecommendationEvaluationIdx As Integer = e.Row - grdBlendPaddockSection.Rows.Fixed
            Dim localRecommendationEvaluation As localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(localRecommendationEvaluationIdx)
            localRecommendationEvaluation.blendSelectionRequired = CBool(grdBlendPaddockSection(e.Row, e.Col))

        End If
    End Sub
#End Region

    ''' <summary>
    ''' Fills grdRequiredRate with nutrient names in column 0 and the preference tick from the first
    ''' evaluation in column 1. Column i + 2 holds the required rates of required section i, and
    ''' every row follows m_dtBlendRatingList. Choose modes hide the grid, and the rated-section
    ''' combo shows only for Optimise_fertilizer_and_rate. With ShowSMEA only the first required
    ''' section is shown.
    ''' </summary>
    Private Sub displayRequiredRates()
        m_blendSelectionMode = CType(getBlendSelectionMode(), BlendSelectionModes)
        Select Case m_blendSelectionMode
            Case BlendSelectionModes.Choose_a_fertilizer, BlendSelectionModes.Choose_a_product_Other_Products_List
                lblRatedPaddockSection.Visible = False
                cboRatedPaddockSection.Visible = False
                grdRequiredRate.Visible = False
            Case Else

                lblRatedPaddockSection.Visible = m_blendSelectionMode = BlendSelectionModes.Optimise_fertilizer_and_rate
                cboRatedPaddockSection.Visible = lblRatedPaddockSection.Visible
                grdRequiredRate.Visible = True

                Dim rowIdx As Integer = 0

                With grdRequiredRate
                    .Rows.Count = m_dtBlendRatingList.Rows.Count + .Rows.Fixed
                    If g_currentUserLicenceDetail.ShowSMEA Then
                        .Cols.Count = .Cols.Fixed + 2
                    Else
                        ' One column per required section plus the preference column; this relies
                        ' on one fixed column, matching colIdx = index + 2 below.
                        .Cols.Count = m_requiredPaddockSection.Count + .Cols.Fixed + 1
                    End If
                    .Item(0, 0) = "Component"
                    .Item(0, 1) = "Preference"
                    .Cols(0).Width = 200
                    .Cols(1).DataType = GetType(Boolean)

                    Dim rowBlendRating As DataRow


                    Dim localRecommendationEvaluation As localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(0)


                    rowIdx = 1
                    For Each rowBlendRating In m_dtBlendRatingList.Rows
                        .Item(rowIdx, 0) = rowBlendRating("NutrientName")
                        ' Each lookup passes getDefaultRate for that nutrient as the second
                        ' argument.
                        .Item(rowIdx, 1) = localRecommendationEvaluation.localBlendRequiredRateCollection.Preference(CLng(rowBlendRating("nutrientID")), getDefaultRate(localRecommendationEvaluation, CLng(rowBlendRating("analyteID")), CLng(rowBlendRating("nutrientID"))))
                        rowIdx += 1
                    Next
                    Dim colIdx As Integer
                    For Each localRecommendationEvaluation In m_requiredPaddockSection
                        colIdx = m_requiredPaddockSection.IndexOf(localRecommendationEvaluation) + 2
                        .Item(0, colIdx) = localRecommendationEvaluation.ToString
                        rowIdx = 1
                        For Each rowBlendRating In m_dtBlendRatingList.Rows
                            .Item(rowIdx, colIdx) = localRecommendationEvaluation.localBlendRequiredRateCollection(CLng(rowBlendRating("nutrientID")), getDefaultRate(localRecommendationEvaluation, CLng(rowBlendRating("analyteID")), CLng(rowBlendRating("nutrientID"))))
                            rowIdx += 1
                        Next
                        If g_currentUserLicenceDetail.ShowSMEA Then
                            Exit For
                        End If
                    Next
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Values typed into the rate columns must parse as non-negative numbers; a bad value shows a
    ''' message and cancels the edit. An accepted value is stored, with 0 as the second argument, on
    ''' the section at column − 2 for the nutrient at row − 1.
    ''' </summary>
    Private Sub grdRequiredRate_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdRequiredRate.ValidateEdit
        If e.Col < 2 Then Exit Sub

        With grdRequiredRate
            Dim userInput As String = .Editor.Text
            Dim userInputValue As Double = 0.0
            Try

                ' CDbl throws on non-numeric text such as an empty editor, which the Catch reports
                ' as an invalid rate.
                userInputValue = CDbl(userInput)
                If userInputValue < 0 Then
                    MsgBox("Rate must be positive")
                    e.Cancel = True
                    Exit Sub
                End If

            Catch
                MsgBox("Invalid rate entered")
                e.Cancel = True
                Exit Sub
            End Try
            Dim rowBlendRatingNutrient As DataRow = m_dtBlendRatingList.Rows(e.Row - 1)
            Dim localRecommendationEvaluation As localRecommendationEvaluation = CType(m_requiredPaddockSection(e.Col - 2), localRecommendationEvaluation)
            localRecommendationEvaluation.localBlendRequiredRateCollection(CLng(rowBlendRatingNutrient("NutrientID")), 0) = userInputValue

        End With
    End Sub

    ''' <summary>
    ''' Preference ticks act like radio buttons: ticking one clears every other nutrient's tick,
    ''' both in the grid and on the first evaluation. Unticking reruns the preference check, so the
    ''' missing-preference mark appears at once.
    ''' </summary>
    Private Sub grdRequiredRate_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRequiredRate.AfterEdit

        If e.Col <> 1 Then Exit Sub
        With grdRequiredRate
            Dim rowBlendRatingNutrient As DataRow = m_dtBlendRatingList.Rows(e.Row - 1)
            Dim localRecommendationEvaluation As localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(0)
            Dim preference As Boolean = CBool(.Item(e.Row, e.Col))
            localRecommendationEvaluation.localBlendRequiredRateCollection.Preference(CLng(rowBlendRatingNutrient("NutrientID")), getDefaultRate(localRecommendationEvaluation, CLng(rowBlendRatingNutrient("analyteID")), CLng(rowBlendRatingNutrient("nutrientID")))) = preference

            If preference Then
                erpDetail.SetError(grdRequiredRate, "")
                Dim rowIdx As Integer = 1
                For Each rowBlendRatingNutrient In m_dtBlendRatingList.Rows
                    If e.Row <> rowIdx Then
                        localRecommendationEvaluation.localBlendRequiredRateCollection.Preference(CLng(rowBlendRatingNutrient("nutrientID")), getDefaultRate(localRecommendationEvaluation, CLng(rowBlendRatingNutrient("analyteID")), CLng(rowBlendRatingNutrient("nutrientID")))) = False
                        .Item(rowIdx, 1) = False
                    End If
                    rowIdx += 1
                Next
            Else
                validateWizardPageFertilizerRatePreference()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns the first nutrient, in list order, whose required-rate entry on the first evaluation
    ''' is marked preferred, or Nothing.
    ''' </summary>
    Private Function getPreference() As localBlendRequiredRate
        For Each rowBlendRatingNutrient As DataRow In m_dtBlendRatingList.Rows
            Dim localBlendRequiredRate As localBlendRequiredRate
            localBlendRequiredRate = m_localRecommendation.localRecommendationEvaluationCollection(0).localBlendRequiredRateCollection.getBlendRequiredRate(CLng(rowBlendRatingNutrient("nutrientID")), getDefaultRate(m_localRecommendation.localRecommendationEvaluationCollection(0), CLng(rowBlendRatingNutrient("analyteID")), CLng(rowBlendRatingNutrient("nutrientID"))))

            If localBlendRequiredRate.Preference Then Return localBlendRequiredRate
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Both combo events run the same visibility update, so running it twice is harmless.
    ''' </summary>
    Private Sub cboBlendSelectionMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBlendSelectionMode.SelectedIndexChanged
        BlendSelectionModeChanged()
    End Sub

    Private Sub cboBlendSelectionMode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBlendSelectionMode.SelectionChangeCommitted

        BlendSelectionModeChanged()
    End Sub

    ''' <summary>
    ''' The mode is the position of the selected item in the combo. The ShowRALTEVIA branch finds
    ''' that position by walking the items and also writes m_blendSelectionMode; if nothing matches
    ''' it returns the item count. With no selection, SelectedIndex gives −1.
    ''' </summary>
    Private Function getBlendSelectionMode() As Integer
        Dim blendSelectionMode As Integer = 0

        If g_currentUserLicenceDetail.ShowRALTEVIA Then
            Try
                For Each item As Object In cboBlendSelectionMode.Items
                    ' Items are compared late-bound with =; an exception ends the walk at the
                    ' count reached so far.
                    If item = cboBlendSelectionMode.SelectedItem Then
                        m_blendSelectionMode = CType(blendSelectionMode, BlendSelectionModes)
                        Exit For
                    End If
                    blendSelectionMode += 1
                Next

            Catch
            End Try
        Else
            blendSelectionMode = cboBlendSelectionMode.SelectedIndex
        End If


        Return blendSelectionMode
    End Function

    ''' <summary>
    ''' The section grid and its label show only for the optimising modes, which are the ones that
    ''' read per-section rates.
    ''' </summary>
    Private Sub BlendSelectionModeChanged()

        m_blendSelectionMode = CType(getBlendSelectionMode(), BlendSelectionModes)
        Select Case m_blendSelectionMode
            Case BlendSelectionModes.Choose_a_fertilizer, BlendSelectionModes.Choose_a_product_Other_Products_List
                grdBlendPaddockSection.Visible = False
            Case Else

                grdBlendPaddockSection.Visible = True
        End Select
        lblBlendPaddockSection.Visible = grdBlendPaddockSection.Visible

    End Sub

    ''' <summary>
    ''' In Fertilizer mode the default required rate is the apply amount less the actual amount,
    ''' floored at 0 and rounded to one decimal. For example, 25 − 8.26 = 16.74 gives 16.7, and 5 −
    ''' 9 gives 0. A failing apply lookup counts as 0, a failing actual lookup subtracts nothing,
    ''' and other modes return 0.
    ''' </summary>
    Private Function getDefaultRate(ByVal localRecommendationEvaluation As localRecommendationEvaluation, ByVal analyteID As Long, ByVal nutrientID As Long) As Double
        If m_selectMode = selectModes.Fertilizer Then
            With localRecommendationEvaluation
                Dim defaultRate As Double = 0.0
                Try
                    defaultRate = CDbl(.getApplyAmount(analyteID, nutrientID))
                Catch
                End Try
                Try
                    defaultRate -= .getActualAmount(nutrientID)
                Catch
                End Try
                If defaultRate < 0 Then
                    defaultRate = 0
                End If
                Return CDbl(Format(defaultRate, "0.0"))
            End With
        Else
            Return 0
        End If
    End Function

#Region "Display Blend List"

    ''' <summary>
    ''' Loads the product rows (all and favourites) and their nutrient analysis for the current mode
    ''' and application type, then adds Amount and Rating columns. It then scores every product
    ''' against the required rates in m_blendRatingCollection. It exits early when there are no
    ''' product rows, and the results stay in m_dtBlendRating and m_dtBlendRatingFavs for
    ''' refreshList.
    ''' </summary>
    Private Sub doBlendRating()
        m_dtBlendRating = m_FPD_Blend.getListRows(CInt(cboBlendSelectionMode.SelectedValue), CInt(cboApplicationType.SelectedValue), False)
        m_dtBlendRatingFavs = m_FPD_Blend.getListRows(CInt(cboBlendSelectionMode.SelectedValue), CInt(cboApplicationType.SelectedValue), True)
        If m_dtBlendRating Is Nothing Then Exit Sub
        If m_dtBlendRating.Rows.Count <= 0 Then Exit Sub
        m_dtBlendRating.TableName = "Blend"
        m_dtBlendRatingFavs.TableName = "BlendF"

        If m_blendSelectionMode = BlendSelectionModes.Choose_a_fertilizer Or m_blendSelectionMode = BlendSelectionModes.Choose_a_fertilizer_and_optimise_rate Then
            m_sortColumn = "BlendName"
        End If


        Dim dt As DataTable = m_FPD_Blend.getBlendAnalysis(CInt(cboBlendSelectionMode.SelectedValue), CInt(cboApplicationType.SelectedValue))


        If dt Is Nothing Then Exit Sub
        dt.TableName = "BlendAnalysis"
        ' Appends to the column set displayFertlizerSelection has just fetched, so the extra
        ' columns are added once per visit.
        m_explorerListColumnCollection.Add("Amount", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Rating", 60, FilterColumnTypes.Number)
        AddNutrientColumns()

        m_dtBlendRating.Columns.Add("Amount", GetType(Double))
        m_dtBlendRating.Columns.Add("Rating", GetType(Double))
        m_dtBlendRatingFavs.Columns.Add("Amount", GetType(Double))
        m_dtBlendRatingFavs.Columns.Add("Rating", GetType(Double))
        Dim dsBlend As New DataSet
        dsBlend.Tables.Add(m_dtBlendRating)
        dsBlend.Tables.Add(dt)
        dsBlend.Tables.Add(m_dtBlendRatingFavs)

        ' Both product tables link to the analysis table by FPDBlendID, and the favourites
        ' relation is made without constraints. A failure while adding them is ignored.
        Dim relBlend As New DataRelation("Blend", dsBlend.Tables("Blend").Columns("FPDBlendID"), dsBlend.Tables("BlendAnalysis").Columns("FPDBlendID"))
        Dim relBlendF As New DataRelation("BlendF", dsBlend.Tables("BlendF").Columns("FPDBlendID"), dsBlend.Tables("BlendAnalysis").Columns("FPDBlendID"), False)

        Try
            dsBlend.Relations.Add(relBlend)
            dsBlend.Relations.Add(relBlendF)
        Catch ex As Exception

        End Try


        Dim totalWeightedRequiredRate As Double = 0.0
        Dim totalWeightedNutrientPercent As Double = 0.0
        Dim totalWeightedSquaredNutrientPercent As Double = 0.0
        Dim blendRating As BlendRating
        Dim blendAmount As Double = 0.0
        Dim blendRating_Value As Double = 0.0
        ' Here c is the required rate, w the weighting, and z is 1 for the preferred nutrient and
        ' 0 otherwise. The norm √Σ(c·w)² over every nutrient scales the rating. For example, N at
        ' c=20 and P at c=10, both with w=1, give √(400+100) ≈ 22.36.
        For Each blendRating In m_blendRatingCollection.Values

            With blendRating
                .c = .requiredRate
                .w = .weighting
                .z = CDbl(IIf(.preference, 1, 0))

                totalWeightedRequiredRate += (.c * .w) ^ 2
            End With
        Next
        totalWeightedRequiredRate = Math.Sqrt(totalWeightedRequiredRate)


        For Each rowBlend As DataRow In dsBlend.Tables("Blend").Rows
            Dim rowBlendAnalysisNutrients As DataRow()
            totalWeightedNutrientPercent = 0.0
            totalWeightedSquaredNutrientPercent = 0.0
            For Each blendRating In m_blendRatingCollection.Values
                ' a is reset to 0 for each product so nutrients it lacks count as zero content;
                ' analysis rows for nutrients outside the collection are ignored.
                blendRating.a = 0.0
            Next
            rowBlendAnalysisNutrients = rowBlend.GetChildRows("Blend")
            For Each rowBlendAnalysisNutrient As DataRow In rowBlendAnalysisNutrients
                Dim nutrientID As Long = CLng(rowBlendAnalysisNutrient("NutrientID"))
                blendRating = CType(m_blendRatingCollection(nutrientID), BlendRating)

                If blendRating IsNot Nothing Then
                    With blendRating
                        .a = CDbl(rowBlendAnalysisNutrient("NutrientPercent"))
                        Dim wz2 As Double = (.z * .z)
                        totalWeightedNutrientPercent += (.a * .c * wz2)
                        totalWeightedSquaredNutrientPercent += (.a * .a * wz2)
                    End With
                End If
            Next

            ' Least-squares amount over the preferred nutrients: Σa·c·z² / Σa²·z². With a single
            ' preference this is c/a, e.g. 20/46 ≈ 0.4348. A product without the preferred
            ' nutrient gets 0.
            If totalWeightedSquaredNutrientPercent > 0 Then
                blendAmount = totalWeightedNutrientPercent / totalWeightedSquaredNutrientPercent
            Else
                blendAmount = 0
            End If

            ' Rating = √Σ(w·(amount·a − c))² over all nutrients ÷ norm, so 0 is a perfect fit.
            ' Continuing the example, a product with 46 N and 0 P leaves residuals of 0 and −10,
            ' giving 10/22.36 ≈ 0.447. An amount of 0 gives exactly 1.
            blendRating_Value = 0.0
            For Each blendRating In m_blendRatingCollection.Values
                With blendRating
                    blendRating_Value += (.w * (blendAmount * .a - .c)) ^ 2
                End With
            Next
            blendRating_Value = Math.Sqrt(blendRating_Value)
            ' Amount is stored ×100 and rounded to one decimal (43.5 here), the same scale
            ' addFertilizer uses.
            rowBlend("Amount") = Math.Round(blendAmount * 100, 1)

            ' All-zero required rates give a zero norm, so every rating is set to 0 rather than
            ' divided by zero.
            If totalWeightedRequiredRate = 0 Then
                rowBlend("Rating") = 0
            Else
                rowBlend("Rating") = blendRating_Value / totalWeightedRequiredRate
            End If
        Next

        ' Same calculation for the favourites table, through its own relation.
        For Each rowBlend As DataRow In dsBlend.Tables("BlendF").Rows
            Dim rowBlendAnalysisNutrients As DataRow()
            totalWeightedNutrientPercent = 0.0
            totalWeightedSquaredNutrientPercent = 0.0
            For Each blendRating In m_blendRatingCollection.Values
                blendRating.a = 0.0
            Next
            rowBlendAnalysisNutrients = rowBlend.GetChildRows("BlendF")
            For Each rowBlendAnalysisNutrient As DataRow In rowBlendAnalysisNutrients
                Dim nutrientID As Long = CLng(rowBlendAnalysisNutrient("NutrientID"))
                blendRating = CType(m_blendRatingCollection(nutrientID), BlendRating)

                If blendRating IsNot Nothing Then
                    With blendRating
                        .a = CDbl(rowBlendAnalysisNutrient("NutrientPercent"))
                        Dim wz2 As Double = (.z * .z)
                        totalWeightedNutrientPercent += (.a * .c * wz2)
                        totalWeightedSquaredNutrientPercent += (.a * .a * wz2)
                    End With
                End If
            Next

            If totalWeightedSquaredNutrientPercent > 0 Then
                blendAmount = totalWeightedNutrientPercent / totalWeightedSquaredNutrientPercent
            Else
                blendAmount = 0
            End If

            blendRating_Value = 0.0
            For Each blendRating In m_blendRatingCollection.Values
                With blendRating
                    blendRating_Value += (.w * (blendAmount * .a - .c)) ^ 2
                End With
            Next
            blendRating_Value = Math.Sqrt(blendRating_Value)
            rowBlend("Amount") = Math.Round(blendAmount * 100, 1)

            If totalWeightedRequiredRate = 0 Then
                rowBlend("Rating") = 0
            Else
                rowBlend("Rating") = blendRating_Value / totalWeightedRequiredRate
            End If
        Next
    End Sub
#End Region

    Private Sub enableButtons(ByVal pageIdx As Integer, ByVal enableMe As DevComponents.DotNetBar.eWizardButtonState)
        ' Sets Back and Next together; refreshList sets page 2 to True while it works and to Auto
        ' afterwards.
        wizard_Main.WizardPages(pageIdx).BackButtonEnabled = enableMe
        wizard_Main.WizardPages(pageIdx).NextButtonEnabled = enableMe
    End Sub

#Region "SubRoutines"

    ''' <summary>
    ''' Fills lvwExplorer from either the rated tables or a fresh list query, then applies the
    ''' filter and sort. It reselects the product held in m_FPD_Blend or m_otherBlend, using
    ''' m_otherBlend when nothing is chosen yet.
    ''' </summary>
    Private Sub refreshList()
        Dim itemSelected As ListViewItem = Nothing

        Dim fertBlendID As Long
        Select Case m_blendSelection
            Case BlendSelections.FPDBlend
                fertBlendID = m_FPD_Blend.ID

            Case BlendSelections.OtherBlend
                fertBlendID = m_otherBlend.ID
            Case Else
                fertBlendID = m_otherBlend.ID
        End Select

        Cursor.Current = Cursors.WaitCursor

        If wizard_Main.SelectedPageIndex = 2 Then enableButtons(2, DevComponents.DotNetBar.eWizardButtonState.True)
        fltExplorer.Text = "0 items"

        Dim dt As DataTable = Nothing
        If m_dtBlendRating Is Nothing Then

            'Not Optimising fertilizer
            If m_explorer Is m_FPD_Blend And chkFavourites.Checked Then
                dt = m_adviserFPD_Blend.getListRows(Nothing)
            Else
                Try


                    If fltExplorer.cboFilter.SelectedItem Is Nothing = False Then

                        Select Case fltExplorer.cboFilter.SelectedItem.ToString.ToLower

                            Case "suppliername"


                                Dim supplierID As Integer

                                Try
                                    supplierID = CInt(fltExplorer.cboFilterVal.SelectedItem.FPDSupplierID.ToString)
                                    dt = m_FPD_Blend.getListRows(CInt(cboApplicationType.SelectedValue), 1, supplierID)

                                Catch ex As Exception
                                End Try



                            Case Else


                                dt = m_explorer.getListRows(Nothing)

                        End Select
                    Else
                        dt = m_explorer.getListRows(Nothing)

                    End If


                Catch ex As Exception

                End Try

            End If
        Else
            ' Rated lists use the favourites or full rated table that doBlendRating prepared, with
            ' no new query.
            If chkFavourites.Checked Then
                dt = m_dtBlendRatingFavs
            Else
                dt = m_dtBlendRating
            End If

            ' Rated lists sort by Rating ascending unless a column was chosen, so the best fit is
            ' on top.
            If m_sortColumn = "" Then
                m_sortColumn = "Rating"
                m_sortSequence = c_sortAsc
            End If
        End If

        If dt Is Nothing Then
            MsgBox("Unable to display rows for " & m_explorer.NodeName & "s" & vbCrLf & _
                    "Error: " & m_explorer.LastError)

        Else
            ' An empty result clears the list and returns early, restoring the button state
            ' itself.
            If dt.Rows.Count <= 0 Then
                MsgBox("No rows to display.")
                lvwExplorer.Items.Clear()
                If wizard_Main.SelectedPageIndex = 2 Then enableButtons(2, DevComponents.DotNetBar.eWizardButtonState.Auto)
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            Dim dv As New DataView(dt)

            With lvwExplorer
                .Items.Clear()
                If m_sortColumn = "" Then
                    dv.Sort = ""
                Else
                    dv.Sort = m_sortColumn & " " & m_sortSequence
                End If
                ' The filter from fltExplorer is applied to the view, so the item count reflects
                ' filtered rows.
                dv.RowFilter = fltExplorer.RowFilter

                If dv.Count = 1 Then
                    fltExplorer.Text = "1 item"
                Else
                    fltExplorer.Text = CStr(dv.Count) & " items"
                End If
                Dim rowIdx As Long
                For rowIdx = 0 To dv.Count - 1
                    Dim row As DataRow = dv(CInt(rowIdx)).Row
                    Dim dtAnalysisNutrient As DataTable
                    ' Each displayed row fetches its nutrient analysis with one stored-procedure
                    ' call. The other-product procedure is used when the mode combo's value is 4,
                    ' and otherwise the FPD procedure with the application type.
                    If cboBlendSelectionMode.SelectedValue = 4 Then
                        Dim params(0) As SqlClient.SqlParameter
                        params(0) = New SqlClient.SqlParameter("@BlendID", row(m_explorer.NodeKeyName))
                        dtAnalysisNutrient = m_dataUtil.GetDataSP("sp_OtherBlendAnalysisNutrientDetail_Select", params)


                    Else
                        Dim params(1) As SqlClient.SqlParameter
                        params(0) = New SqlClient.SqlParameter("@FPDBlendID", row(m_explorer.NodeKeyName))
                        params(1) = New SqlClient.SqlParameter("@FPDApplicationTypeID", CLng(cboApplicationType.SelectedValue))
                        dtAnalysisNutrient = m_dataUtil.GetDataSP("sp_BlendAnalysisNutrientDetail_Select", params)
                    End If

                    Dim lvwItem As ListViewItem = Nothing


                    For Each column As ExplorerListColumn In m_explorerListColumnCollection
                        ' The first column becomes the item text, and its Tag holds the key used
                        ' for reselection and validation.
                        If m_explorerListColumnCollection.IndexOf(column) = 0 Then
                            lvwItem = .Items.Add(row(column.Column) & "")
                            Dim tagItem As Long = CLng(row(m_explorer.NodeKeyName))
                            lvwItem.Tag = tagItem
                            If tagItem = fertBlendID Then
                                itemSelected = (lvwItem)
                            End If
                        Else
                            Dim item As String
                            Try
                                ' A column missing from the row makes the indexer throw. The Catch
                                ' then treats the column as a nutrient name and shows Percent/100
                                ' × Amount, so 46% of 43.5 gives 20.01; if the product has no such
                                ' nutrient, the cell is blank.
                                item = row(column.Column) & ""
                            Catch
                                Dim validNutrient As Boolean = False
                                For Each rowNutrient As Object In dtAnalysisNutrient.Rows
                                    If rowNutrient("NutrientName") = column.Column Then
                                        item = CStr(rowNutrient("Percent") / 100 * row("Amount"))
                                        validNutrient = True
                                        Exit For
                                    End If
                                Next
                                'mark unknown values
                                If validNutrient = False Then item = ""
                            End Try
                            ' RTF values pass through the hidden RichTextBox so the list shows
                            ' plain text.
                            If column.FilterColumnType = FilterColumnTypes.RTF Then
                                m_rtbConvert.Rtf = item
                                item = m_rtbConvert.Text
                            End If
                            lvwItem.SubItems.Add(item)
                        End If

                    Next
                Next

                ' Clears any selection, then reselects the held product and scrolls it into view.
                .SelectedItems.Clear()
                If itemSelected Is Nothing = False Then
                    itemSelected.Selected = True
                    itemSelected.EnsureVisible()
                End If

            End With
        End If
        If wizard_Main.SelectedPageIndex = 2 Then enableButtons(2, DevComponents.DotNetBar.eWizardButtonState.Auto)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub lvwExplorer_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwExplorer.ColumnClick

        ' Clicking the current sort column again flips between ASC and DESC; a new column starts
        ' ascending.
        With m_explorerListColumnCollection(e.Column)
            If m_sortColumn = .Column Then
                If m_sortSequence = c_sortAsc Then
                    m_sortSequence = m_sortDesc
                Else
                    m_sortSequence = c_sortAsc
                End If
            Else
                m_sortColumn = .Column
                m_sortSequence = c_sortAsc
            End If
        End With
        'Only sort explorer columns
        If e.Column <= 3 Then
            ' Only the first four columns re-render at once; a click on a later column still
            ' stores the sort, which takes effect on the next refresh.
            refreshList()
        End If

    End Sub

    ''' <summary>
    ''' Saves the filter and its text under the form's name, so the next visit to the selection page
    ''' restores them.
    ''' </summary>
    Private Sub fltExplorer_FilterApplied() Handles fltExplorer.FilterApplied
        refreshList()

        SaveSetting(modMain.ApplicationTitle, Me.Name, "FertWizardFilter", fltExplorer.RowFilter)
        SaveSetting(modMain.ApplicationTitle, Me.Name, "FertWizardFilterValue", fltExplorer.txtFilter.Text)
    End Sub

#Region "Detail and Edit"
    ''' <summary>
    ''' Other-product modes edit in the product's own form, refreshing on OK, or delete after
    ''' confirmation. All other modes show frmDetailBlend for the key, whatever editMode is, and do
    ''' not refresh.
    ''' </summary>
    Private Sub detailsItem(ByVal editMode As EditModes)
        If lvwExplorer.SelectedItems.Count <> 1 Then
            Exit Sub
        End If
        Dim id As Long = CLng(lvwExplorer.SelectedItems(0).Tag)
        m_blendSelectionMode = CType(getBlendSelectionMode(), BlendSelectionModes)
        Select Case m_blendSelectionMode
            Case BlendSelectionModes.Choose_a_product_Other_Products_List, BlendSelectionModes.Optimise_Other_Product

                Select Case editMode
                    Case EditModes.Edit
                        Dim frm As Form = m_otherBlend.formDetail(EditModes.Edit, id)
                        With frm
                            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                                refreshList()
                            End If
                            .Dispose()
                        End With
                    Case EditModes.Delete
                        If MsgBox("Are you sure you wish to delete the nominated item?", MsgBoxStyle.YesNo Or _
                                   MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                            Cursor.Current = Cursors.WaitCursor
                            If m_otherBlend.deleteDetail(New List(Of Integer)({CInt(id)}), Nothing) Then
                                refreshList()
                            Else
                                MsgBox("Cannot delete record: " & vbCrLf & _
                                "Error: " & m_otherBlend.LastError)
                            End If
                            Cursor.Current = Cursors.Default
                        End If
                End Select
            Case Else

                Dim detailBlend As New frmDetailBlend

                With detailBlend
                    .BlendID = id

                    .ShowDialog()

                    .Dispose()
                End With
        End Select

    End Sub

    Private Sub cmdDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetails.Click
        detailsItem(EditModes.Edit)
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Builds the rating collection, then points m_explorer and the application type at the right
    ''' product object and takes that object's list columns. It then either runs doBlendRating or
    ''' exposes favourites, sets the menus for the mode, and rebuilds the list view columns before
    ''' calling refreshList.
    ''' </summary>
    Private Sub displayFertlizerSelection()
        m_blendSelectionMode = CType(getBlendSelectionMode(), BlendSelectionModes)
        m_blendRatingCollection = buildBlendRating(m_blendSelectionMode)
        Dim col As ExplorerListColumn

        Dim applicationTypeID As BlendApplicationTypes = CType(CInt(cboApplicationType.SelectedValue), BlendApplicationTypes)
        Dim applicationTypeText As String
        Select Case m_blendSelectionMode
            Case BlendSelectionModes.Choose_a_product_Other_Products_List, BlendSelectionModes.Optimise_Other_Product
                m_otherBlend.ApplicationType = applicationTypeID
                applicationTypeText = m_otherBlend.ApplicationTypeText
                m_explorer = m_otherBlend
            Case Else
                m_FPD_Blend.ApplicationType = applicationTypeID
                m_adviserFPD_Blend.ApplicationType = applicationTypeID
                applicationTypeText = m_FPD_Blend.ApplicationTypeText
                m_explorer = m_FPD_Blend

        End Select


        m_explorerListColumnCollection = m_explorer.getListRowsColumns
        ' A plain list drops the rated tables of an earlier rating run.
        If m_blendRatingCollection Is Nothing Then
            ' The sort is reset only when rated tables existed, so a plain list keeps the user's
            ' sort.
            If m_dtBlendRating IsNot Nothing Then m_sortColumn = ""
            m_dtBlendRating = Nothing
            m_dtBlendRatingFavs = Nothing
        End If
        Select Case m_blendSelectionMode
            Case BlendSelectionModes.Choose_a_product_Other_Products_List
                With cmdDetails
                    .Text = "Edit"

                    menu_Details.Visible = False
                    chkFavourites.Visible = False
                    cmdFavourites.Visible = False
                    menu_Add.Visible = True

                    menu_Edit.Visible = True
                    menu_Delete.Visible = True

                End With
            Case Else
                With cmdDetails
                    ' Rated modes call doBlendRating here, after the column set is fetched, so its
                    ' Amount, Rating and nutrient columns appear in the list. The favourites
                    ' controls are made visible only for plain lists.
                    If m_blendRatingCollection Is Nothing Then
                        chkFavourites.Visible = True
                        cmdFavourites.Visible = True
                    Else
                        doBlendRating()
                    End If


                    .Text = "Details"

                    menu_Details.Visible = True

                    menu_Add.Visible = False

                    menu_Edit.Visible = False

                    menu_Delete.Visible = False

                End With
        End Select

        ' Without columns nothing is shown and refreshList is not called.
        If m_explorerListColumnCollection Is Nothing Then
            MsgBox("Explorer columns not defined for " & m_explorer.NodeName & "s")
            Exit Sub
        End If

        fltExplorer.ExplorerListColumnCollection = m_explorerListColumnCollection
        With lvwExplorer
            .Clear()
            .View = View.Details
            .FullRowSelect = True
            .HideSelection = False
            For Each col In m_explorerListColumnCollection
                .Columns.Add(col.Caption, col.Width, col.Alignment)
            Next
        End With
        refreshList()
    End Sub

    Private Sub chkFavourites_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFavourites.CheckedChanged
        refreshList()
    End Sub

    Private Sub contextMenu_Action_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_Action.PopupOpen
        ' Edit and delete appear only when exactly one other product is selected; Details appears
        ' only with one selected item in the other modes.
        Select Case m_blendSelectionMode
            Case BlendSelectionModes.Choose_a_product_Other_Products_List
                menu_Details.Visible = False
                menu_Add.Visible = True
                menu_Edit.Visible = (lvwExplorer.SelectedItems.Count = 1)
                menu_Delete.Visible = menu_Edit.Visible
            Case Else
                menu_Details.Visible = (lvwExplorer.SelectedItems.Count = 1)
                menu_Add.Visible = False
                menu_Edit.Visible = False
                menu_Delete.Visible = False
        End Select
    End Sub

    Private Sub menu_Details_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menu_Details.Click
        'Edit Blend
        detailsItem(EditModes.Edit)
    End Sub

    Private Sub menu_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menu_Add.Click
        ' Add with key 0 opens an empty other-product form; the list refreshes only on OK.
        Dim frm As Form = m_otherBlend.formDetail(EditModes.Add, 0)
        With frm
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                refreshList()
            End If
            .Dispose()
        End With
    End Sub

    Private Sub menu_Edit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menu_Edit.Click
        'Edit Blend
        detailsItem(EditModes.Edit)
    End Sub

    Private Sub menu_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menu_Delete.Click
        detailsItem(EditModes.Delete)
    End Sub

    Private Sub menu_Favourites_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menu_Favourites.Click

        displayFavourites()
    End Sub

    Private Sub cmdFavourites_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFavourites.Click
        displayFavourites()
    End Sub

    ''' <summary>
    ''' Edits the adviser's favourites; the list reloads only when it is showing favourites.
    ''' </summary>
    Private Sub displayFavourites()
        Dim frm As Form = m_adviserFPD_Blend.formDetail(EditModes.Edit, 0)
        If frm Is Nothing Then Exit Sub
        frm.ShowDialog()
        frm.Dispose()
        If chkFavourites.Checked Then refreshList()
    End Sub

    ''' <summary>
    ''' Forces single selection, then shows a self-closing balloon with the first selected product's
    ''' nutrient percentages. The three FPD modes use the FPD procedure and the other modes the
    ''' other-product procedure. Percent is formatted with "###.#0", so 46 shows as 46.00 and 0.5 as
    ''' .50.
    ''' </summary>
    Private Sub lvwExplorer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwExplorer.SelectedIndexChanged

        Dim lvwItem As ListViewItem = Nothing
        Dim selectedItems As ListView.SelectedListViewItemCollection = lvwExplorer.SelectedItems
        lvwExplorer.MultiSelect = False
        For Each item As Object In selectedItems
            lvwItem = CType(item, ListViewItem)
            Exit For
        Next

        'Display Blend Analysis
        If lvwItem Is Nothing = False Then
            Dim dtAnalysis As DataTable
            Dim params() As SqlClient.SqlParameter
            Dim sp_Select As String = ""
            Select Case m_blendSelectionMode
                Case BlendSelectionModes.Choose_a_fertilizer, BlendSelectionModes.Choose_a_fertilizer_and_optimise_rate, BlendSelectionModes.Optimise_fertilizer_and_rate
                    ReDim params(1)
                    params(0) = New SqlClient.SqlParameter("@FPDBlendID", lvwItem.Tag)
                    params(1) = New SqlClient.SqlParameter("@FPDApplicationTypeID", CLng(cboApplicationType.SelectedValue))
                    sp_Select = "sp_BlendAnalysisNutrientDetail_Select"
                Case Else
                    ReDim params(0)
                    params(0) = New SqlClient.SqlParameter("@BlendID", lvwItem.Tag)
                    sp_Select = "sp_OtherBlendAnalysisNutrientDetail_Select"
            End Select
            dtAnalysis = m_dataUtil.GetDataSP(sp_Select, params)

            If dtAnalysis Is Nothing = False Then
                Dim bt As New DevComponents.DotNetBar.Balloon
                With bt
                    .Style = DevComponents.DotNetBar.eBallonStyle.Alert
                    .CaptionText = "Blend Analysis Nutrients"
                    For Each row As Object In dtAnalysis.Rows
                        .Text = .Text & row("NutrientName") & " - " & Format(row("Percent"), "###.#0") & "%" & vbCrLf
                    Next

                    .AlertAnimation = DevComponents.DotNetBar.eAlertAnimation.TopToBottom
                    .AutoResize()
                    .AutoClose = True
                    .AutoCloseTimeOut = 7
                    .Owner = Me
                    .Show(cmdDetails, False)
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds fifteen fixed nutrient columns. When a row has no column of that name, refreshList
    ''' fills these cells from the analysis fallback.
    ''' </summary>
    Private Sub AddNutrientColumns()
        m_explorerListColumnCollection.Add("Nitrogen", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Phosphorus", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Potassium", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Sulfur", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Calcium", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Magnesium", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Zinc", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Copper", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Manganese", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Iron", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Boron", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Molybdenum", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Selenium", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Cobalt", 60, FilterColumnTypes.Number)
        m_explorerListColumnCollection.Add("Silicon", 60, FilterColumnTypes.Number)
    End Sub
#End Region

End Class
