' Evaluates subclover leaf and petiole plant test results from seven analyte readings plus the
' sample month and zone. loadResults reads the month from the lab test group, the zone from the
' lab test's RALTEVIA record and the readings through getAnalyteValue. calculateModel copies all
' of these onto a clsSubcloverLeavesPetioles model object, and updateAnalyte passes each analyte's
' status from that object to the evaluation scenario. The three calls must run in that order, and
' SampleMonthText and ZoneText turn the stored month and zone into display text.
Namespace EvaluationModel
Public Class EvaluationModelCSBPPTSubcloverLeavesPetioles
    Implements IEvaluationModel

    ''' <summary>
    ''' Set once by the constructor; every load reads from this scenario and every status update is
    ''' written to it.
    ''' </summary>
    Dim m_localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario
    ''' <summary>
    ''' Month and zone are context for the model rather than analytes, so no status is sent back for
    ''' them; like the readings, they stay at zero until loadResults runs.
    ''' </summary>
    Private m_SampleMonth As Integer
    Private m_RALTEVIAZoneID As Long
    Private m_AnalyteResultN As Double
    Private m_AnalyteResultP As Double
    Private m_AnalyteResultK As Double
    Private m_AnalyteResultS As Double
    Private m_AnalyteResultCu As Double
    Private m_AnalyteResultZn As Double
    Private m_AnalyteResultMn As Double
    ''' <summary>
    ''' Created with the evaluator and reused for its lifetime; objectEvalModel returns this same
    ''' instance, not a copy.
    ''' </summary>
    Private m_CSBPPTSubcloverLeavesPetioles As New clsSubcloverLeavesPetioles
    Private m_dataUtil As New Data.DataUtil

    Sub New(ByVal localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario)
        m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
    End Sub

    'properties
    Public ReadOnly Property AnalyteResultN As Double
        Get
            Return m_AnalyteResultN
        End Get
    End Property
    Public ReadOnly Property AnalyteResultP As Double
        Get
            Return m_AnalyteResultP
        End Get
    End Property
    Public ReadOnly Property AnalyteResultK As Double
        Get
            Return m_AnalyteResultK
        End Get
    End Property
    Public ReadOnly Property AnalyteResultS As Double
        Get
            Return m_AnalyteResultS
        End Get
    End Property
    Public ReadOnly Property AnalyteResultCu As Double
        Get
            Return m_AnalyteResultCu
        End Get
    End Property
    Public ReadOnly Property AnalyteResultZn As Double
        Get
            Return m_AnalyteResultZn
        End Get
    End Property
    Public ReadOnly Property AnalyteResultMn As Double
        Get
            Return m_AnalyteResultMn
        End Get
    End Property


    Public Function SampleMonthText() As String
        ' Converts the stored month number to text through DataUtil; before loadResults has run,
        ' the number is 0.
        Return m_dataUtil.getMonth(m_SampleMonth)
    End Function
    Public Function ZoneText() As String
        ' Looks up display text for the stored zone ID in the Ref_RALTEVIAZone reference table.
        Return m_dataUtil.getRefText("Ref_RALTEVIAZone", m_RALTEVIAZoneID)
    End Function
    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        ' If an assignment fails, a message is shown and Resume Next continues with the following
        ' assignment, so the remaining inputs are still set and each failure gives its own
        ' message.
        On Error GoTo L0
        ' Month and zone are assigned before the readings; the statuses read later by
        ' updateAnalyte come from this object, so this must run before that method.
        With m_CSBPPTSubcloverLeavesPetioles
            .SampleMonth = m_SampleMonth
            .Zone = m_RALTEVIAZoneID
            .N_LAB = m_AnalyteResultN
            .P_LAB = m_AnalyteResultP
            .K_LAB = m_AnalyteResultK
            .S_LAB = m_AnalyteResultS
            .Cu_LAB = m_AnalyteResultCu
            .Zn_LAB = m_AnalyteResultZn
            .Mn_LAB = m_AnalyteResultMn
        End With
        Exit Sub
L0:
        MsgBox("Unacceptable Data - PTSubcloverLeavesPetioles")
        Resume Next
    End Sub

    Public Sub updateAnalyte(ByVal analyteUpdateMode As SoilMate.Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
        'update analyte
        With m_localRecommendationEvaluationScenario
            ' Each status is stored under this model's key and the matching parameter, in the
            ' caller's update mode.
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTSubcloverLeavesPetioles, Recommendation.EvalModelParameters.N_LAB, m_CSBPPTSubcloverLeavesPetioles.N_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTSubcloverLeavesPetioles, Recommendation.EvalModelParameters.P_LAB, m_CSBPPTSubcloverLeavesPetioles.P_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTSubcloverLeavesPetioles, Recommendation.EvalModelParameters.K_LAB, m_CSBPPTSubcloverLeavesPetioles.K_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTSubcloverLeavesPetioles, Recommendation.EvalModelParameters.S_LAB, m_CSBPPTSubcloverLeavesPetioles.S_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTSubcloverLeavesPetioles, Recommendation.EvalModelParameters.Cu_LAB, m_CSBPPTSubcloverLeavesPetioles.Cu_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTSubcloverLeavesPetioles, Recommendation.EvalModelParameters.Zn_LAB, m_CSBPPTSubcloverLeavesPetioles.Zn_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTSubcloverLeavesPetioles, Recommendation.EvalModelParameters.Mn_LAB, m_CSBPPTSubcloverLeavesPetioles.Mn_STATUS)
        End With
    End Sub

    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return m_CSBPPTSubcloverLeavesPetioles
    End Function

    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
        ' Only reading the month or zone can make this return False, because analyte lookups catch
        ' their own errors; fields set before the failure keep their new values.
        Try
            With m_localRecommendationEvaluationScenario
                Dim localLabTest As SoilMate.Data.LabTest = .localRecommendationEvaluation.LabTest
                m_SampleMonth = .localRecommendationEvaluation.LabTestGroup.SampleMonth
                m_RALTEVIAZoneID = localLabTest.labTestRALTEVIA.RALTEVIAZoneID

                m_AnalyteResultN = getAnalyteValue(Recommendation.EvalModelParameters.N_LAB)
                m_AnalyteResultP = getAnalyteValue(Recommendation.EvalModelParameters.P_LAB)
                m_AnalyteResultK = getAnalyteValue(Recommendation.EvalModelParameters.K_LAB)
                m_AnalyteResultS = getAnalyteValue(Recommendation.EvalModelParameters.S_LAB)
                m_AnalyteResultCu = getAnalyteValue(Recommendation.EvalModelParameters.Cu_LAB)
                m_AnalyteResultZn = getAnalyteValue(Recommendation.EvalModelParameters.Zn_LAB)
                m_AnalyteResultMn = getAnalyteValue(Recommendation.EvalModelParameters.Mn_LAB)
            End With
        Catch
            Return False
        End Try
        Return True
    End Function

    Private Function getAnalyteValue(ByVal evalModelParameter As Recommendation.EvalModelParameters) As Double
        ' Any exception in the lookup or the conversion returns 0, so a failed lookup and a
        ' reading of 0 look the same to calculateModel.
        Try
            'the try catch and nullable double is required because for some ranged results the labtestcsbp is incorrect
            With m_localRecommendationEvaluationScenario
                Return SoilMate.Data.DataUtil.getNullableDouble(.localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.RALTEVIA_PTSubcloverLeavesPetioles, evalModelParameter))
            End With
        Catch
            Return 0
        End Try
    End Function

End Class
End Namespace
