' Fills the recommendation detail form's grids and controls from the loaded recommendation, and
' keeps the column widths of its three grids in step. The fertilizer grid has three text columns,
' one column per evaluation and a Total column. The summary grid lines up its evaluation column k
' with fertilizer column k + 2 and with nutrient columns 2k - 1 and 2k. Column 0 and the last
' column of each grid line up across all three grids. Each resize routine works out the partner
' widths and ends in gridSizeRecommendationSummary or gridSizeRecommendationCol, which write them.
' displayDetail fills the comment lists and the farm/paddock text that RefreshComment and
' displayRecommendationName later read.
Imports C1.Win.C1FlexGrid
Imports SoilMate.Recommendation
Imports DevComponents.DotNetBar
Imports SoilMate.Data

Partial Public Class frmDetailRecommendation
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Lays out the fertilizer grid's header row and columns, sized from the evaluation collection:
    ''' 4 evaluations give 3 + 4 + 1 = 8 columns, with evaluations in columns 3 to 6 and Total at 7.
    ''' Setting Rows.Count to 1 drops any earlier data rows and leaves only the fixed header.
    ''' </summary>
    Private Sub displayRecommendationGridSetupFertilizer(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim i As Integer

        With grd
            .Rows.Count = 1
            .Rows.Fixed = 1
            .Cols.Count = 3 + m_localRecommendation.localRecommendationEvaluationCollection.Count + 1
            .Cols.Fixed = 0
            ' Evaluation columns start after the three text columns, so evaluation i sits in
            ' column i + 2.
            For i = 1 To m_localRecommendation.localRecommendationEvaluationCollection.Count
                Dim myCol As Integer = i + 2
                .Cols(myCol).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            ' The m_fertCol_* indexes chosen here are form fields, so other code reading product,
            ' application or timing cells should go through them. With either licence setting the
            ' three stay within columns 0 to 2.
            If g_currentUserLicenceDetail.ShowRALTEVIA() Then
                m_fertCol_Product = 0
                m_fertCol_Application = 1
                m_fertCol_Timing = 2
            Else
                m_fertCol_Timing = 0
                m_fertCol_Product = 1
                m_fertCol_Application = 2
            End If
            .Item(0, m_fertCol_Product) = "Product"
            .Item(0, m_fertCol_Application) = "Application"
            .Item(0, m_fertCol_Timing) = "Timing"

            Dim colTotal As Integer = .Cols.Count - 1
            .Item(0, colTotal) = "Total"
            With .Cols(colTotal)
                .TextAlignFixed = TextAlignEnum.CenterCenter
                ' A ComboList of "..." gives the cell an ellipsis button rather than a drop-down
                ' list.
                .ComboList = "..."
                If g_currentUserLicenceDetail.ShowSMEA Then
                    .AllowEditing = False
                End If
            End With

            .Cols(0).ComboList = "..."
            .Cols(1).ComboList = "..."
            .Cols(2).ComboList = "..."

            ' This runs last, so limited-access users get a fully read-only grid whatever the
            ' licence settings above allowed.
            If m_userLimitedAccess Then
                For Each gridCol As C1.Win.C1FlexGrid.Column In grd.Cols
                    gridCol.AllowEditing = False
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Called after summary column col is resized. Column 0 and the last column go to the shared
    ''' routine. An evaluation column k copies its width to fertilizer column k + 2 and rescales
    ''' nutrient columns 2k - 1 and 2k by one ratio, so the pair's sum matches.
    ''' </summary>
    Private Sub gridSizeRecommendationSummary(ByVal col As Integer)
        With Me
            If col < 1 Or col = .grdRecommendationSummary.Cols.Count - 1 Then
                gridSizeRecommendationCol(col, .grdRecommendationSummary.Cols(col).WidthDisplay)
                Exit Sub
            End If
            .grdRecommendationFertilizer.Cols(col + 2).WidthDisplay = .grdRecommendationSummary.Cols(col).WidthDisplay
            'if size a col in the summary we sync up the immediately LHS nutrient cols
            Dim i As Integer = (col * 2) - 1
            Dim totColWidth As Integer = 0
            For j = i To i + 1
                totColWidth += .grdRecommendationNutrient.Cols(j).WidthDisplay
            Next
            Dim wid As Double
            ' This is the ratio of the new summary width to the pair's current total. For example,
            ' 150 / (60 + 40) = 1.5 turns the pair into 90 and 60.
            wid = CDbl(.grdRecommendationSummary.Cols(col).WidthDisplay) / CDbl(totColWidth)
            totColWidth = 0
            Dim currentColWidth As Integer
            For j = i To i + 1
                ' Assigning the Double product to an Integer rounds, so the pair can miss the
                ' target by a pixel. totColWidth collects the widths actually set.
                currentColWidth = .grdRecommendationNutrient.Cols(j).WidthDisplay * wid
                .grdRecommendationNutrient.Cols(j).WidthDisplay = currentColWidth
                totColWidth += currentColWidth
            Next
            ' The leftover is taken off the pair's first column so the two add up exactly. Widths
            ' 10 and 10 scaled to 25 give 12.5 each, which both round to 12 for a total of 24, so
            ' the first column grows by 1 to 13.
            totColWidth -= .grdRecommendationSummary.Cols(col).WidthDisplay
            With .grdRecommendationNutrient.Cols(i)
                .WidthDisplay -= totColWidth
            End With
        End With
    End Sub

    ''' <summary>
    ''' Called after nutrient column col is resized. Column 0 and the last column go to the shared
    ''' routine. Any other column belongs to a pair whose summed width becomes the summary column's
    ''' width, and that width is then passed on to the fertilizer grid.
    ''' </summary>
    Private Sub gridSizeRecommendationNutrient(ByVal col As Integer)
        With Me
            If col < 1 Or col = .grdRecommendationNutrient.Cols.Count - 1 Then
                gridSizeRecommendationCol(col, .grdRecommendationNutrient.Cols(col).WidthDisplay)
                Exit Sub
            End If
            ' This maps a nutrient column to its summary column. Columns 3 and 4 both give (3 + 1)
            ' \ 2 = (4 + 1) \ 2 = 2, and 2 * 2 - 1 = 3 is the pair's first column.
            Dim currentSummaryColIndex As Integer = (col + 1) \ 2
            Dim firstNutrientColIndex = (currentSummaryColIndex * 2) - 1
            Dim totColWidth As Integer = 0
            For j = firstNutrientColIndex To firstNutrientColIndex + 1
                totColWidth += .grdRecommendationNutrient.Cols(j).WidthDisplay
            Next
            .grdRecommendationSummary.Cols(currentSummaryColIndex).Width = totColWidth
            ' Because the summary width equals the pair's sum, the ratio is 1, so this call mainly
            ' copies the width to fertilizer column currentSummaryColIndex + 2.
            gridSizeRecommendationSummary(currentSummaryColIndex)
        End With
    End Sub

    ''' <summary>
    ''' Called after fertilizer column col is resized. Columns 0 to 2 together match column 0 of the
    ''' other two grids, while from column 3 on, fertilizer column col pairs with summary column col
    ''' - 2.
    ''' </summary>
    Private Sub gridSizeRecommendationFertilizer(ByVal col As Integer)
        With Me
            If col < 3 Then
                'All three end cols match the total width of Summary col 0 and Nutrient grid col 0
                Dim colEndWidth As Integer = 0
                For x = 0 To 2
                    colEndWidth += .grdRecommendationFertilizer.Cols(x).WidthDisplay
                Next
                .grdRecommendationSummary.Cols(0).WidthDisplay = colEndWidth
                .grdRecommendationNutrient.Cols(0).WidthDisplay = colEndWidth
            Else
                'Summary and Nutrient dynamic col aligns to same dynamic fertilizer col
                .grdRecommendationSummary.Cols(col - 2).WidthDisplay = .grdRecommendationFertilizer.Cols(col).WidthDisplay
                ' This passes the change on so the nutrient pair follows. If col - 2 is the
                ' summary grid's last column, the shared end-column routine takes over instead.
                gridSizeRecommendationSummary(col - 2)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes a width to an end column in all three grids: 0 means the left block, and any other
    ''' value means each grid's last column.
    ''' </summary>
    Private Sub gridSizeRecommendationCol(ByVal col As Integer, ByVal width As Integer)
        With Me
            If col = 0 Then
                .grdRecommendationSummary.Cols(0).WidthDisplay = width
                .grdRecommendationNutrient.Cols(0).WidthDisplay = width
                Dim colEndWidth As Integer = 0
                For x = 0 To 2
                    colEndWidth += .grdRecommendationFertilizer.Cols(x).WidthDisplay
                Next
                ' Fertilizer columns 0 to 2 are scaled by their old share of the block, and column
                ' 2 takes the remainder so the three sum exactly. For example, widths 50, 30 and
                ' 20 with a new width of 150 give 75, 45 and 150 - 120 = 30.
                .grdRecommendationFertilizer.Cols(0).WidthDisplay = width * .grdRecommendationFertilizer.Cols(0).WidthDisplay / colEndWidth
                .grdRecommendationFertilizer.Cols(1).WidthDisplay = width * .grdRecommendationFertilizer.Cols(1).WidthDisplay / colEndWidth
                .grdRecommendationFertilizer.Cols(2).WidthDisplay = width - .grdRecommendationFertilizer.Cols(0).WidthDisplay - .grdRecommendationFertilizer.Cols(1).WidthDisplay
            Else
                .grdRecommendationSummary.Cols(.grdRecommendationSummary.Cols.Count - 1).WidthDisplay = width
                .grdRecommendationNutrient.Cols(.grdRecommendationNutrient.Cols.Count - 1).WidthDisplay = width
                .grdRecommendationFertilizer.Cols(.grdRecommendationFertilizer.Cols.Count - 1).WidthDisplay = width
            End If
        End With
    End Sub

    ''' <summary>
    ''' Loads the stored recommendation into the name, comment and status controls, builds the
    ''' farm/paddock label and refreshes the form title.
    ''' </summary>
    Private Sub displayDetail()
        With m_recommendation
            ' RefreshComment reads these lists by combo index, so both lists receive their entries
            ' in the same order.
            m_recommendationComments.Add(.RecommendationComments)
            m_evaluationComments.Add(.EvaluationComments)
            txtRecommendationName.Text = .RecommendationName
            'should really sort this out of the rich text is a bad...?
            rtfEvaluationComments.rtf = .EvaluationComments
            'gremlins: sometimes when openning an edit recommendation, the evaluation comments end up in the recommendation text box
            ' this doesnt happen in debug/trace
            If .RecommendationComments IsNot Nothing Then
                ' Only the recommendation comment is guarded: a missing value leaves the box as it
                ' was, while the evaluation and implementation comments are assigned directly.
                rtfRecommendationComments.rtf = .RecommendationComments
            End If
            rtfImplementationComments.rtf = .ImplementationComments

            m_recommendationStatusID = CType(.RecommendationStatusID, SoilMate.Data.Recommendation.RecommendationStatusIDs)
            ' The status text comes from the Ref_RecommendationStatus table keyed by
            ' RecommendationStatusID, and appending "" turns the result into a String.
            txtCurrentStatus.Text = m_dataUtil.GetDBField("Ref_RecommendationStatus", "RecommendationStatusID", "Description", CInt(m_recommendationStatusID)) & ""
            ' A non-blank UpdatedRecommendationID marks this recommendation as an archive, so its
            ' status cannot be changed from here.
            If Not DataUtil.isBlank(.UpdatedRecommendationID) Then
                cmdChangeStatus.Visible = False
                txtCurrentStatus.Text &= " (Archive)"
            End If
        End With
        'generate (well copy across) the evaluation names (farm/paddock/paddockSection) & ...
        Dim farmPaddockNames As New ArrayList
        Dim labNo As New ComboBox
        Dim category As New ComboBox

        Dim i As Integer = 0
        For Each recEvaluationLocal As localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
            Dim s As String = recEvaluationLocal.FarmName & ", " & recEvaluationLocal.PaddockName
            ' Several evaluations can share a farm and paddock, so each "Farm, Paddock" text is
            ' kept once, in first-seen order.
            If Not farmPaddockNames.Contains(s) Then
                farmPaddockNames.Add(s)
            End If
            If g_currentUserLicenceDetail.ShowSMEA() Then
                If recEvaluationLocal.LabTestID.ToString <> "" Then
                    labNo.Visible = False
                    category.Visible = False
                End If
            End If
        Next

        m_evaluationComments.Add(m_recommendation.EvaluationComments)
        m_recommendationComments.Add(m_recommendation.RecommendationComments)
        If g_currentUserLicenceDetail.ShowSMEA() Then
            If labNo.Items.Count > 0 Then labNo.SelectedIndex = 0
            If category.Items.Count > 0 Then category.SelectedIndex = 0
        End If

        ' Joins the unique names with "; ", giving for example "North, P1; North, P2".
        ' displayRecommendationName reads this field, so it must be set before that call.
        m_farmPaddockName = String.Join("; ", CType(farmPaddockNames.ToArray(GetType(String)), String()))
        displayRecommendationName()
    End Sub

    ''' <summary>
    ''' This handler casts the sender to ComboBox, so it may only be wired to ComboBox events.
    ''' </summary>
    Private Sub RefreshComment(sender As System.Object, e As System.EventArgs)
        RefreshComment(CType(sender, ComboBox))
    End Sub

    ''' <summary>
    ''' The combo's item indexes must match positions in m_recommendationComments and
    ''' m_evaluationComments. Only the Recommendation and Evaluation tabs show a comment; on any
    ''' other tab only m_depthIndex changes.
    ''' </summary>
    Private Sub RefreshComment(myCombo As ComboBox)
        If m_depthIndex <> myCombo.SelectedIndex Then
            m_depthIndex = myCombo.SelectedIndex
        End If
        If TabControl_Recommendation.SelectedTab Is TabItem_Recommendation Then
            rtfRecommendationComments.rtf = m_recommendationComments(myCombo.SelectedIndex)
        ElseIf TabControl_Recommendation.SelectedTab Is TabItem_Evaluation Then
            rtfEvaluationComments.rtf = m_evaluationComments(myCombo.SelectedIndex)
        End If
    End Sub

    Private Sub displayRecommendationName()
        ' With the label above and a name of "Spring", the title reads "Recommendation: North, P1;
        ' North, P2 - Spring".
        Me.Text = "Recommendation: " & m_farmPaddockName & " - " & txtRecommendationName.Text
    End Sub

    ''' <summary>
    ''' Lists the recommendation's evaluation models as link-style buttons. When a sugarcane
    ''' evaluation exists, it also shows the sugar panel with crop cycles loaded from the database.
    ''' </summary>
    Private Sub displayEvaluationModels()

        m_dtEvalModels = m_localRecommendation.dtEvalModels

        'Build the Evaluation Model icon buttons
        If hasEval(Recommendation.EvalModels.SoilMate_Sugarcane) Then
            ebgSugar.Visible = True
        Else
            ebgSugar.Visible = False
        End If

        'Clean up the GUI if there are no evaluations
        If m_dtEvalModels Is Nothing OrElse m_dtEvalModels.Rows.Count < 1 Then
            ' Leaving here keeps the sugar panel visibility set above but loads no crop cycles.
            Return
        End If

        Dim btn As ButtonItem

        For Each row As DataRow In m_dtEvalModels.Rows
            btn = New ButtonItem
            ' Every button gets the same Name, so the model is told apart by Tag, which holds
            ' EvalModelID.
            btn.Name = c_evalModel
            btn.Text = CType(row("Description"), String)
            btn.Icon = g_iconEvaluationModel
            ' The button's look is copied from btnNutrientBalanceLink so the new buttons match
            ' that link.
            btn.ButtonStyle = btnNutrientBalanceLink.ButtonStyle
            btn.Cursor = btnNutrientBalanceLink.Cursor
            btn.ForeColor = btnNutrientBalanceLink.ForeColor
            btn.HotFontUnderline = btnNutrientBalanceLink.HotFontUnderline
            btn.HotForeColor = btnNutrientBalanceLink.HotForeColor
            btn.Tag = row("EvalModelID")
            If (g_currentUserLicenceDetail.ShowSMEA) Then
                ' Under SMEA, the NPlan N cotton and grain models are listed only when RunNModel
                ' has a value and that value is True. OrElse stops Not from being applied to an
                ' empty value.
                If (row("EvalModelID") = EvalModels.SoilMate_NPlanNCotton Or
                    row("EvalModelID") = EvalModels.SoilMate_NPlanNGrain) AndAlso
                    (Not m_localRecommendation.localRecommendationSoilMate.RunNModel.HasValue OrElse Not m_localRecommendation.localRecommendationSoilMate.RunNModel) Then
                    Continue For
                End If
            End If
            Me.ebgEvaluationModels.SubItems.Add(btn)
        Next row

        If hasEval(Recommendation.EvalModels.SoilMate_Sugarcane) Then
            ebgSugar.Visible = True
            Dim db As New Linq.SoilMate_LinqDataContext(g_connectionString)
            ' Crop cycles come ordered by Sugar_CropCycleID, each combo item carries its ID with
            ' its description, and the first item is then selected.
            Dim cropCycles = (From x In db.Ref_Sugar_CropCycles Order By x.Sugar_CropCycleID Select New IDDescription(Of Integer, String)(x.Sugar_CropCycleID, x.Description)).ToList
            For Each cropCycle As IDDescription(Of Integer, String) In cropCycles
                cboiCropCycle.Items.Add(New DevComponents.DotNetBar.ComboBoxItem(cropCycle.ID, cropCycle.Description))
            Next
            cboiCropCycle.SelectedIndex = 0
        Else
            ebgSugar.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Fills grdEvaluationDetail with one column per evaluation, starting at column 1, and one row
    ''' per entry in m_evaluationDetailRowCollection, starting at row 0; column 0 is not written
    ''' here. For example, 2 evaluations and 3 detail rows fill rows 0 to 2 of columns 1 and 2.
    ''' </summary>
    Private Sub displayEvaluationDetail()
        Dim i As Integer = 0
        For Each recEvaluationLocal As localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection

            Dim rec As localRecommendationEvaluation = recEvaluationLocal
            ' The counter is incremented before use, so the first evaluation lands in column 1.
            i += 1
            Dim j As Integer = 0
            ' j restarts for each evaluation, so the row order follows
            ' m_evaluationDetailRowCollection.
            For Each row As EvaluationDetailRow In m_evaluationDetailRowCollection

                Dim value As Object

                Select Case row.EvaluationDetail
                    Case EvaluationDetails.Evaluation
                        If rec.Evaluation IsNot Nothing Then
                            value = rec.Evaluation.EvaluationName
                        Else
                            value = "None Selected"
                        End If
                    Case EvaluationDetails.Paddock
                        value = rec.PaddockName
                    Case EvaluationDetails.Paddock_Section
                        value = rec.ToString
                    Case EvaluationDetails.LabTestNo

                        ' An evaluation with no lab test gets an empty cell rather than a report
                        ' reference.
                        If rec.LabTest Is Nothing Then
                            value = ""
                        Else
                            value = rec.LabTest.ReportRef
                        End If
                    Case EvaluationDetails.Crop
                        value = rec.Extra.CropText
                    Case EvaluationDetails.Variety
                        value = rec.Extra.cropVariety
                    Case EvaluationDetails.Growing_Season
                        value = rec.GrowingSeasonName
                    Case EvaluationDetails.Sampling_Date
                        value = rec.SampleDateText
                    Case EvaluationDetails.Profile_Sampled
                        value = rec.ProfileSampledText(rec.LabTestID, m_localRecommendation.Recommendation.ID)
                    Case EvaluationDetails.Target_Production
                        value = rec.Extra.targetYield
                    Case EvaluationDetails.Area
                        ' Under SMEA the area comes from getPaddockArea, given the section ID and
                        ' the stored area converted with 0 as its default.
                        If g_currentUserLicenceDetail.ShowSMEA() Then
                            value = getPaddockArea(rec.PaddockSection.ID, DataUtil.convDouble(rec.PaddockSection.Area, 0))
                        Else
                            value = rec.PaddockSection.Area
                        End If
                    Case EvaluationDetails.Colour
                        value = rec.SoilColourText
                    Case EvaluationDetails.Texture
                        value = rec.SoilTextureText
                    Case EvaluationDetails.Gravel
                        value = rec.SoilGravelPercentText
                    Case EvaluationDetails.Material_Sampled
                        value = rec.PlantMaterialText
                    Case EvaluationDetails.Plant_Weight
                        value = rec.PlantWeightText
                    Case EvaluationDetails.Comparative_Growth_PIF
                        value = rec.PlantGrowthComparativeText
                    Case EvaluationDetails.Soil_Type_PIF
                        value = rec.PlantSoilTypeText
                    Case EvaluationDetails.Gravel_Present_PIF
                        value = rec.GravelPresentText
                    ' An unhandled detail kind shows "#Error: " plus its enum name in the cell
                    ' instead of failing.
                    Case Else
                        value = "#Error: " & row.EvaluationDetail.ToString

                End Select

                grdEvaluationDetail.Item(j, i) = value
                j += 1
            Next row

            rec = Nothing

        Next
    End Sub

End Class
