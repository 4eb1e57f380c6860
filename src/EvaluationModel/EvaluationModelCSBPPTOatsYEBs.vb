' Evaluates oat YEB plant test results using only seven analyte readings, with no zone, plant or
' date inputs. loadResults stores the readings in private fields, and calculateModel copies them
' onto a clsOatsYEBs model object. updateAnalyte then reads each analyte's status from that object
' and passes it to the evaluation scenario. Each step reads what the previous one stored, so they
' must run in that order.
Namespace EvaluationModel
Public Class EvaluationModelCSBPPTOatsYEBs
    Implements IEvaluationModel

    ''' <summary>
    ''' Set once by the constructor; it is both where readings come from and where statuses are
    ''' written.
    ''' </summary>
    Dim m_localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario
    ''' <summary>
    ''' The readings stay at zero until loadResults runs, and the properties below return them as
    ''' stored.
    ''' </summary>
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
    Private m_CSBPPTOatsYEBs As New clsOatsYEBs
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


    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        ' If an assignment fails, a message is shown and Resume Next continues with the following
        ' assignment, so later inputs are still set and each failure shows its own message.
        On Error GoTo L0
        ' Only inputs are assigned here; the statuses read by updateAnalyte come from this same
        ' object, so this must run before that method.
        With m_CSBPPTOatsYEBs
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
        MsgBox("Unacceptable Data - PTOatsYEBs")
        Resume Next
    End Sub

    Public Sub updateAnalyte(ByVal analyteUpdateMode As SoilMate.Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
        'update analyte
        With m_localRecommendationEvaluationScenario
            ' Each status is stored under this model's key and the matching parameter, in the
            ' caller's update mode; unlike whole tops, no N:S ratio is sent.
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsYEBs, Recommendation.EvalModelParameters.N_LAB, m_CSBPPTOatsYEBs.N_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsYEBs, Recommendation.EvalModelParameters.P_LAB, m_CSBPPTOatsYEBs.P_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsYEBs, Recommendation.EvalModelParameters.K_LAB, m_CSBPPTOatsYEBs.K_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsYEBs, Recommendation.EvalModelParameters.S_LAB, m_CSBPPTOatsYEBs.S_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsYEBs, Recommendation.EvalModelParameters.Cu_LAB, m_CSBPPTOatsYEBs.Cu_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsYEBs, Recommendation.EvalModelParameters.Zn_LAB, m_CSBPPTOatsYEBs.Zn_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsYEBs, Recommendation.EvalModelParameters.Mn_LAB, m_CSBPPTOatsYEBs.Mn_STATUS)
        End With
    End Sub

    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return m_CSBPPTOatsYEBs
    End Function

    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
        ' False would need an exception to escape, but getAnalyteValue catches its own and
        ' assigning a Double cannot throw, so with this code every call returns True.
        Try
            m_AnalyteResultN = getAnalyteValue(Recommendation.EvalModelParameters.N_LAB)
            m_AnalyteResultP = getAnalyteValue(Recommendation.EvalModelParameters.P_LAB)
            m_AnalyteResultK = getAnalyteValue(Recommendation.EvalModelParameters.K_LAB)
            m_AnalyteResultS = getAnalyteValue(Recommendation.EvalModelParameters.S_LAB)
            m_AnalyteResultCu = getAnalyteValue(Recommendation.EvalModelParameters.Cu_LAB)
            m_AnalyteResultZn = getAnalyteValue(Recommendation.EvalModelParameters.Zn_LAB)
            m_AnalyteResultMn = getAnalyteValue(Recommendation.EvalModelParameters.Mn_LAB)
        Catch
            Return False
        End Try
        Return True
    End Function

    Private Function getAnalyteValue(ByVal evalModelParameter As Recommendation.EvalModelParameters) As Double
        ' Any exception in the lookup or the conversion returns 0, so a failed lookup and a
        ' reading of 0 look the same downstream.
        Try
            'the try catch and nullable double is required because for some ranged results the labtestcsbp is incorrect
            With m_localRecommendationEvaluationScenario
                Return SoilMate.Data.DataUtil.getNullableDouble(.localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.RALTEVIA_PTOatsYEBs, evalModelParameter))
            End With
        Catch
            Return 0
        End Try
    End Function

End Class
End Namespace
