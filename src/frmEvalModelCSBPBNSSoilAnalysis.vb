''' <summary>
''' Shows, for one scenario index, how modelled yield, grain protein and gross margin vary over a
''' grid of fertiliser rates, for each recommendation evaluation the caller passes in. On load every
''' evaluation's model is recalculated and those whose crop ID is not 19 are listed in the combo
''' box. calcMinMax derives the axis ranges from the selected evaluation's recommended K or N and P,
''' populateValueTables fills the charts' value tables over that grid, and refreshSoilMateCharts
''' pushes labels and midpoints to the charts and lays them out. The range boxes, K track bar,
''' target yield box, axes checkbox and navigation buttons all re-enter this chain through the
''' shared range fields and graph-type flags.
''' </summary>
Public Class frmEvalModelCSBPBNSSoilAnalysis
    ''' <summary>
    ''' Stores the caller's list reference; the crop filter in Load only decides which entries reach
    ''' the combo box and leaves this list as passed.
    ''' </summary>
    Private m_recommendationEvaluationCollection As List(Of SoilMate.Recommendation.localRecommendationEvaluation)

    ''' <summary>
    ''' Index passed to Scenario() on every evaluation, so the whole form works on the same scenario
    ''' of each one.
    ''' </summary>
    Private m_scenario As Integer

    Private m_xAxisLabel As String
    Private m_yAxisLabel As String
    ''' <summary>
    ''' Set by populateValueTables from the crop type and read by refreshSoilMateCharts; true
    ''' selects the NPK model functions and a possible third chart.
    ''' </summary>
    Private m_isNPGraph As Boolean = False
    Private m_hasProtien As Boolean = False
    ''' <summary>
    ''' Grid bounds shared by the range boxes and populateValueTables; the Mid values are only
    ''' passed to the charts as their xMid and yMid.
    ''' </summary>
    Private m_xMin As Double
    Private m_xMid As Double
    Private m_xMax As Double
    Private m_yMin As Double
    Private m_yMid As Double
    Private m_yMax As Double
    ''' <summary>
    ''' Instance used for validateDouble; convDouble is called through the type instead.
    ''' </summary>
    Private m_dataUtil As New SoilMate.Data.DataUtil
    ''' <summary>
    ''' Only stores its inputs; nothing is calculated until the Load event.
    ''' </summary>
    Public Sub New(ByVal recommendationEvaluationCollection As List(Of SoilMate.Recommendation.localRecommendationEvaluation), ByVal scenario As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = modMain.g_iconRecommendation
        m_recommendationEvaluationCollection = recommendationEvaluationCollection
        m_scenario = scenario
    End Sub
    ''' <summary>
    ''' calculateModel runs on each evaluation before the crop filter, so skipped ones are
    ''' recalculated too.
    ''' </summary>
    Private Sub frmEvalModelCSBPBNSSoilAnalysis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim recommendationEvaluation As SoilMate.Recommendation.localRecommendationEvaluation
        Dim myScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario

        For Each recommendationEvaluation In m_recommendationEvaluationCollection
            With recommendationEvaluation
                myScenario = .Scenario(m_scenario)
                With myScenario
                    .EvaluationModelCSBPBNSSoil.calculateModel()
                    ' Crop ID 19 jumps to the next evaluation through Continue For and is never
                    ' listed.
                    Select Case .EvaluationModelCSBPBNSSoil.advPU0BacreCropID
                        Case 19
                            Continue For
                    End Select
                    cboRecommendation.Items.Add(recommendationEvaluation)
                End With
            End With
        Next recommendationEvaluation
        ' The first section is selected only when one is left after the filter, since setting
        ' index 0 on an empty list throws ArgumentOutOfRangeException.
        If cboRecommendation.Items.Count > 0 Then
            cboRecommendation.SelectedIndex = 0
        End If
        ' Runs even when no entry was listed; calcMinMax and populateValueTables both return early
        ' when nothing is selected.
        calcMinMax()
    End Sub
    Private Sub frmEvalModelCSBPBNSSoilAnalysis_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        refreshSoilMateCharts()
    End Sub
    ''' <summary>
    ''' Lays the charts out in equal columns across the client area: three when the crop uses the NP
    ''' graph and has a protein calculation, otherwise two with protein hidden. For a client width
    ''' of 900 the three charts get width 300 at lefts 0, 300 and 600.
    ''' </summary>
    Private Sub refreshSoilMateCharts()
        setSoilMateChart(ctlSoilAnalysis_Yield)
        setSoilMateChart(ctlSoilAnalysis_Protein)
        setSoilMateChart(ctlSoilAnalysis_GrossMargin)

        If m_isNPGraph And m_hasProtien Then
            ctlSoilAnalysis_Protein.Visible = True
            ctlSoilAnalysis_Yield.Width = Me.ClientSize.Width / 3
            ctlSoilAnalysis_Yield.Left = 0
            ctlSoilAnalysis_Protein.Width = ctlSoilAnalysis_Yield.Width
            ctlSoilAnalysis_Protein.Left = ctlSoilAnalysis_Yield.Width
            ctlSoilAnalysis_GrossMargin.Width = ctlSoilAnalysis_Yield.Width
            ctlSoilAnalysis_GrossMargin.Left = ctlSoilAnalysis_Yield.Width * 2
            ctlSoilAnalysis_Yield.Refresh()
            ctlSoilAnalysis_Protein.Refresh()
            ctlSoilAnalysis_GrossMargin.Refresh()
        Else
            ctlSoilAnalysis_Protein.Visible = False
            ctlSoilAnalysis_Yield.Width = Me.ClientSize.Width / 2
            ctlSoilAnalysis_Yield.Left = 0
            ctlSoilAnalysis_GrossMargin.Width = ctlSoilAnalysis_Yield.Width
            ctlSoilAnalysis_GrossMargin.Left = ctlSoilAnalysis_Yield.Width
            ctlSoilAnalysis_Yield.Refresh()
            ctlSoilAnalysis_GrossMargin.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Copies only graph type, labels and midpoints; the axis bounds reach a chart through row 0
    ''' and column 0 of its value table.
    ''' </summary>
    Private Sub setSoilMateChart(ByVal ctlSoilAnalysis As SoilMate.ctlSoilAnalysis)
        ctlSoilAnalysis.IsNPGraph = m_isNPGraph
        ctlSoilAnalysis.xAxisLabel = m_xAxisLabel
        ctlSoilAnalysis.yAxisLabel = m_yAxisLabel
        ctlSoilAnalysis.xMid = m_xMid
        ctlSoilAnalysis.yMid = m_yMid
    End Sub

#Region "Limit calcs"


    Private Sub cboRecommendation_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRecommendation.SelectionChangeCommitted
        calcMinMax()
    End Sub
    ''' <summary>
    ''' Raises the track bar maximum to the rounded K value plus 50, e.g. 37.6 gives 88; the minimum
    ''' is left as it is. This has to happen before Value is set, since a TrackBar throws
    ''' ArgumentOutOfRangeException for a value above Maximum.
    ''' </summary>
    Private Sub resetTrackBarLimits(ByVal myTrackBarValue As Double)
        Dim newValue As Integer = 0
        Dim maxLimit As Integer = 0
        maxLimit = CInt(myTrackBarValue) + 50

        TrackBar1.Maximum = maxLimit
    End Sub
    ''' <summary>
    ''' Recomputes the axis ranges when default axes are checked, then refills the tables and
    ''' rescales the charts. xSOM stays 0 unless the crop is charted against N.
    ''' </summary>
    Private Sub calcMinMax()
        Dim xSOM As Double = 0
        Dim x As Double
        Dim localRecommendation As SoilMate.Recommendation.localRecommendationEvaluation

        ' With three entries, index 2 disables Next and index 0 disables Prev; an empty list gives
        ' index -1, which disables both.
        btnNextPaddockSection.Enabled = Not (cboRecommendation.SelectedIndex >= cboRecommendation.Items.Count - 1)
        btnPrevPaddockSection.Enabled = Not (cboRecommendation.SelectedIndex <= 0)

        ' When unchecked, the ranges the user typed into the range boxes are kept and only the
        ' tables are rebuilt.
        If Me.check_DefaultAxes.Checked Then
            m_xMid = 0
            m_yMid = 0
            localRecommendation = cboRecommendation.SelectedItem
            If localRecommendation Is Nothing Then
                Exit Sub
            End If
            resetTrackBarLimits(localRecommendation.Scenario(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.K_REC)
            ' Setting text_K fires text_K_TextChanged, which fills the tables once with the ranges
            ' still held from before; they are refilled below with the new ranges.
            Me.TrackBar1.Value = localRecommendation.Scenario(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.K_REC
            Me.text_K.Text = localRecommendation.Scenario(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.K_REC

            With localRecommendation.Scenario(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil
                ' Primary macro Ks
                Select Case .lINTENDED_USE
                    ' These crops are charted with K on the x axis and a fallback range of 0 to
                    ' 20; every other crop uses N, a fallback of 0 to 40, and keeps the N midpoint
                    ' in xSOM.
                    Case clsBSN.CropTypes.Lupins, clsBSN.CropTypes.Wheat, clsBSN.CropTypes.RedCanola, clsBSN.CropTypes.YellowCanola
                        m_xMid = Math.Round(.K_REC)
                        x = 20
                    Case Else
                        m_xMid = Math.Round(.N_REC)
                        xSOM = m_xMid
                        x = 40
                End Select

                If (m_xMid = 0) Then
                    m_xMin = 0
                    m_xMax = x
                Else
                    Dim xSpan As Double
                    ' The half-width is 60% of the midpoint rounded up to a multiple of 4: a
                    ' midpoint of 50 gives 30, rounded to 32, so the range is 18 to 82.
                    xSpan = Math.Ceiling(((m_xMid) - (m_xMid * 0.4)) / 4) * 4
                    m_xMin = m_xMid - xSpan
                    m_xMax = m_xMid + xSpan
                    ' Shifts the range up so it starts at 0 but keeps its width: a midpoint of 2
                    ' gives a span of 4, so -2 to 6 becomes 0 to 8.
                    If (m_xMin < 0) Then
                        m_xMax -= m_xMin
                        m_xMin = 0
                    End If
                End If

                m_yMid = Math.Round(.P_REC)
                If (m_yMid = 0) Then
                    m_yMin = 0
                    m_yMax = 10
                Else
                    Dim ySpan As Double
                    ' The P half-width is 30% of the midpoint rounded up to a multiple of 3: 20
                    ' gives 6 and a range of 14 to 26, while 1 gives 3, so -2 to 4 shifts to 0 to
                    ' 6.
                    ySpan = Math.Ceiling(((m_yMid) - (m_yMid * 0.7)) / 3) * 3
                    m_yMin = m_yMid - ySpan
                    m_yMax = m_yMid + ySpan
                    If (m_yMin < 0) Then
                        m_yMax -= m_yMin
                        m_yMin = 0
                    End If
                End If
                ' End Primary macro Ks
            End With
            ' Setting Text from code raises no KeyUp, so the range handlers do not run here.
            txtxMin.Text = m_xMin
            txtxMax.Text = m_xMax
            txtyMin.Text = m_yMin
            txtyMax.Text = m_yMax

            ' Fires txtTargetYield_TextChanged, which recalculates only if the parsed number
            ' differs from the scenario's target yield.
            txtTargetYield.Text = localRecommendation.Scenario(m_scenario).targetYield
        End If
        Call populateValueTables()
        ' With no highlighted value, the x minimum is replaced by the rounded xSOM: the N midpoint
        ' for N-axis crops, and 0 for K-axis crops or when default axes are unchecked. The tables
        ' are then rebuilt with that minimum.
        If ctlSoilAnalysis_Yield.HasValueHighlighted = False Then
            Me.txtxMin.Text = System.Math.Round(xSOM)
            m_xMin = SoilMate.Data.DataUtil.convDouble(txtxMin.Text, m_xMin)
            Call refreshValueTable()
        End If
        ' Chart value scales are recomputed only with default axes, so they follow the new tables.
        If Me.check_DefaultAxes.Checked Then
            ctlSoilAnalysis_Yield.calcYMinMax()
            ctlSoilAnalysis_Protein.calcYMinMax()
            ctlSoilAnalysis_GrossMargin.calcYMinMax()
        End If
        ctlSoilAnalysis_Yield.Refresh()
        ctlSoilAnalysis_Protein.Refresh()
        ctlSoilAnalysis_GrossMargin.Refresh()
    End Sub
    Private Sub refreshValueTable()
        populateValueTables()
        ctlSoilAnalysis_Yield.Refresh()
        ctlSoilAnalysis_Protein.Refresh()
        ctlSoilAnalysis_GrossMargin.Refresh()
    End Sub

    ''' <summary>
    ''' Fills the three value tables as grids: row 0 holds the P values, column 0 the x values, and
    ''' cells from index 1 hold model output. The interval divides each range into upper bound minus
    ''' 1 steps, so the first row sits at the minimum and the last at the maximum; with an upper
    ''' bound of 11 and x from 18 to 82 the rows step by 6.4.
    ''' </summary>
    Private Sub populateValueTables()
        Dim recommendation As SoilMate.Recommendation.localRecommendationEvaluation
        Dim scenarioRecommendation As SoilMate.Recommendation.localRecommendationEvaluationScenario
        Dim r As Integer
        Dim c As Integer
        Dim xInterval As Double
        Dim yInterval As Double
        Dim xField As Double
        Dim yField As Double
        Dim kVal As Double

        recommendation = cboRecommendation.SelectedItem
        If recommendation Is Nothing Then
            Exit Sub
        End If
        With recommendation
            scenarioRecommendation = .Scenario(m_scenario)
            With scenarioRecommendation

                With scenarioRecommendation.EvaluationModelCSBPBNSSoil.CSBPBNSSoil
                    ' Primary macro Ks
                    Select Case .lINTENDED_USE
                        Case clsBSN.CropTypes.RedCanola, clsBSN.CropTypes.Wheat, clsBSN.CropTypes.YellowCanola, clsBSN.CropTypes.Lupins
                            m_isNPGraph = False
                            m_hasProtien = False
                            m_xAxisLabel = "K"
                        Case Else
                            m_isNPGraph = True
                            m_hasProtien = .isGrainGradeCalc()
                            m_xAxisLabel = "N"
                    End Select
                    m_yAxisLabel = "P"

                    lblxRange.Text = m_xAxisLabel
                    lblyRange.Text = m_yAxisLabel
                    r = ctlSoilAnalysis_Yield.ValueTable.Value.GetUpperBound(0)
                    c = ctlSoilAnalysis_Yield.ValueTable.Value.GetUpperBound(1)
                    xInterval = (m_xMax - m_xMin) / (r - 1)
                    yInterval = (m_yMax - m_yMin) / (c - 1)
                    kVal = 0
                    ' K for the NPK functions comes from text_K; text that fails validation leaves
                    ' it 0.
                    If m_dataUtil.validateDouble(Me.text_K.Text, False, True) Then
                        kVal = CDbl(Me.text_K.Text)
                    End If

                    xField = m_xMin
                    For rowIndex As Integer = 1 To r
                        yField = m_yMin
                        ctlSoilAnalysis_Yield.ValueTable.Value(rowIndex, 0) = xField
                        ctlSoilAnalysis_Protein.ValueTable.Value(rowIndex, 0) = xField
                        ctlSoilAnalysis_GrossMargin.ValueTable.Value(rowIndex, 0) = xField

                        For colIndex As Integer = 1 To c
                            If m_isNPGraph Then
                                ' NPK functions take x as N and y as P, in that order, plus the K
                                ' value.
                                ctlSoilAnalysis_Yield.ValueTable.Value(rowIndex, colIndex) = .NPKYield(xField, yField, kVal)
                                ctlSoilAnalysis_GrossMargin.ValueTable.Value(rowIndex, colIndex) = .NPKMargin(xField, yField, kVal)
                                ctlSoilAnalysis_Protein.ValueTable.Value(rowIndex, colIndex) = .NPKProtein(xField, yField, kVal)
                            Else
                                ' PK functions take P first and x as K second, the reverse of the
                                ' grid axes.
                                ctlSoilAnalysis_Yield.ValueTable.Value(rowIndex, colIndex) = .PKYield(yField, xField)
                                ctlSoilAnalysis_GrossMargin.ValueTable.Value(rowIndex, colIndex) = .PKMargin(yField, xField)
                            End If
                            ' The P header row is the same for every row, so it is written only on
                            ' the first pass.
                            If rowIndex = 1 Then
                                ctlSoilAnalysis_Yield.ValueTable.Value(0, colIndex) = yField
                                ctlSoilAnalysis_Protein.ValueTable.Value(0, colIndex) = yField
                                ctlSoilAnalysis_GrossMargin.ValueTable.Value(0, colIndex) = yField
                            End If
                            yField += yInterval
                        Next
                        xField += xInterval
                    Next rowIndex
                End With
            End With
        End With
        ' Runs after the flags are set, so the layout and labels follow the selected crop.
        refreshSoilMateCharts()
    End Sub
    ''' <summary>
    ''' Each keystroke re-reads one bound and rebuilds the tables; a later calcMinMax with default
    ''' axes checked overwrites it.
    ''' </summary>
    Private Sub txtxMin_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtxMin.KeyUp
        m_xMin = SoilMate.Data.DataUtil.convDouble(txtxMin.Text, m_xMin)
        Call refreshValueTable()
    End Sub
    Private Sub txtxMax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtxMax.KeyUp
        m_xMax = SoilMate.Data.DataUtil.convDouble(txtxMax.Text, m_xMax)
        Call refreshValueTable()
    End Sub
    Private Sub txtyMin_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtyMin.KeyUp
        m_yMin = SoilMate.Data.DataUtil.convDouble(txtyMin.Text, m_yMin)
        Call refreshValueTable()
    End Sub
    Private Sub txtyMax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtyMax.KeyUp
        m_yMax = SoilMate.Data.DataUtil.convDouble(txtyMax.Text, m_yMax)
        Call refreshValueTable()
    End Sub

#End Region
    ''' <summary>
    ''' Setting SelectedIndex from code raises no SelectionChangeCommitted, so calcMinMax is called
    ''' directly.
    ''' </summary>
    Private Sub btnNextPaddockSection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextPaddockSection.Click
        If cboRecommendation.SelectedIndex < cboRecommendation.Items.Count - 1 Then
            With cboRecommendation
                .SelectedIndex += 1
                calcMinMax()
            End With
        End If
    End Sub

    Private Sub btnPrevPaddockSection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevPaddockSection.Click
        If cboRecommendation.SelectedIndex > 0 Then
            With cboRecommendation
                .SelectedIndex -= 1
                calcMinMax()
            End With
        End If
    End Sub

    Private Sub check_DefaultAxes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles check_DefaultAxes.CheckedChanged
        calcMinMax()
    End Sub
    ''' <summary>
    ''' Copies the value into text_K, whose TextChanged handler rebuilds the tables; the axis ranges
    ''' are not recomputed on this path.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        Me.text_K.Text = TrackBar1.Value
    End Sub

    ''' <summary>
    ''' Invalid text leaves the tables and charts as they were.
    ''' </summary>
    Private Sub text_K_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_K.TextChanged
        If m_dataUtil.validateDouble(Me.text_K.Text, False, True) Then
            Call populateValueTables()
        End If
    End Sub

    ''' <summary>
    ''' Empty or non-numeric text shows a message and returns focus to the box. Text that passes
    ''' IsNumeric but fails validateDouble is reset to the scenario's value, which raises this
    ''' handler again. A changed valid value is stored on the scenario and the model recalculated
    ''' before the ranges and tables are rebuilt.
    ''' </summary>
    Private Sub txtTargetYield_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTargetYield.TextChanged
        Dim localRecommendation As SoilMate.Recommendation.localRecommendationEvaluation
        Dim myScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario
        Dim targetYield As Double
        If txtTargetYield.Text <> "" Then
            If IsNumeric(txtTargetYield.Text) Then
                localRecommendation = cboRecommendation.SelectedItem
                If localRecommendation Is Nothing Then
                    Exit Sub
                End If
                myScenario = localRecommendation.Scenario(m_scenario)
                If m_dataUtil.validateDouble(txtTargetYield.Text, False, True) Then
                    targetYield = CDbl(txtTargetYield.Text)
                    If targetYield <> myScenario.targetYield Then
                        myScenario.targetYield = targetYield
                        myScenario.EvaluationModelCSBPBNSSoil.calculateModel()
                        calcMinMax()
                        refreshValueTable()
                    End If
                Else
                    Me.txtTargetYield.Text = myScenario.targetYield
                End If
            Else
                MsgBox("Invalid target yield, please check.", MsgBoxStyle.Critical, "Yield")
                Me.txtTargetYield.Focus()
            End If
        Else
            MsgBox("Target Yield must not be empty.", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "Yield")
            Me.txtTargetYield.Focus()
        End If
    End Sub
End Class
