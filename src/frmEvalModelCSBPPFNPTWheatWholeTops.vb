' Shows a grid that compares paddock sections side by side for one scenario under the
' RALTEVIA_PFNPTWheatWholeTops evaluation model. On load, the supplied collection is filtered to
' tested entries that carry this model, the model is loaded for the chosen scenario, and each kept
' entry is stored in an ArrayList whose order sets the grid columns. Row captions come from the
' EvalModelRows member names, and each kept entry then fills its own column through
' displayRecommendation. The constructor must store the collection and scenario before Load runs,
' because Load reads both.
Imports SoilMate.Recommendation

Public Class frmEvalModelCSBPPFNPTWheatWholeTops

    ''' <summary>
    ''' Each member's ordinal is also its grid row index, so member order is the on-screen row
    ''' order, and inserting a member shifts every later row. LastRow is never shown; its ordinal,
    ''' 40, is the row count.
    ''' </summary>
    Private Enum EvalModelRows
        PadSect
        Area
        Crop
        Status
        StatusN
        StatusP
        StatusK
        StatusS
        StatusCa
        StatusMg
        StatusNa
        StatusCl
        StatusCu
        StatusZn
        StatusMn
        StatusFe
        StatusB
        StatusNO3
        Month
        Zone
        PlantWt
        DaySE
        DOE
        SPNO
        PlantPart
        GrowthStage
        N
        P
        K
        S
        Ca
        Mg
        Na
        Cl
        Cu
        Zn
        Mn
        Fe
        B
        NO3
        LastRow
    End Enum

    Private m_localRecommendationEvaluationCollection As localRecommendationEvaluationCollection
    ''' <summary>
    ''' Index passed to each entry's default indexer to pick the recommendation that is loaded and
    ''' displayed.
    ''' </summary>
    Private m_scenario As Integer
    ''' <summary>
    ''' Holds only the entries that are displayed. An entry's position here plus one is its grid
    ''' column, because column 0 holds the captions.
    ''' </summary>
    Private m_recommendationEvaluationCollection As New ArrayList
    Private m_currentLocalRecommendationEvaluation As localRecommendationEvaluation = Nothing
    Private m_dataUtil As New Data.DataUtil

    Public Sub New(ByVal localRecommendationEvaluationCollection As localRecommendationEvaluationCollection, ByVal scenario As Integer)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = g_iconRecommendation

        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
    End Sub

    Private Sub frmEvalModelCSBPPFNPTWheatWholeTops_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Me.Text = "Evaluation Model: " & m_dataUtil.getRefText("Ref_EvalModel", 2)

        Dim localRecommendationEvaluation As localRecommendationEvaluation

        For Each localRecommendationEvaluation In m_localRecommendationEvaluationCollection
            ' Entries flagged otherNonTested, and entries without this model, get no column, so
            ' the grid can have fewer columns than the source collection has entries.
            If Not localRecommendationEvaluation.otherNonTested Then
                If localRecommendationEvaluation.Evaluation.EvalModelExists(EvalModels.RALTEVIA_PFNPTWheatWholeTops) Then
                    localRecommendationEvaluation(m_scenario).loadEvaluationModel(EvalModels.RALTEVIA_PFNPTWheatWholeTops)
                    m_recommendationEvaluationCollection.Add(localRecommendationEvaluation)
                End If
            End If
        Next localRecommendationEvaluation

        ' One column per kept entry plus the caption column, so three kept entries give 4 columns.
        ' An empty result leaves only the caption column.
        grdModel.Cols.Count = m_recommendationEvaluationCollection.Count + 1
        grdModel.Rows.Count = EvalModelRows.LastRow

        Dim row As EvalModelRows
        Dim caption As String

        ' Writes the caption for rows 0 to 39. For example, StatusN becomes "N", while Status
        ' stays "Status".
        For row = EvalModelRows.PadSect To EvalModelRows.LastRow - 1
            caption = row.ToString
            caption = removeDescriptor(caption, "Status")
            grdModel.Item(row, 0) = caption
        Next row

        grdModel.AutoSizeCol(0)

        m_currentLocalRecommendationEvaluation = Nothing

        For Each localRecommendationEvaluation In m_recommendationEvaluationCollection
            displayRecommendation(localRecommendationEvaluation)
        Next localRecommendationEvaluation

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Strips the descriptor as a case-insensitive prefix, so "StatusCa" returns "Ca". A caption
    ''' equal to the descriptor is returned unchanged so that its row does not get a blank label.
    ''' Any other caption is returned as is.
    ''' </summary>
    Private Function removeDescriptor(ByVal caption As String, ByVal descriptor As String) As String
        If caption.ToLower = descriptor.ToLower Then
            Return caption
        ElseIf Not caption.ToLower.StartsWith(descriptor.ToLower) Then
            Return caption
        Else
            Return caption.Remove(0, descriptor.Length)
        End If
    End Function

    Private Sub displayRecommendation(ByVal localRecommendationEvaluation As localRecommendationEvaluation)
        ' The column comes from the entry's position in m_recommendationEvaluationCollection, so
        ' Load fills columns in that list's order, starting at 1.
        Dim column As Integer = m_recommendationEvaluationCollection.IndexOf(localRecommendationEvaluation) + 1
        Dim evalModel As EvaluationModel.EvaluationModelCSBPPFNPTWheatWholeTops = localRecommendationEvaluation(m_scenario).EvaluationModelCSBPPFNPTWheatWholeTops
        ' Must run before any of the status or analyte properties below are read.
        evalModel.calculateModel()

        grdModel.Item(EvalModelRows.PadSect, column) = localRecommendationEvaluation.ToString
        grdModel.Item(EvalModelRows.Area, column) = localRecommendationEvaluation.PaddockSection.Area
        grdModel.Item(EvalModelRows.Crop, column) = evalModel.CropText
        ' Status rows take the model's status outputs, and the lower N to NO3 rows take the
        ' analyte results. The Status, PlantWt, DaySE, DOE, SPNO, PlantPart and GrowthStage rows
        ' are not written here, so they show only their captions.
        grdModel.Item(EvalModelRows.StatusN, column) = evalModel.CSBPPFNPTWheatWholeTops.N_STATUS
        grdModel.Item(EvalModelRows.StatusP, column) = evalModel.CSBPPFNPTWheatWholeTops.P_STATUS
        grdModel.Item(EvalModelRows.StatusK, column) = evalModel.CSBPPFNPTWheatWholeTops.K_STATUS
        grdModel.Item(EvalModelRows.StatusS, column) = evalModel.CSBPPFNPTWheatWholeTops.S_STATUS
        grdModel.Item(EvalModelRows.StatusCa, column) = evalModel.CSBPPFNPTWheatWholeTops.Ca_STATUS
        grdModel.Item(EvalModelRows.StatusMg, column) = evalModel.CSBPPFNPTWheatWholeTops.Mg_STATUS
        grdModel.Item(EvalModelRows.StatusNa, column) = evalModel.CSBPPFNPTWheatWholeTops.Na_STATUS
        grdModel.Item(EvalModelRows.StatusCl, column) = evalModel.CSBPPFNPTWheatWholeTops.Cl_STATUS
        grdModel.Item(EvalModelRows.StatusCu, column) = evalModel.CSBPPFNPTWheatWholeTops.Cu_STATUS
        grdModel.Item(EvalModelRows.StatusZn, column) = evalModel.CSBPPFNPTWheatWholeTops.Zn_STATUS
        grdModel.Item(EvalModelRows.StatusMn, column) = evalModel.CSBPPFNPTWheatWholeTops.Mn_STATUS
        grdModel.Item(EvalModelRows.StatusFe, column) = evalModel.CSBPPFNPTWheatWholeTops.Fe_STATUS
        grdModel.Item(EvalModelRows.StatusB, column) = evalModel.CSBPPFNPTWheatWholeTops.B_STATUS
        grdModel.Item(EvalModelRows.StatusNO3, column) = evalModel.CSBPPFNPTWheatWholeTops.NO3_STATUS
        grdModel.Item(EvalModelRows.Month, column) = evalModel.SampleMonthText
        grdModel.Item(EvalModelRows.Zone, column) = evalModel.ZoneText
        grdModel.Item(EvalModelRows.N, column) = evalModel.AnalyteResultN
        grdModel.Item(EvalModelRows.P, column) = evalModel.AnalyteResultP
        grdModel.Item(EvalModelRows.K, column) = evalModel.AnalyteResultK
        grdModel.Item(EvalModelRows.S, column) = evalModel.AnalyteResultS
        grdModel.Item(EvalModelRows.Ca, column) = evalModel.AnalyteResultCa
        grdModel.Item(EvalModelRows.Mg, column) = evalModel.AnalyteResultMg
        grdModel.Item(EvalModelRows.Na, column) = evalModel.AnalyteResultNa
        grdModel.Item(EvalModelRows.Cl, column) = evalModel.AnalyteResultCl
        grdModel.Item(EvalModelRows.Cu, column) = evalModel.AnalyteResultCu
        grdModel.Item(EvalModelRows.Zn, column) = evalModel.AnalyteResultZn
        grdModel.Item(EvalModelRows.Mn, column) = evalModel.AnalyteResultMn
        grdModel.Item(EvalModelRows.Fe, column) = evalModel.AnalyteResultFe
        grdModel.Item(EvalModelRows.B, column) = evalModel.AnalyteResultB
        grdModel.Item(EvalModelRows.NO3, column) = evalModel.AnalyteResultNO3

        evalModel = Nothing
    End Sub

End Class
