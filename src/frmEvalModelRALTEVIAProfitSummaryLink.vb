''' <summary>
''' Shows, for one evaluation picked from a combobox, a three-column profit comparison of N, P and K
''' recommendations at the selected target yield and at targets lowered and raised by a variance
''' percentage. On load, each evaluation's CSBPBNSSoil model for the given scenario is calculated,
''' and those whose crop ID is not 19 fill the combobox. Picking one stores it and runs
''' previewSummaryLink, which changes the evaluation's targetYield for each case, recalculates the
''' model, restores the target and writes the results into grdModel. The variance comes from
''' txtVariance or TrackBar1, which checkVariance and TrackBar1_ValueChanged keep in step, and each
''' trackbar change relabels the columns and rebuilds the grid. The sensitivity dialog and the
''' report preview work on the same evaluation objects, and the grid is rebuilt after the dialog
''' closes.
''' </summary>
Public Class frmEvalModelRALTEVIAProfitSummaryLink
    Dim m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    ''' <summary>
    ''' Index passed to each evaluation's default indexer to pick the scenario whose models are read
    ''' and changed.
    ''' </summary>
    Dim m_scenario As Integer
    ''' <summary>
    ''' The constructor replaces this empty list with the caller's list, so the caller, this form
    ''' and the sensitivity dialog all see the same evaluation objects.
    ''' </summary>
    Private m_recommendationEvaluationCollection As New List(Of Recommendation.localRecommendationEvaluation)
    ''' <summary>
    ''' Evaluation shown in the grid; it stays Nothing until the combobox has a selection, and
    ''' previewSummaryLink does nothing while it is Nothing.
    ''' </summary>
    Private m_currentLocalRecommendationEvaluation As Recommendation.localRecommendationEvaluation = Nothing
    Private m_dataUtil As New Data.DataUtil

    Public Sub New(ByVal recommendationEvaluationCollection As List(Of Recommendation.localRecommendationEvaluation), ByVal scenario As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = SoilMate.modMain.g_iconRecommendation

        m_recommendationEvaluationCollection = recommendationEvaluationCollection
        m_scenario = scenario

    End Sub

    ''' <summary>
    ''' Row indices used by displayRecommendation; previewSummaryLink uses PadSect only to size the
    ''' header row.
    ''' </summary>
    Private Enum EvalModelRows
        PadSect = 0 'Pad/Sect
        Area = 1 'Area name of paddock section
        Lime = 2 'Lime
        Texture = 3 'Soil texture
        PH = 4 'PH
        LastRow
    End Enum

    Private Sub frmEvalModelRALTEVIAProfitSummaryLink_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Populate the combobox
        Dim recommendationEvaluation As Recommendation.localRecommendationEvaluation

        For Each recommendationEvaluation In m_recommendationEvaluationCollection
            With recommendationEvaluation(m_scenario)
                ' The model is calculated before its crop ID is read, so every evaluation added to
                ' the combobox already has a calculated model when it is first previewed.
                .EvaluationModelCSBPBNSSoil.calculateModel()
                Select Case .EvaluationModelCSBPBNSSoil.advPU0BacreCropID
                    Case 19 'persistent pasture
                    Case Else
                        ' The evaluation object itself is stored, so the combobox shows its
                        ' ToString text and SelectedItem hands back the same object.
                        cboRecommendation.Items.Add(recommendationEvaluation)

                End Select
            End With
        Next
        ' This raises SelectedIndexChanged, which fills the grid the first time. It only runs when
        ' at least one section is not crop 19.
        If cboRecommendation.Items.Count > 0 Then cboRecommendation.SelectedIndex = 0
    End Sub
    Private Sub previewSummaryLink()
        If m_currentLocalRecommendationEvaluation Is Nothing Then Exit Sub
        'Display the Profit
        Dim row As C1.Win.C1FlexGrid.Row
        row = grdModel.Rows(EvalModelRows.PadSect)
        row.Height = 50
        grdModel.Styles.Fixed.WordWrap = True
        grdModel.Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.GeneralCenter
        Dim targetYieldSelected As Double = 0
        Dim targetYieldPessimistic As Double = 0
        Dim targetYieldOptimistic As Double = 0
        Dim nRecPessimistic As Double = 0
        Dim nRecOptimistic As Double = 0
        Dim pRecPessimistic As Double = 0
        Dim pRecOptimistic As Double = 0
        Dim kRecPessimistic As Double = 0
        Dim kRecOptimistic As Double = 0
        Dim breakEvenPessimistic As Double = 0
        Dim breakEvenOptimistic As Double = 0
        Dim likelyYieldResponsePessimistic As Double = 0
        Dim likelyYieldResponseOptimistic As Double = 0
        Dim maxMarginPessimsitic As Double = 0
        Dim maxMarginOptimistic As Double = 0

        targetYieldSelected = Math.Round(m_currentLocalRecommendationEvaluation(m_scenario).targetYield, 2)
        ' The division is floating point because VB "/" always returns Double, so a variance of 30
        ' gives a factor of 0.7, not 1. For example, a target of 2.5 t/ha gives 1.75 pessimistic
        ' and 3.25 optimistic. When txtVariance does not hold a usable number, the trackbar value is used.
        targetYieldPessimistic = Math.Round(m_currentLocalRecommendationEvaluation(m_scenario).targetYield * (1 - varianceValue() / 100), 2)
        targetYieldOptimistic = Math.Round(m_currentLocalRecommendationEvaluation(m_scenario).targetYield * (1 + varianceValue() / 100), 2)
        '*** Pessimistic valued
        With m_currentLocalRecommendationEvaluation(m_scenario)
            ' The same model object serves all three cases, so calculateModel must run after each
            ' change of targetYield; reading N_REC, P_REC or K_REC before it would return the
            ' previous case's figures.
            .targetYield = targetYieldPessimistic
            .EvaluationModelCSBPBNSSoil.calculateModel()
            nRecPessimistic = m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.N_REC
            pRecPessimistic = m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.P_REC
            kRecPessimistic = m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.K_REC

            breakEvenPessimistic = Math.Round(m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.NPKBreakEvenYield(nRecPessimistic, pRecPessimistic, kRecPessimistic), 2)
            ' The likely response is the target minus the yield the model gives with no N, P or K,
            ' so it can be negative when the soil alone reaches the target.
            likelyYieldResponsePessimistic = Math.Round(targetYieldPessimistic - m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.NPKYield(0, 0, 0), 2)
            maxMarginPessimsitic = Math.Round(m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.NPKMargin(nRecPessimistic, pRecPessimistic, kRecPessimistic), 2)
            '***** Optimistic valued
            .targetYield = targetYieldOptimistic
            .EvaluationModelCSBPBNSSoil.calculateModel()
            nRecOptimistic = m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.N_REC
            pRecOptimistic = m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.P_REC
            kRecOptimistic = m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.K_REC

            breakEvenOptimistic = Math.Round(m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.NPKBreakEvenYield(nRecOptimistic, pRecOptimistic, kRecOptimistic), 2)
            likelyYieldResponseOptimistic = Math.Round(targetYieldOptimistic - m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.NPKYield(0, 0, 0), 2)
            maxMarginOptimistic = Math.Round(m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.NPKMargin(nRecOptimistic, pRecOptimistic, kRecOptimistic), 2)

            ' Restoring and recalculating leaves the model at the selected target for the
            ' "selected" column and for other users of the object. The value restored is the
            ' rounded one, so a target of 2.456 comes back as 2.46.
            .targetYield = targetYieldSelected
            .EvaluationModelCSBPBNSSoil.calculateModel()

        End With
        '***

        row = grdModel.Rows(1)
        ' Cells are addressed by column key. Only rows 1 to 4, 6, 7 and 9 are written here, so
        ' rows 5 and 8 keep whatever they already hold.
        row("description") = "Economic optimum for (t/ha):"
        row("pessimistic") = targetYieldPessimistic
        row("selected") = targetYieldSelected
        row("optimistic") = targetYieldOptimistic
        Dim nRec As Double
        Dim pRec As Double
        Dim kRec As Double

        nRec = 0 : pRec = 0 : kRec = 0
        ' These recommendations come from the model as recalculated at the restored selected
        ' target.
        nRec = m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.N_REC
        pRec = m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.P_REC
        kRec = m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.K_REC

        row = grdModel.Rows(2)
        row("description") = "N (kg/ha)"
        row("pessimistic") = nRecPessimistic
        row("selected") = nRec
        row("optimistic") = nRecOptimistic
        row = grdModel.Rows(3)
        row("description") = "P (kg/ha)"
        row("pessimistic") = pRecPessimistic
        row("selected") = pRec
        row("optimistic") = pRecOptimistic
        row = grdModel.Rows(4)
        row("description") = "K (kg/ha)"
        row("pessimistic") = kRecPessimistic
        row("selected") = kRec
        row("optimistic") = kRecOptimistic

        row = grdModel.Rows(6)
        row("description") = "Break Even Yield (t/ha)"
        row("pessimistic") = breakEvenPessimistic
        row("selected") = Math.Round(m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.NPKBreakEvenYield(nRec, pRec, kRec), 2)

        Dim targetYield As Double
        targetYield = m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.N_REC
        row("optimistic") = breakEvenOptimistic

        Dim likelyYieldResponseIfNoFert As Double
        likelyYieldResponseIfNoFert = 0
        ' The no-fertiliser yield is read from the model in its selected-target state, which is
        ' why it is used only for the "selected" response.
        likelyYieldResponseIfNoFert = Math.Round(m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.NPKYield(0, 0, 0), 2)

        row = grdModel.Rows(7)
        row("description") = "Likely yield response (t/ha)"
        Dim likelyYieldResponseSelected As Double
        likelyYieldResponseSelected = 0
        likelyYieldResponseSelected = Math.Round(m_currentLocalRecommendationEvaluation(m_scenario).targetYield - likelyYieldResponseIfNoFert, 2)
        ' Negative responses are shown as 0 without changing the stored values; for example, a
        ' target of 1.75 with a no-fertiliser yield of 2.0 gives -0.25, which displays as 0.
        row("pessimistic") = If(likelyYieldResponsePessimistic < 0, 0, likelyYieldResponsePessimistic)
        row("selected") = If(likelyYieldResponseSelected < 0, 0, likelyYieldResponseSelected)
        row("optimistic") = If(likelyYieldResponseOptimistic < 0, 0, likelyYieldResponseOptimistic)

        row = grdModel.Rows(9)
        row("description") = "Max. Gross Margin (t/ha)"
        ' Math.Round without a digit count gives whole numbers and rounds halves to even, so 152.5
        ' shows as 152 and 153.5 as 154.
        row("pessimistic") = Math.Round(maxMarginPessimsitic)
        row("selected") = Math.Round(m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.NPKMargin(nRec, pRec, kRec))
        row("optimistic") = Math.Round(maxMarginOptimistic)
    End Sub

    Private Sub displayRecommendation(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation)
        ' Columns follow the evaluation's position in the list plus one, leaving column 0 for
        ' labels. An evaluation not in the list gets IndexOf -1 and lands in column 0.
        Dim column As Integer = m_recommendationEvaluationCollection.IndexOf(localRecommendationEvaluation) + 1

        Dim evaluationModelRALTEVIALime As EvaluationModel.EvaluationModelRALTEVIALime = localRecommendationEvaluation(m_scenario).EvaluationModelRALTEVIALime
        evaluationModelRALTEVIALime.calculateModel()

        grdModel.Item(EvalModelRows.PadSect, column) = localRecommendationEvaluation.ToString
        grdModel.Item(EvalModelRows.Area, column) = localRecommendationEvaluation.PaddockSection.Area
        ' The lime rate is shown with no decimal places.
        grdModel.Item(EvalModelRows.Lime, column) = Format(evaluationModelRALTEVIALime.RALTEVIALime.LIME, "0")
        grdModel.Item(EvalModelRows.Texture, column) = evaluationModelRALTEVIALime.SoilTextureText
        grdModel.Item(EvalModelRows.PH, column) = evaluationModelRALTEVIALime.AnalyteResultPH
    End Sub
    Private Sub cborecommendation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRecommendation.SelectedIndexChanged
        Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = cboRecommendation.SelectedItem
        ' The check compares object references, so selecting the item already shown does not
        ' rebuild the grid.
        If localRecommendationEvaluation Is m_currentLocalRecommendationEvaluation Then Exit Sub
        m_currentLocalRecommendationEvaluation = localRecommendationEvaluation
        previewSummaryLink()
    End Sub


    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnSensitityAnalysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSensitityAnalysis.Click
        ' The dialog gets the same list and scenario, so it works on the objects this form
        ' previews.
        Dim frmEvalModelCSBPBNSSoilAnalysis As New frmEvalModelCSBPBNSSoilAnalysis(m_recommendationEvaluationCollection, m_scenario)
        frmEvalModelCSBPBNSSoilAnalysis.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here. The
        ' grid is then rebuilt from the evaluation's current state.
        frmEvalModelCSBPBNSSoilAnalysis.Dispose()
        previewSummaryLink()
    End Sub
    Private Sub button_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Close.Click
        ' Setting DialogResult on a modal form closes it and returns Cancel to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub checkVariance()
        If IsNumeric(txtVariance.Text) Then
            ' The rounded value is tested, so 0.4 counts as 0 and is rejected, while 0.6 is
            ' accepted.
            If Math.Round(CDbl(txtVariance.Text)) > TrackBar1.Maximum Then
                MsgBox("Variance should not be greater than " & TrackBar1.Maximum & ".", vbQuestion, "Variance")
                txtVariance.Focus()
            ElseIf Math.Round(CDbl(txtVariance.Text)) > 0 Then
                ' Setting the trackbar raises ValueChanged when the value differs, which rewrites
                ' the text as a whole number, relabels the columns and rebuilds the grid. Rejected
                ' input is left in the box with focus returned to it.
                TrackBar1.Value = CInt(txtVariance.Text)
            Else
                MsgBox("Variance should be greater than 0.", vbQuestion, "Variance")
                txtVariance.Focus()
            End If
        Else
            MsgBox("Invalid yield variance, please check.", vbQuestion, "Variance")
            txtVariance.Focus()
        End If

    End Sub
    Private Function varianceValue() As Integer
        Dim value As Double
        ' The range check keeps CInt from overflowing. CInt rounds halves to even, so 12.5 gives
        ' 12 and 13.5 gives 14. Parseable text is used as typed, even before checkVariance has
        ' accepted it.
        If Double.TryParse(txtVariance.Text, value) AndAlso value >= Integer.MinValue AndAlso value <= Integer.MaxValue Then Return CInt(value)
        ' Text that does not parse, or is out of Integer range, falls back to the trackbar
        ' position.
        Return TrackBar1.Value
    End Function

    Private Sub txtVariance_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVariance.KeyUp
        ' Validation runs only on Enter here, and also when focus leaves the box, not on every
        ' keystroke.
        If e.KeyCode = Keys.Enter Then
            checkVariance()
        End If
    End Sub

    Private Sub txtVariance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVariance.Leave
        checkVariance()
    End Sub

    Private Sub TrackBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged
        ' The text is set before relabelling, so the captions and varianceValue both read the new
        ' trackbar value.
        txtVariance.Text = TrackBar1.Value
        resetGridColumnLabels()
    End Sub

    Private Sub resetGridColumnLabels()
        ' The work is skipped while the grid has no "pessimistic" column; the "optimistic" column
        ' is assumed to exist alongside it.
        If grdModel.Cols("pessimistic") Is Nothing = False Then
            grdModel.Cols("pessimistic").Caption = "Pessimistic Yield Target (-" & txtVariance.Text & "%)"
            grdModel.Cols("optimistic").Caption = "Optimistic Yield Target (+" & txtVariance.Text & "%)"
            previewSummaryLink()
        End If
    End Sub

    Private Sub button_Preview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Preview.Click
        Dim rptProfitSummaryLink As rptProfitSummaryLink
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The report is built from the current evaluation and the grid as currently filled.
            rptProfitSummaryLink = New rptProfitSummaryLink(m_currentLocalRecommendationEvaluation, grdModel)
            printPreview(rptProfitSummaryLink, True, True, True)

        Catch ex As Exception
            ' Any failure while building or previewing the report is shown in a message box
            ' instead of propagating.
            MsgBox("Error in launchReport: " & ex.Message, , "Project Error")
        Finally
            ' The Finally block restores the cursor whether or not the preview succeeded.
            Me.Cursor = Cursors.Default
            rptProfitSummaryLink = Nothing
        End Try
    End Sub
End Class
