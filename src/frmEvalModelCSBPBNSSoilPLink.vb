''' <summary>
''' Shows a dialog where the user plans fertilizer P amounts for the coming seasons and sees the
''' estimated soil P over six years, in a grid and in a line chart. On load, each evaluation's
''' tempP_REC is seeded from P_REC and the evaluations fill the combo. Choosing an evaluation saves
''' the edited next-season amount back to the previously shown evaluation and loads the new lab
''' values. Grid edits go through ValidateEdit into m_P_APP_Y, and AfterEdit then calls doCalcs.
''' doCalcs fills m_P_VALUE_Y and redraws both views; array index idx always maps to grid row idx +
''' 1 and to year m_StartYear + idx - 1.
''' </summary>
Public Class frmEvalModelCSBPBNSSoilPLink
    ''' <summary>
    ''' The values 0, 1 and 2 are grid column numbers; Load also reuses Fertilizer (1) as a row
    ''' number, meaning the first data row.
    ''' </summary>
    Private Enum ParamterColumn
        Year
        Fertilizer
        Estimate
    End Enum

    Private m_recommendationEvaluationCollection As List(Of Recommendation.localRecommendationEvaluation)
    Private m_scenario As Integer

    Public Sub New(ByVal recommendationEvaluationCollection As List(Of Recommendation.localRecommendationEvaluation), _
        ByVal scenario As Integer)

        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = g_iconRecommendation

        Me.m_recommendationEvaluationCollection = recommendationEvaluationCollection
        Me.m_scenario = scenario
    End Sub

    ''' <summary>
    ''' Holds the evaluation whose values are in the arrays. It stays Nothing until the first
    ''' selection, so that there is nowhere to write back the first time.
    ''' </summary>
    Private m_currentLocalRecommendationEvaluation As Recommendation.localRecommendationEvaluation

    Private Sub frmEvalModelCSBPBNSSoilPLink_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblMeasured.BackColor = Color.Transparent
        ' Moves the label into the grid's own coordinates so that it keeps roughly its place on
        ' screen when the grid becomes its parent.
        lblMeasured.Top -= (grdParameters.Top + 2)
        lblMeasured.Left -= grdParameters.Left
        lblMeasured.Parent = grdParameters

        ' Row 1 is idx 0, the year before the start year, which has no fertilizer value, so that
        ' cell is locked and greyed. Row 2, the next season, is made bold.
        grdParameters.Rows(ParamterColumn.Fertilizer).AllowEditing = False
        Dim cellRange As C1.Win.C1FlexGrid.CellRange
        cellRange = grdParameters.GetCellRange(ParamterColumn.Fertilizer, 1)
        cellRange.StyleNew.BackColor = Color.Gray

        cellRange = grdParameters.GetCellRange(2, 1)
        cellRange.StyleNew.Font = New Font(cellRange.StyleNew.Font, FontStyle.Bold)

        Dim recommendationEvaluation As Recommendation.localRecommendationEvaluation
        Dim evalModel As EvaluationModel.EvaluationModelCSBPBNSSoil
        For Each recommendationEvaluation In Me.m_recommendationEvaluationCollection
            evalModel = recommendationEvaluation(Me.m_scenario).EvaluationModelCSBPBNSSoil
            ' The dialog edits tempP_REC and never writes P_REC, so the original recommendation is
            ' kept apart from the user's trial value.
            evalModel.tempP_REC = evalModel.CSBPBNSSoil.P_REC
            Me.cboRecommendation.Items.Add(recommendationEvaluation)
        Next

        ' With an empty list, doCalcs still runs on whatever the fields currently hold.
        If Me.cboRecommendation.Items.Count > 0 Then
            Me.cboRecommendation.SelectedIndex = 0
            setCurrentRecommendation()
        End If

        doCalcs()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing does not undo tempP_REC values that were already written back.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cboRecommendation_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRecommendation.SelectionChangeCommitted
        setCurrentRecommendation()
        doCalcs()
    End Sub

    Private Sub grdParameters_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdParameters.ValidateEdit
        Dim col As Integer = e.Col
        Select Case col
            Case ParamterColumn.Fertilizer
                Dim str As String = Me.grdParameters.Editor.Text
                Dim result As Double
                Try
                    result = Double.Parse(str)
                    ' For example, "12.34" is stored as 12.3 but is displayed as 12. Text that
                    ' fails to parse cancels the edit, and the cell keeps its old value.
                    result = Math.Round(result, 1)
                Catch ex As Exception
                    e.Cancel = True
                    Exit Sub
                End Try

                ' Grid row r maps to index r - 1, so row 2 updates m_P_APP_Y(1), the next-season
                ' amount that is saved to tempP_REC.
                Me.m_P_APP_Y(e.Row - 1) = result
            Case Else

        End Select
    End Sub

    Private Sub grdParameters_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdParameters.AfterEdit
        doCalcs()
    End Sub

    ''' <summary>
    ''' Only one of m_FE_LAB and m_PBI_LAB is refreshed per selection, chosen by m_UsePBI; the other
    ''' keeps a stale value that doCalcs does not read.
    ''' </summary>
    Private m_StartYear As Integer, m_P_LAB As Double, m_UsePBI As Boolean, m_FE_LAB As Double, m_PBI_LAB As Double
    Dim m_P_APP_Y(5) As Double, m_P_VALUE_Y(5) As Double

    Private Sub setCurrentRecommendation()
        Dim recommendationEvaluation As Recommendation.localRecommendationEvaluation = Me.cboRecommendation.SelectedItem
        If Not Me.m_currentLocalRecommendationEvaluation Is Nothing Then
            Me.m_currentLocalRecommendationEvaluation(Me.m_scenario).EvaluationModelCSBPBNSSoil.tempP_REC = Me.m_P_APP_Y(1)
        End If

        With recommendationEvaluation(Me.m_scenario).EvaluationModelCSBPBNSSoil
            Me.m_P_LAB = .AnalyteResultP
            Me.m_P_APP_Y(1) = .tempP_REC
            Me.m_UsePBI = .UsePBI
            If Me.m_UsePBI Then
                Me.m_PBI_LAB = .AnalyteResultPBI
            Else
                Me.m_FE_LAB = .AnalyteResultFe
            End If
        End With

        Me.m_StartYear = recommendationEvaluation.GrowingSeasonYear
        Me.m_currentLocalRecommendationEvaluation = recommendationEvaluation
        doCalcs()
    End Sub

    Private Sub doCalcs()
        Me.m_P_VALUE_Y(0) = Me.m_P_LAB
        Dim P_ASSC As Double, _
            P_LAB1 As Double, P_LAB2 As Double, P_LAB3 As Double, P_LAB4 As Double, P_LAB5 As Double, _
            P_REC1 As Double, _
            PC1 As Double, PC2 As Double, PC3 As Double, PC4 As Double, _
            PCC1 As Double, PCC2 As Double, PCC3 As Double, PCC4 As Double
        ' P_ASSC is a piecewise function of PBI or Fe. For example, PBI 50 gives -0.0005*50+0.3772
        ' = 0.3522, and Fe 200 gives -0.0575+0.26+0.068 ≈ 0.2705.
        If Me.m_UsePBI Then
            Select Case Me.m_PBI_LAB
                Case Is < 0.1
                    P_ASSC = 0.08
                Case Is > 273
                    P_ASSC = 0.2403
                Case Is < 30
                    P_ASSC = -0.0003 * Me.m_PBI_LAB ^ 2 + 0.0185 * Me.m_PBI_LAB + 0.0771
                Case Else
                    P_ASSC = -0.0005 * Me.m_PBI_LAB + 0.3772
            End Select
        Else
            Select Case Me.m_FE_LAB
                Case Is < 10
                    P_ASSC = 0.08
                Case Is > 4500
                    P_ASSC = 0.24
                Case Is <= 450
                    P_ASSC = -0.000001438014 * Me.m_FE_LAB ^ 2 + 0.0013 * Me.m_FE_LAB + 0.068
                Case Else
                    P_ASSC = -0.00003 * Me.m_FE_LAB + 0.376
            End Select
        End If
        ' Each later year decays the baseline again (0.8953, 0.9221, 0.9296, 0.9242). It adds that
        ' year's application times P_ASSC, plus older applications divided by their age (2, 3, 4,
        ' 5). For example, lab 30, P_ASSC 0.2 and next season 20 give year 1 = 25.8+4 = 29.8 and
        ' year 2 = 23.098+2 = 25.098.
        P_LAB1 = 0.86 * Me.m_P_LAB
        PC1 = P_LAB1 * 0.8953
        P_LAB2 = Me.m_P_APP_Y(2) * P_ASSC
        P_REC1 = Me.m_P_APP_Y(1) * P_ASSC
        PCC1 = P_LAB2 + P_REC1 / 2
        Me.m_P_VALUE_Y(2) = PC1 + PCC1
        PC2 = PC1 * 0.9221
        P_LAB3 = Me.m_P_APP_Y(3) * P_ASSC
        PCC2 = P_LAB3 + P_LAB2 / 2 + P_REC1 / 3
        Me.m_P_VALUE_Y(3) = PC2 + PCC2
        PC3 = PC2 * 0.9296
        P_LAB4 = Me.m_P_APP_Y(4) * P_ASSC
        PCC3 = P_LAB4 + P_LAB3 / 2 + P_LAB2 / 3 + P_REC1 / 4
        Me.m_P_VALUE_Y(4) = PC3 + PCC3
        PC4 = PC3 * 0.9242
        P_LAB5 = Me.m_P_APP_Y(5) * P_ASSC
        PCC4 = P_LAB5 + P_LAB4 / 2 + P_LAB3 / 3 + P_LAB2 / 4 + P_REC1 / 5
        Me.m_P_VALUE_Y(5) = PC4 + PCC4
        ' Year 1 uses the undecayed P_LAB1 plus the full next-season contribution. m_P_APP_Y(0) is
        ' never used in the calculation.
        Me.m_P_VALUE_Y(1) = P_REC1 + P_LAB1
        displayParameters()
        displayChart()
    End Sub

    Private Sub displayParameters()
        For idx As Integer = 0 To 5
            Dim row As Integer = idx + 1
            ' Row 1 shows the soil-test year, the start year minus one, and row 2 is labelled as
            ' the next season. Values are shown rounded to whole numbers.
            If idx = 1 Then
                Me.grdParameters(row, ParamterColumn.Year) = "Next season: " & (Me.m_StartYear + idx - 1)
            Else
                Me.grdParameters(row, ParamterColumn.Year) = (Me.m_StartYear + idx - 1)
            End If
            If idx > 0 Then
                Me.grdParameters(row, ParamterColumn.Fertilizer) = Format(Me.m_P_APP_Y(idx), "0")
            End If
            Me.grdParameters(row, ParamterColumn.Estimate) = Format(Me.m_P_VALUE_Y(idx), "0")
        Next
    End Sub

    Private Sub displayChart()
        With Me.chtSoilPLink
            ' Reset and the cleared series list rebuild the chart from scratch on every
            ' recalculation, so there is always exactly one series. Its X values are the same
            ' years the grid shows.
            .Reset()
            With .ChartArea
                .Style.Font = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Italic)
                .Visible = True
                .AxisX.Text = "Year"
                .AxisY.Text = "Estimated Colwell P (mg/kg)"
                .AxisX.AutoMinor = False
            End With

            With .ChartGroups(0).ChartData
                .SeriesList.Clear()
                Dim pts(5) As PointF
                For idx As Integer = 0 To 5
                    pts(idx).X = Me.m_StartYear + idx - 1
                    pts(idx).Y = Me.m_P_VALUE_Y(idx)
                Next

                Dim ds As New C1.Win.C1Chart.ChartDataSeries
                .SeriesList.Add(ds)
                With ds
                    .PointData.CopyDataIn(pts)
                    .LineStyle.Thickness = 1
                    .FitType = C1.Win.C1Chart.FitTypeEnum.None
                    .Label = "Series 1"
                End With
            End With
        End With
    End Sub

End Class
