Imports SoilMate.Data
Imports SoilMate.EvaluationModel

Namespace Recommendation

''' <summary>
''' Runs the evaluation models of a local recommendation and saves the results as one
''' recommendation per scenario. Progress is raised as a percent (0 to 100) within a phase:
''' phase 1 is the model generation, phase 2 the saving.
''' </summary>
Public Class Generate

    Public Event Progress(ByVal Percent As Double, ByVal Phase As Integer)

    Private m_localRecommendation As localRecommendation
    Private m_WABAcrePastureParams As EvaluationModelWABAcrePasture.WABAcrePastureParams = Nothing
    Private m_WABAcreGrainParams As EvaluationModelWABAcreGrain.WABAcreGrainParams = Nothing

    Public Sub New(ByVal localRecommendation As localRecommendation)
        m_localRecommendation = localRecommendation
    End Sub

    ''' <summary>
    ''' Loads, calculates and writes the analytes of every model of every tested evaluation, for
    ''' each scenario of the local recommendation (at least one).
    ''' </summary>
    Public Sub generateEvaluation()
        Dim scenarios As Integer = Math.Max(1, Math.Min(m_localRecommendation.scenarioCount, localRecommendation.MaxScenario))
        Dim total As Integer = Math.Max(1, m_localRecommendation.localRecommendationEvaluationCollection.Count * scenarios)
        Dim done As Integer = 0
        ' The grain and cotton N models are left out when the wizard's "Run ... N Plan Model" is
        ' unticked: the wizard then asks none of their inputs (depths, bulk density).
        Dim skipNModels As Boolean = m_localRecommendation.localRecommendationSoilMate IsNot Nothing AndAlso Not m_localRecommendation.localRecommendationSoilMate.RunNModel.GetValueOrDefault(True)

        RaiseEvent Progress(0, 1)
        For Each lrec As localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
            For scenarioID As Integer = 1 To scenarios
                ' Evaluations not tested have no lab results for the models to read.
                If Not lrec.otherNonTested AndAlso lrec.Evaluation IsNot Nothing Then
                    For i As Integer = 1 To lrec.Evaluation.EvalModelCount
                        If skipNModels AndAlso (lrec.Evaluation(i) = EvalModels.SoilMate_NPlanNGrain OrElse lrec.Evaluation(i) = EvalModels.SoilMate_NPlanNCotton) Then Continue For
                        Dim model As IEvaluationModel = loadModel(lrec(scenarioID), lrec.Evaluation(i))
                        If model IsNot Nothing Then
                            model.calculateModel()
                            model.updateAnalyte(AnalyteUpdateModes.Add)
                        End If
                    Next
                    ' The lab results that the evaluation rates by range join as Range analytes,
                    ' unless a model has written them already; saving takes their lab values. The
                    ' first range (by lower level) that holds the value gives a Range analyte its
                    ' status, as the reports rate it (sp_EvaluationAnalyteRangeAnalyteStatus_Select).
                    For Each range As DataRow In lrec.Evaluation.dtEvaluationAnalyteRange.Select("", "LowerLevel")
                        Dim analyteID As Integer = CInt(range("AnalyteID"))
                        Dim value As Double? = lrec.getAnalyteValue(analyteID)
                        Dim analyte As localRecommendationEvaluationAnalyte = lrec(scenarioID).localRecommendationEvaluationAnalyteCollection.getAnalyte(analyteID)
                        If analyte Is Nothing AndAlso value.HasValue Then
                            analyte = lrec(scenarioID).localRecommendationEvaluationAnalyteCollection.Add()
                            analyte.analyteID = analyteID
                            analyte.analyteSource = AnalyteSources.Range
                        End If
                        If analyte IsNot Nothing AndAlso analyte.analyteSource = AnalyteSources.Range AndAlso analyte.actualAnalyteStatus Is Nothing _
                                AndAlso value >= CDbl(range("LowerLevel")) AndAlso value <= CDbl(range("UpperLevel")) Then
                            analyte.actualAnalyteStatus = CInt(range("AnalyteStatusID"))
                            analyte.adjustedAnalyteStatus = analyte.actualAnalyteStatus
                        End If
                    Next
                End If
                done += 1
                RaiseEvent Progress(done * 100.0 / total, 1)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Generates the evaluations and saves one new recommendation per scenario, named with the
    ''' scenario's suffix when more than one is made. Reload is True when a reloaded lab test is
    ''' regenerated; the generation is the same. Returns False when a save fails.
    ''' </summary>
    Public Function GenerateAndSave(ByVal Reload As Boolean, _
                                    ByVal RecommendationName As String, _
                                    ByVal RecommendationComments As String, _
                                    ByVal ScenarioCount As Integer, _
                                    ByVal ScenarioSuffixes As String(), _
                                    ByVal LabTestGroup As LabTestGroup, _
                                    ByVal OtherNonTested As Boolean, _
                                    ByVal OtherPaddockSection As PaddockSection, _
                                    ByVal OtherTargetYields As Object(), _
                                    ByVal WABAcrePastureParams As EvaluationModelWABAcrePasture.WABAcrePastureParams, _
                                    ByVal WABAcreGrainParams As EvaluationModelWABAcreGrain.WABAcreGrainParams) As Boolean

        If ScenarioCount < 1 Then ScenarioCount = 1
        If ScenarioCount > localRecommendation.MaxScenario Then ScenarioCount = localRecommendation.MaxScenario
        m_localRecommendation.scenarioCount = ScenarioCount
        m_WABAcrePastureParams = WABAcrePastureParams
        m_WABAcreGrainParams = WABAcreGrainParams

        ' The paddock section not tested joins as its own evaluation, with the first evaluation's
        ' evaluation type and the target yield typed for each scenario.
        If OtherNonTested AndAlso OtherPaddockSection IsNot Nothing AndAlso m_localRecommendation.localRecommendationEvaluationCollection.Count > 0 Then
            Dim other As New localRecommendationEvaluation
            other.otherNonTested = True
            m_localRecommendation.localRecommendationEvaluationCollection.Add(other)
            other.PaddockSectionID = OtherPaddockSection.ID
            other.EvaluationID = m_localRecommendation.localRecommendationEvaluationCollection(0).EvaluationID
            If OtherTargetYields IsNot Nothing Then
                For scenarioID As Integer = 1 To ScenarioCount
                    If scenarioID - 1 < OtherTargetYields.Length AndAlso IsNumeric(OtherTargetYields(scenarioID - 1)) Then
                        other(scenarioID).targetYield = CDbl(OtherTargetYields(scenarioID - 1))
                    End If
                Next
            End If
        End If

        generateEvaluation()

        ' saveRecommendation copies the stored soil header and associated samples onto each new
        ' recommendation. A SoilMate recommendation made from a lab test has none stored yet, so
        ' they are stored first, unattached, and removed once copied.
        Dim templates As New List(Of Integer)
        Dim soilMate As localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
        If soilMate IsNot Nothing AndAlso soilMate.RecommendationSoilMateID = 0 Then
            soilMate.RecommendationSoilMateID = storeTemplate(soilMate.LabTestPreloggedID, 1, templates, soilMate)
            For Each associated As localRecommendationSoilMateAssociated In soilMate.localRecommendationSoilMateAssociatedCollection
                associated.RecommendationSoilMateID = storeTemplate(associated.LabTestPreloggedID, templates.Count + 1, templates, Nothing)
            Next
        End If

        Dim saved As Boolean = False
        RaiseEvent Progress(0, 2)
        For scenarioID As Integer = 1 To ScenarioCount
            Dim name As String = RecommendationName
            If ScenarioCount > 1 AndAlso ScenarioSuffixes IsNot Nothing AndAlso scenarioID - 1 < ScenarioSuffixes.Length Then
                name = RecommendationName & " " & ScenarioSuffixes(scenarioID - 1)
            End If

            Dim rec As New Data.Recommendation
            With rec
                .loadDetail(EditModes.Add, 0)
                .RecommendationName = name
                .AdviserID = g_currentUserAdviserID
                .RecommendationComments = RecommendationComments
                .RecommendationStatusID = Data.Recommendation.RecommendationStatusIDs.Draft
                .RecommendationVersion = 2
            End With

            ' Every row of a generated recommendation is new, so it is saved as a copy.
            If Not m_localRecommendation.saveRecommendation(True, rec) Then
                RaiseEvent Progress(0, 2)
                If templates.Count > 0 Then Call New RecommendationSoilMate().deleteDetail(templates)
                Return False
            End If
            m_localRecommendation.recommendationID(scenarioID) = rec.ID
            saved = True
            RaiseEvent Progress(scenarioID * 100.0 / ScenarioCount, 2)
        Next
        If templates.Count > 0 Then Call New RecommendationSoilMate().deleteDetail(templates)

        Return saved
    End Function

    ''' <summary>
    ''' An unattached soil header row of a sample, for saveRecommendation to copy; returns its ID.
    ''' The main header also carries the wizard's soil texture and its choice to run the N model,
    ''' which saveRecommendation copies from the stored row.
    ''' </summary>
    Private Function storeTemplate(ByVal labTestPreloggedID As Integer, ByVal sequence As Integer, ByVal templates As List(Of Integer), ByVal soilMate As localRecommendationSoilMate) As Integer
        Dim header As New RecommendationSoilMate(RecommendationSoilMate.KeyCols.RecommendationID, 0)
        header.loadDetail(EditModes.Add, 0)
        header.LabTestPreloggedID = labTestPreloggedID
        header.Sequence = sequence
        If soilMate IsNot Nothing Then
            header.SoilTextureID = soilMate.SoilTextureID
            header.OverwriteSoilTexture = soilMate.OverwriteSoilTexture
            header.RunNModel = soilMate.RunNModel
        End If
        If Not header.updateDetail() Then Throw New ApplicationException("RecommendationSoilMate: " & header.LastError)
        templates.Add(header.ID)
        Return header.ID
    End Function

    ''' <summary>
    ''' The WA broadacre models take the parameters given to GenerateAndSave when there are any.
    ''' </summary>
    Private Function loadModel(ByVal scenario As localRecommendationEvaluationScenario, ByVal evalModel As EvalModels) As IEvaluationModel
        If scenario Is Nothing OrElse evalModel = EvalModels.Invalid Then Return Nothing
        If evalModel = EvalModels.SoilMate_WABAcrePasture AndAlso m_WABAcrePastureParams IsNot Nothing Then
            Return TryCast(scenario.loadEvaluationModel(evalModel, m_WABAcrePastureParams), IEvaluationModel)
        End If
        If evalModel = EvalModels.SoilMate_WABAcreGrain AndAlso m_WABAcreGrainParams IsNot Nothing Then
            Return TryCast(scenario.loadEvaluationModel(evalModel, m_WABAcreGrainParams), IEvaluationModel)
        End If
        Return TryCast(scenario.loadEvaluationModel(evalModel), IEvaluationModel)
    End Function

End Class

End Namespace
