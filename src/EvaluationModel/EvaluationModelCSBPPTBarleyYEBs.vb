' Connects a lab-result evaluation scenario to a clsBarleyYEBs model object for the
' RALTEVIA_PTBarleyYEBs evaluation. loadResults reads seven analyte values (N, P, K, S, Cu, Zn,
' Mn) from the scenario's evaluation into private fields. calculateModel copies those fields onto
' the model's _LAB properties. updateAnalyte then sends each of the model's _STATUS values back to
' the scenario under the matching parameter. The fields and the model object are shared state, so
' the calls depend on running in the order load, calculate, update, and objectEvalModel returns
' the model object itself.
Imports SoilMate.Recommendation

Namespace EvaluationModel
Public Class EvaluationModelCSBPPTBarleyYEBs

    Implements IEvaluationModel
    ''' <summary>
    ''' Supplies the analyte values and receives the status updates; it is set only in the
    ''' constructor.
    ''' </summary>
    Private m_localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario
    ''' <summary>
    ''' These cached analyte values stay 0 until loadResults fills them, and calculateModel reads
    ''' them from here.
    ''' </summary>
    Private m_AnalyteResultN As Double
    Private m_AnalyteResultP As Double
    Private m_AnalyteResultK As Double
    Private m_AnalyteResultS As Double
    Private m_AnalyteResultCu As Double
    Private m_AnalyteResultZn As Double
    Private m_AnalyteResultMn As Double
    ''' <summary>
    ''' The model object is created with this instance and kept for its whole lifetime, so its _LAB
    ''' inputs persist between calculateModel calls and objectEvalModel always hands out this same
    ''' object.
    ''' </summary>
    Private m_CSBPPTBarleyYEBs As New clsBarleyYEBs
    Private m_dataUtil As New SoilMate.Data.DataUtil

    Public Sub New(ByVal localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario)
        m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
    End Sub

    Public ReadOnly Property AnalyteResultN() As Double
        Get
            Return m_AnalyteResultN
        End Get
    End Property

    Public ReadOnly Property AnalyteResultP() As Double
        Get
            Return m_AnalyteResultP
        End Get
    End Property

    Public ReadOnly Property AnalyteResultK() As Double
        Get
            Return m_AnalyteResultK
        End Get
    End Property

    Public ReadOnly Property AnalyteResultS() As Double
        Get
            Return m_AnalyteResultS
        End Get
    End Property

    Public ReadOnly Property AnalyteResultCu() As Double
        Get
            Return m_AnalyteResultCu
        End Get
    End Property

    Public ReadOnly Property AnalyteResultZn() As Double
        Get
            Return m_AnalyteResultZn
        End Get
    End Property

    Public ReadOnly Property AnalyteResultMn() As Double
        Get
            Return m_AnalyteResultMn
        End Get
    End Property

    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        ' When an assignment fails, the handler shows a message and Resume Next carries on with
        ' the following assignment. One bad value therefore leaves only that property unset, and
        ' each failure shows its own message box.
        On Error GoTo Err_
        With m_CSBPPTBarleyYEBs
            .N_LAB = m_AnalyteResultN
            .P_LAB = m_AnalyteResultP
            .K_LAB = m_AnalyteResultK
            .S_LAB = m_AnalyteResultS
            .Cu_LAB = m_AnalyteResultCu
            .Zn_LAB = m_AnalyteResultZn
            .Mn_LAB = m_AnalyteResultMn
        End With
        Exit Sub
Err_:
        MsgBox("Unacceptable Data - PTBarleyYEBs")
        Resume Next
    End Sub


    Public Sub updateAnalyte(ByVal analyteUpdateMode As SoilMate.Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
        With m_localRecommendationEvaluationScenario
            ' Each _STATUS property is read at the moment of this call, so it reflects the model
            ' as it stood after the last calculateModel.
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTBarleyYEBs, EvalModelParameters.N_LAB, m_CSBPPTBarleyYEBs.N_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTBarleyYEBs, EvalModelParameters.P_LAB, m_CSBPPTBarleyYEBs.P_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTBarleyYEBs, EvalModelParameters.K_LAB, m_CSBPPTBarleyYEBs.K_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTBarleyYEBs, EvalModelParameters.S_LAB, m_CSBPPTBarleyYEBs.S_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTBarleyYEBs, EvalModelParameters.Cu_LAB, m_CSBPPTBarleyYEBs.Cu_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTBarleyYEBs, EvalModelParameters.Zn_LAB, m_CSBPPTBarleyYEBs.Zn_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTBarleyYEBs, EvalModelParameters.Mn_LAB, m_CSBPPTBarleyYEBs.Mn_STATUS, Nothing)
        End With
    End Sub

    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return m_CSBPPTBarleyYEBs
    End Function


    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
        ' getAnalyteValue catches its own exceptions, so a missing or unreadable value arrives
        ' here as 0 instead of producing a False result.
        Try
            m_AnalyteResultN = getAnalyteValue(EvalModelParameters.N_LAB)
            m_AnalyteResultP = getAnalyteValue(EvalModelParameters.P_LAB)
            m_AnalyteResultK = getAnalyteValue(EvalModelParameters.K_LAB)
            m_AnalyteResultS = getAnalyteValue(EvalModelParameters.S_LAB)
            m_AnalyteResultCu = getAnalyteValue(EvalModelParameters.Cu_LAB)
            m_AnalyteResultZn = getAnalyteValue(EvalModelParameters.Zn_LAB)
            m_AnalyteResultMn = getAnalyteValue(EvalModelParameters.Mn_LAB)
        Catch
            Return False
        End Try
        Return True
    End Function

    Private Function getAnalyteValue(ByVal evalModelParameter As SoilMate.Recommendation.EvalModelParameters) As Double
        Try
            ' Looks up the value for this model and parameter, passing 0 as the fallback to
            ' getNullableDouble. Any exception during the lookup also yields 0, so a failed lookup
            ' cannot be told apart from a measured 0.
            Return Data.DataUtil.getNullableDouble(m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getAnalyteValue(EvalModels.RALTEVIA_PTBarleyYEBs, evalModelParameter, Nothing), 0)
        Catch
            Return 0
        End Try
    End Function


End Class
End Namespace
