' Builds and tears down the detailed recommendation window. The constructor stores the
' recommendation record, works out limited access and restores the saved window size. Load then
' fills the working m_localRecommendation from that record and builds the evaluation, analyte,
' summary, nutrient and fertiliser grids in a fixed order. The evaluation detail grid has one
' column per evaluation, while the analyte grid has a Value/Rate column pair per evaluation, so
' two sizing routines keep their widths in step. Closing asks before discarding changes unless
' access is limited or m_promptLoseChanges has been cleared, then saves report and form settings.
#Region " Imports "
Imports SoilMate.Recommendation
Imports SoilMate.Analyte
Imports SoilMate.Fertiliser
Imports SoilMate.Data
Imports System.Collections.ObjectModel
Imports System.Linq
Imports SoilMate.EvaluationModel
Imports SoilMate.Crop
Imports SoilMate.Mineral

#End Region

Partial Public Class frmDetailRecommendation
    Inherits Form

    ''' <summary>
    ''' Record handed to the constructor; its EditMode, AdviserID and BaseRecommendationID decide
    ''' how Load proceeds, and it is the source passed to loadRecommendation.
    ''' </summary>
    Private m_recommendation As Data.Recommendation = Nothing 'recommendation used to set values
    ''' <summary>
    ''' Working copy built with the RALTEVIA type. Load fills it from m_recommendation, and every
    ''' grid setup reads its evaluation collection and data tables.
    ''' </summary>
    Private m_localRecommendation As localRecommendation = New Recommendation.localRecommendation(RecommendationTypes.RALTEVIA)
    ''' <summary>
    ''' Cleared only when a close is intended, after a successful save-and-close or an invalid edit
    ''' mode, so the Closing handler skips the lose-changes question.
    ''' </summary>
    Private m_promptLoseChanges As Boolean = True
    Private m_dataUtil As New Data.DataUtil

    Sub New(ByVal Recommendation As Data.Recommendation)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Icon = g_iconRecommendation

        ' Anchored left and right so the report bar stretches with the form's width, and to the top:
        ' the group box keeps its height, and Mono moved a bar anchored neither top nor bottom up
        ' (by half the group box's caption per layout) under the report sections grid.
        barReports.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)

        'set context to parameter
        m_recommendation = Recommendation
        ' Access is limited when the global flag is set or the recommendation belongs to another
        ' adviser. Load disables the editing controls for this case, and Closing skips its prompt.
        m_userLimitedAccess = g_currentUserLimitedAccess Or m_recommendation.AdviserID <> g_currentUserAdviserID

        ' The saved form settings are restored before Load. Load then sets WindowState from
        ' g_maxRecommendationForm. Mono measures its default font wider than the designer's and
        ' scales the form at Load, so the restored size grew on every open; it scales here first.
        ApplyAutoScaling()
        RestoreFormSettings(Me, "", False)
    End Sub
    ''' <summary>
    ''' The order matters: grids switch to owner drawing, the edit mode is checked, controls are
    ''' locked, the data is loaded, and only then are the grids and report types built.
    ''' </summary>
    Private Sub frmDetailRecommendation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        WindowState = g_maxRecommendationForm
        TabItem_ImplementedProgram.Visible = False
        ' A licence whose primary enterprise ID is 16 hides the recommendation and report tabs but
        ' leaves the evaluation tab visible.
        If g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 16 Then
            TabItem_Recommendation.Visible = False
            TabItem_DetailsReports.Visible = False
        End If

        m_bdrBrush = New SolidBrush(Color.Black)

        ' With OwnerDraw, C1FlexGrid raises its owner-draw cell event for these five grids; the
        ' black brush created just above is ready before any drawing happens.
        grdEvaluationDetail.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        grdEvaluationAnalyte.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        grdRecommendationSummary.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        grdRecommendationNutrient.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        grdRecommendationFertilizer.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw

        ' The wait cursor covers the data load and grid building. It is set back to the default
        ' after the report types are displayed.
        Cursor.Current = Cursors.WaitCursor

        ' Only Edit mode is accepted. Any other mode shows a message, clears the prompt flag so
        ' Close does not ask about changes, and leaves before anything is loaded.
        Select Case m_recommendation.EditMode
            Case EditModes.Edit
                Text = "Recommendation: " & m_recommendation.RecommendationName
            Case Else
                MsgBox("Invalid form initialisation mode")
                m_promptLoseChanges = False
                Close()
                Exit Sub
        End Select

        ' These controls are switched off for a limited-access user. Several of them are disabled
        ' again just below for every user, whatever their access.
        If m_userLimitedAccess Then
            btnSave.Enabled = False
            btnSaveClose.Enabled = False
            btnSaveAs.Enabled = False
            ebgFertilizer.Enabled = False
            ebgEvaluationModels.Enabled = False
            ebgEvaluation.Enabled = False
            btnCopyBlends.Enabled = False
            btnAssumptions.Enabled = False
            cmdChangeStatus.Enabled = False
            rtfEvaluationComments.Enabled = False
            rtfRecommendationComments.Enabled = False
            rtfImplementationComments.Enabled = False
            txtRecommendationName.ReadOnly = True
            ebgSugar.Enabled = False
            cboiCropCycle.Enabled = False
            chkiCopyProduct.Enabled = False
        End If

        ' The fertiliser group and the blend and assumption buttons start disabled even for
        ' full-access users.
        groupEnable(Me.ebgFertilizer, False)
        btnCopyBlends.Enabled = False
        btnAssumptions.Enabled = False

        'always show aspects of the recommendation form
        If Me.m_bAlwaysShowFirstTab Then
            ' The flag defaults to True, so the Evaluation tab is selected unless a caller sets
            ' AlwaysShowFirstTab to False before the form loads.
            Me.TabControl_Recommendation.SelectedTab = TabItem_Evaluation
        End If

        btnAssumptions.Visible = g_currentUserLicenceDetail.ShowRALTEVIA
        ebgSugar.Visible = g_currentUserLicenceDetail.ShowSMEA

        ' If the load fails, the form shows the last error and calls Close, and none of the
        ' display steps run.
        If Not m_localRecommendation.loadRecommendation(m_recommendation) Then
            MsgBox("Failure to load existing recommendation - " & m_localRecommendation.LastError)
            Me.Close()
        Else
            joinComments()
            ' Both grid setups size rows and columns from the collection and tables that
            ' loadRecommendation just filled, and they run before the display calls that follow.
            displayEvaluationGridSetup()
            displayRecommendationGridSetup()
            displayDetail()
            displayEvaluationDetail()
            displayEvaluationAnalytes()
            loadOtherTabDetails()
            displayEvaluationModels()

            ' A DBNull BaseRecommendationID means there is no base recommendation. The flag is set
            ' before displayTab runs.
            m_hasBaseRecommendation = Not IsDBNull(m_recommendation.BaseRecommendationID)

            displayTab()

            Dim NutrientImportDictionary As ArrayList = Nothing
            Dim NutrientRatioDictionary As ArrayList = Nothing
            ' The two lists start as Nothing and are read straight after this call, so the call
            ' must fill them through its arguments.
            m_localRecommendation.initGraphicalCollections(NutrientImportDictionary, NutrientRatioDictionary, False)
            ' The recommendation counts as tissue only when import entries exist and ratio entries
            ' do not. For example, 5 imports and 0 ratios gives tissue, and 5 imports with 3
            ' ratios does not.
            If NutrientImportDictionary.Count > 0 And NutrientRatioDictionary.Count = 0 Then
                m_isTissue = True
            Else
                m_isTissue = False
            End If
            'now that we know if is tissue we can setup the reports
            displayReportTypes()

            Cursor.Current = Cursors.Default

            ' Only the first evaluation's soil amendments model is checked. When it has no OC%
            ' value, the user is warned that a lime rate cannot be calculated.
            If HasEval(Recommendation.EvalModels.SoilMate_SoilAmendments) Then
                Dim SoilAmendmentEvaluationModel As EvaluationModelSMSoilAmendments = m_localRecommendation.localRecommendationEvaluationCollection(0).Extra.loadEvaluationModel(Recommendation.EvalModels.SoilMate_SoilAmendments)
                If Not SoilAmendmentEvaluationModel.getOCPcnt.HasValue Then
                    MsgBox("WARNING: OC% is not reported in the laboratory test result.  Please enter your best estimate of OC% from your local experience " & _
                            "in the Non-Tested OC cell to enable LimeMate to calculate a lime rate.", MsgBoxStyle.Information, "LimeMate Alert")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs for every close path, including Close calls made inside Load and the Close button.
    ''' </summary>
    Private Sub frmDetailRecommendation_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'if changes have been made then prompt for loss

        If Not m_userLimitedAccess Then
            ' A full-access user who answers anything other than Yes cancels the close, so the
            ' settings below are not saved.
            If m_promptLoseChanges Then
                If MessageBox.Show("Are you sure you wish to close this Recommendation and lose all changes?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        ' Report and form settings are saved on every close that is not cancelled, including
        ' closes by limited-access users.
        SaveReportSettings(False)

        SaveFormSettings(Me, "")

        If g_currentUserLicenceDetail.ShowSMEA Then
            ' When SMEA is shown, the main ribbon is also told, by form name, that this MDI child
            ' is closing.
            g_frmMainRibbon.closeMDIChild(Me.Name)
        End If
    End Sub
    ''' <summary>
    ''' Fills the summary, nutrient, recommended fertiliser and actual fertiliser grids, whose
    ''' layouts displayRecommendationGridSetup has already built.
    ''' </summary>
    Private Sub loadOtherTabDetails()
        displayRecommendationSummary()
        displayRecommendationNutrient()
        displayRecommendationFertilizer()
        displayActualFertilizer()
    End Sub

    Private Sub joinComments()
        Dim rtbEval As New RichTextBox
        Dim rtbComments As New RichTextBox
        Dim txt As String

    End Sub
    ''' <summary>
    ''' The prompt flag is cleared before Close so Closing does not ask about changes. A modal form
    ''' closes by itself once DialogResult is set, so Close is called only when the form is not
    ''' modal.
    ''' </summary>
    Private Sub btnSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            If saveRecommendation(False) Then
                Me.DialogResult = DialogResult.OK
                m_promptLoseChanges = False
                If Me.Modal = False Then Me.Close()
            Else
                MsgBox("Error updating details" & vbCrLf & "Error: " & m_lastError)
            End If
        Finally
            ' The cursor is restored in Finally, so it resets even if saveRecommendation throws.
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The form stays open and the prompt flag is left as it is, so a later close still asks
        ' about changes.
        saveRecommendation(False)
    End Sub
    Private Sub btnSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        ' Works like Save but passes True to saveRecommendation.
        saveRecommendation(True)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' This leaves the prompt flag set, so Closing still asks a full-access user before changes
        ' are lost.
        Me.DialogResult = DialogResult.Cancel
        If Me.Modal = False Then Me.Close()
    End Sub
    ''' <summary>
    ''' First collects the detail rows, then builds both evaluation grids, then sizes the shared
    ''' label column and the per-evaluation widths.
    ''' </summary>
    Private Sub displayEvaluationGridSetup()
        'evaluation details on left hand side of the grid
        m_evaluationDetailRowCollection = New EvaluationDetailRowCollection
        ' The Evaluation row appears only when a SoilMate part exists. The Gravel row, in the soil
        ' branch, appears only when it does not.
        If m_localRecommendation.localRecommendationSoilMate IsNot Nothing Then
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Evaluation)
        End If
        If m_localRecommendation.isSoilRecommendation Then
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Paddock)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Paddock_Section)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Area)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Profile_Sampled)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Texture)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Colour)
            If m_localRecommendation.localRecommendationSoilMate Is Nothing Then displayEvaluationGridSetupDetailLine(EvaluationDetails.Gravel)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Crop)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Variety)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Target_Production)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Growing_Season)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Sampling_Date)
        Else
            ' Non-soil recommendations leave out texture and colour. Lab tests add the PIF rows,
            ' the material sampled and the sampling date.
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Paddock)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Paddock_Section)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Area)
            If m_localRecommendation.isLabTest Then
                displayEvaluationGridSetupDetailLine(EvaluationDetails.Plant_Weight)
                displayEvaluationGridSetupDetailLine(EvaluationDetails.Comparative_Growth_PIF, "Comparative Growth (PIF)")
                displayEvaluationGridSetupDetailLine(EvaluationDetails.Soil_Type_PIF, "Soil Type (PIF)")
                displayEvaluationGridSetupDetailLine(EvaluationDetails.Gravel_Present_PIF, "Gravel Present (PIF)")
            End If
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Crop)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Variety)
            If m_localRecommendation.isLabTest Then displayEvaluationGridSetupDetailLine(EvaluationDetails.Material_Sampled)
            displayEvaluationGridSetupDetailLine(EvaluationDetails.Growing_Season)
            If m_localRecommendation.isLabTest Then displayEvaluationGridSetupDetailLine(EvaluationDetails.Sampling_Date)
        End If
        ' Lab tests get a test number row in both branches.
        If m_localRecommendation.isLabTest Then displayEvaluationGridSetupDetailLine(EvaluationDetails.LabTestNo, "Lab test No.")

        'now have a collection of rows.  Add the values to the grid 
        With grdEvaluationDetail
            ' The row count equals the number of collected rows, and column 0 holds their captions
            ' in collection order.
            .Rows.Count = m_evaluationDetailRowCollection.Count
            Dim row As Integer = 0
            For Each EvaluationDetailRow As EvaluationDetailRow In m_evaluationDetailRowCollection
                .Item(row, 0) = EvaluationDetailRow.Text
                row += 1
            Next
            ' There is one column per evaluation plus the caption column, so 3 evaluations give 4
            ' columns. Each value cell shows an ellipsis button and is editable only with full
            ' access.
            .Cols.Count = m_localRecommendation.localRecommendationEvaluationCollection.Count + 1
            For col As Integer = 1 To m_localRecommendation.localRecommendationEvaluationCollection.Count
                With .Cols(col)
                    .TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                    .ComboList = "..."
                    .AllowEditing = Not m_userLimitedAccess
                End With
            Next
        End With

        'the recommendation analytes need to be displayed on the grid.  The grid will have as many
        'pairs of columns as analyte values - Val, Unit

        With grdEvaluationAnalyte
            ' Row 0 is the fixed header, followed by one row per analyte from
            ' dtRecommendationAnalytes.
            .Rows.Count = 1 + m_localRecommendation.dtRecommendationAnalytes.Rows.Count
            .Rows.Fixed = 1
            ' Each evaluation gets a Value/Rate pair. For example, 3 evaluations give 7 columns: 0
            ' for names, 1–2, 3–4 and 5–6.
            .Cols.Count = 1 + (m_localRecommendation.localRecommendationEvaluationCollection.Count * 2)
            .Cols.Fixed = 1

            'populate the row headers with the analyte names
            Dim row As Integer = 1
            For Each dr As DataRow In m_localRecommendation.dtRecommendationAnalytes.Rows
                .Item(row, 0) = dr.Item("Description")
                row += 1
            Next

            'create as many col pairs as the number of soils being analysed
            For col As Integer = 1 To m_localRecommendation.localRecommendationEvaluationCollection.Count
                ' The pair for evaluation col starts at 2*col-1, so evaluation 2 uses columns 3
                ' and 4.
                Dim valCol As Integer = (col * 2) - 1
                .Item(0, valCol) = "Value"
                .Item(0, valCol + 1) = "Rate"

                With .Cols(valCol)
                    .TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    .ComboList = "..."
                End With
                With .Cols(valCol + 1)
                    .TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    ' The leading bar makes the Rate cell a free-text editor that also has the
                    ' ellipsis button, while Value has the button alone.
                    .ComboList = "|..."
                End With
                ' The loop starts at row 0, so the Rate header is bold as well.
                For rowload As Integer = 0 To .Rows.Count - 1
                    With .GetCellRange(rowload, valCol + 1)
                        .StyleNew.Font = New Font(.StyleNew.Font, FontStyle.Bold)
                    End With
                Next
            Next
        End With

        ' work out the maximum width of the row headings in pixels
        Dim g As Graphics = Me.CreateGraphics
        ' A local variable despite its m_ prefix. It keeps the widest caption across both grids,
        ' so the shared label column fits either grid's text.
        Dim m_width As Single = 0

        For row As Integer = 0 To grdEvaluationDetail.Rows.Count - 1
            m_width = Math.Max(g.MeasureString(grdEvaluationDetail.Item(row, 0) & "", grdEvaluationDetail.Cols(0).StyleDisplay.Font).Width, m_width)
        Next row
        For row As Integer = 0 To grdEvaluationAnalyte.Rows.Count - 1
            m_width = Math.Max(g.MeasureString(grdEvaluationAnalyte.Item(row, 0) & "", grdEvaluationAnalyte.Cols(0).StyleDisplay.Font).Width, m_width)
        Next row
        g.Dispose()
        ' Only the detail grid is set here; gridSizeEvaluationDetail(0) then copies the width to
        ' the analyte grid.
        grdEvaluationDetail.Cols(0).Width = m_width

        gridSizeEvaluationDetail(0)

        'work out the maximum number of soils that can be displayed on the screen using a standard width of 70 pixels
        Dim availableGridWidth As Integer = Math.Max(grdEvaluationDetail.ClientSize.Width - (grdEvaluationDetail.Cols(0).WidthDisplay + 5), 70)
        ' For example, a client width of 500 with a 95-pixel label column gives 400 pixels. That
        ' fits 5 columns at 70, so 3 evaluations get 133 each and 8 evaluations get 80 each. The
        ' Max calls keep both the width and the divisor at least 1.
        Dim maxSoilsDisplayable As Integer = availableGridWidth \ 70
        Dim soilsToDisplayWidth As Integer = availableGridWidth / Math.Max(Math.Min(m_localRecommendation.localRecommendationEvaluationCollection.Count, maxSoilsDisplayable), 1)

        ' Each detail column width is then spread over its Value/Rate pair in the analyte grid.
        For col As Integer = 1 To m_localRecommendation.localRecommendationEvaluationCollection.Count
            grdEvaluationDetail.Cols(col).Width = soilsToDisplayWidth
            gridSizeEvaluationDetail(col)
        Next
    End Sub
    Private Sub displayEvaluationGridSetupDetailLine(ByVal EvaluationDetail As EvaluationDetails, Optional ByVal Text As String = Nothing)
        m_evaluationDetailRowCollection.AddRow(EvaluationDetail, Text)
    End Sub
    ''' <summary>
    ''' Scales the analyte pair by the ratio of the detail width to the pair's current total, then
    ''' puts any rounding difference on the Rate column. For example, a detail width of 105 and a
    ''' pair of 50+50 gives 52.5 each, which rounds to 52 and 52, totalling 104. Rate then gains 1,
    ''' giving 52+53.
    ''' </summary>
    Private Sub gridSizeEvaluationDetail(ByVal col As Integer)
        'when the user moves the lines in the header then both the detail and analyte grids move together
        If col = 0 Then
            'move the first column over to allow the analyte to display text
            grdEvaluationAnalyte.Cols(0).WidthDisplay = grdEvaluationDetail.Cols(0).WidthDisplay
        Else
            Dim valCol = col * 2 - 1
            Dim width As Integer = 0
            For i As Integer = valCol To valCol + 1
                width += grdEvaluationAnalyte.Cols(i).WidthDisplay
            Next
            'now determine the ratio 
            Dim ratio As Double = grdEvaluationDetail.Cols(col).WidthDisplay / width
            Dim temp As Integer
            width = 0

            For i As Integer = valCol To valCol + 1
                temp = grdEvaluationAnalyte.Cols(i).WidthDisplay * ratio
                grdEvaluationAnalyte.Cols(i).WidthDisplay = temp
                width += temp
            Next
            width -= grdEvaluationDetail.Cols(col).WidthDisplay
            grdEvaluationAnalyte.Cols(valCol + 1).WidthDisplay -= width
        End If
    End Sub
    ''' <summary>
    ''' Maps an analyte column back to its evaluation: columns 3 and 4 both give (col+1)\2 = 2. It
    ''' then sets that detail column to the pair's total width and rescales the pair through
    ''' gridSizeEvaluationDetail.
    ''' </summary>
    Private Sub gridSizeEvaluationAnalyte(ByVal col As Integer)
        'when the user moves the lines in the header then both the detail and analyte grids move together
        If col = 0 Then
            'move the first column over to allow the analyte to display text
            grdEvaluationDetail.Cols(0).WidthDisplay = grdEvaluationAnalyte.Cols(0).WidthDisplay
        Else
            Dim detailCol As Integer = (col + 1) \ 2
            Dim valCol = detailCol * 2 - 1
            Dim width As Integer = 0
            For i As Integer = valCol To valCol + 1
                width += grdEvaluationAnalyte.Cols(i).WidthDisplay
            Next
            grdEvaluationDetail.Cols(detailCol).Width = width
            'now adjust the width of the detail column
            gridSizeEvaluationDetail(detailCol)
        End If
    End Sub
    Private Sub displayRecommendationGridSetup()
        'set up the recommendation summary grid
        With grdRecommendationSummary
            ' Header plus four rows. The enum values serve directly as row indexes up to 4, and
            ' underscores become spaces in the captions.
            .Rows.Count = 5
            .Rows.Fixed = 1

            For row As RecommendationSummary = RecommendationSummary.Paddock_Section To 4
                .Item(row, 0) = row.ToString.Replace("_", " ")
            Next

            ' The columns are the caption column, one per evaluation, and a read-only Total column
            ' at the end. For example, 3 evaluations give 5 columns, with Total at index 4.
            .Cols.Count = 1 + m_localRecommendation.localRecommendationEvaluationCollection.Count + 1
            .Cols.Fixed = 1
            .Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            'create as many cols as the number of soils being analysed

            For col As Integer = 1 To m_localRecommendation.localRecommendationEvaluationCollection.Count
                .Cols(col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Next
            Dim totalCol As Integer = .Cols.Count - 1
            .Item(0, totalCol) = "Total"
            .Cols(totalCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(totalCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(totalCol).AllowEditing = False
        End With

        'recommendation nutrients are displayed on the second tab of the recommendation
        'there will be two cols per recommended value - one for ACT and one for REQ
        With grdRecommendationNutrient
            ' The nutrient grid has a header plus one row per nutrient, and a Req/Act pair per
            ' evaluation with Act in bold. A trailing read-only column has an empty header.
            .Rows.Count = 1 + m_localRecommendation.dtNutrients.Rows.Count
            .Rows.Fixed = 1
            .Cols.Count = 1 + (m_localRecommendation.localRecommendationEvaluationCollection.Count * 2) + 1
            .Cols.Fixed = 1
            .Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter


            For col As Integer = 1 To m_localRecommendation.localRecommendationEvaluationCollection.Count
                Dim valCol As Integer = (col * 2) - 1

                .Item(0, valCol) = "Req"
                .Item(0, valCol + 1) = "Act"

                .Cols(valCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                .Cols(valCol + 1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

                For rowload As Integer = 0 To .Rows.Count - 1
                    With .GetCellRange(rowload, valCol + 1)
                        .StyleNew.Font = New Font(.StyleNew.Font, FontStyle.Bold)
                    End With
                Next
            Next
            Dim row As Integer = 0
            For Each dr As DataRow In m_localRecommendation.dtNutrients.Rows
                row += 1
                .Item(row, 0) = dr.Item("Description")
            Next
            Dim totalCol As Integer = .Cols.Count - 1
            .Item(0, totalCol) = ""
            .Cols(totalCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(totalCol).AllowEditing = False
        End With

        ' The recommended and actual fertiliser grids share one layout routine.
        displayRecommendationGridSetupFertilizer(grdRecommendationFertilizer)
        displayRecommendationGridSetupFertilizer(grdActualFertilizer)

        'work out the maximum number of soils that can be displayed on the screen using a standard width of 70 pixels
        Dim availableGridWidth As Integer = Math.Max(grdEvaluationDetail.ClientSize.Width - 305, 70)
        Dim maxSoilsDisplayable As Integer = availableGridWidth \ 70
        Dim soilsToDisplayWidth As Integer = availableGridWidth / Math.Min(m_localRecommendation.localRecommendationEvaluationCollection.Count + 1, maxSoilsDisplayable)
        For col As Integer = 1 To grdRecommendationSummary.Cols.Count - 2
            grdRecommendationSummary.Cols(col).WidthDisplay = soilsToDisplayWidth
            ' Each Req/Act pair splits the per-evaluation width, with any odd pixel going to Act:
            ' 74 gives 37+37 and 73 gives 36+37.
            grdRecommendationNutrient.Cols(col * 2 - 1).WidthDisplay = soilsToDisplayWidth \ 2
            grdRecommendationNutrient.Cols(col * 2).WidthDisplay = soilsToDisplayWidth - (soilsToDisplayWidth \ 2)
            ' Fertiliser column col+2 gets the same width as summary column col.
            grdRecommendationFertilizer.Cols(col + 2).WidthDisplay = soilsToDisplayWidth
        Next
        ' The caption column gets 300 pixels and the Total column gets the per-evaluation width.
        gridSizeRecommendationCol(0, 300)
        gridSizeRecommendationCol(grdRecommendationSummary.Cols.Count - 1, soilsToDisplayWidth)
    End Sub


#Region " Properties "
    ''' <summary>
    ''' Backing field for AlwaysShowFirstTab. It is read once in Load, so changing it after loading
    ''' has no effect on the selected tab.
    ''' </summary>
    Private m_bAlwaysShowFirstTab As Boolean = True
    ''' <summary>
    ''' Generally the tabs retain the last view on the recommendation form, 
    ''' but sometimes there is a need to overide this functionality and 
    ''' always show a specific tab when the user objecs to it.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AlwaysShowFirstTab() As Boolean
        Get
            Return m_bAlwaysShowFirstTab
        End Get
        Set(value As Boolean)
            m_bAlwaysShowFirstTab = value
        End Set
    End Property
#End Region

End Class
