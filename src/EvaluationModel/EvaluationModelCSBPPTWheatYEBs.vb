' Adapts a wheat YEBs lab evaluation to the IEvaluationModel steps for seven nutrients: N, P, K,
' S, Cu, Zn and Mn. loadResults reads each value from the scenario's evaluation into a private
' field. calculateModel copies the fields onto the clsWheatYEBs object, and updateAnalyte sends
' that object's per-nutrient STATUS values back to the scenario. The steps share the fields and
' the model object, so they must run in that order. Otherwise updateAnalyte forwards whatever the
' object held before.
Namespace EvaluationModel
Public Class EvaluationModelCSBPPTWheatYEBs
    Implements IEvaluationModel

    ''' <summary>
    ''' Supplied at construction. It serves as both the source of readings and the target of
    ''' updateAnalyte.
    ''' </summary>
    Private m_localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario
    ''' <summary>
    ''' Readings filled by loadResults. They are 0 before loading and after any lookup that throws.
    ''' </summary>
    Private m_AnalyteResultN As Double
Private m_AnalyteResultP As Double
Private m_AnalyteResultK As Double
Private m_AnalyteResultS As Double
Private m_AnalyteResultCu As Double
Private m_AnalyteResultZn As Double
Private m_AnalyteResultMn As Double
''' <summary>
''' Created once per instance and reused; objectEvalModel returns this same field.
''' </summary>
Private m_CSBPPTWheatYEBs As clsWheatYEBs = New clsWheatYEBs
Private m_dataUtil As Data.DataUtil = New Data.DataUtil


Public Sub New(ByVal localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario)
    m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
End Sub

''' <summary>
''' These properties return the loaded readings, which calculateModel does not change.
''' </summary>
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
    ' If an assignment fails, the message is shown and Resume Next moves on to the following
    ' statement. Later inputs are still copied, and the message may appear more than once in one
    ' call.
    On Error GoTo L0
    With m_CSBPPTWheatYEBs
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
MsgBox("Unacceptable Data - PTWheatYEBs")
  Resume Next 
End Sub

''' <summary>
''' Reads each STATUS from the model object, so calculateModel must run first. Each value is stored
''' under the matching *_LAB parameter of RALTEVIA_PTWheatYEBs, using the caller's update mode.
''' </summary>
Public Sub updateAnalyte(ByVal analyteUpdateMode As Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
    With m_localRecommendationEvaluationScenario
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatYEBs, Recommendation.EvalModelParameters.N_LAB, m_CSBPPTWheatYEBs.N_STATUS, Nothing)
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatYEBs, Recommendation.EvalModelParameters.P_LAB, m_CSBPPTWheatYEBs.P_STATUS, Nothing)
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatYEBs, Recommendation.EvalModelParameters.K_LAB, m_CSBPPTWheatYEBs.K_STATUS, Nothing)
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatYEBs, Recommendation.EvalModelParameters.S_LAB, m_CSBPPTWheatYEBs.S_STATUS, Nothing)
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatYEBs, Recommendation.EvalModelParameters.Cu_LAB, m_CSBPPTWheatYEBs.Cu_STATUS, Nothing)
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatYEBs, Recommendation.EvalModelParameters.Zn_LAB, m_CSBPPTWheatYEBs.Zn_STATUS, Nothing)
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatYEBs, Recommendation.EvalModelParameters.Mn_LAB, m_CSBPPTWheatYEBs.Mn_STATUS, Nothing)
    End With
End Sub

''' <summary>
''' Returns the field typed as Object, so callers must cast it or use late binding.
''' </summary>
Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
    Return m_CSBPPTWheatYEBs
End Function

''' <summary>
''' Since getAnalyteValue catches every exception and yields 0, this normally returns True. A 0
''' afterwards may be a real zero result or a failed lookup.
''' </summary>
Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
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

''' <summary>
''' Looks up one parameter for RALTEVIA_PTWheatYEBs and converts the nullable result with
''' getNullableDouble, passing 0 as its second argument. Any exception becomes 0.
''' </summary>
Private Function getAnalyteValue(ByVal evalModelParameter As Recommendation.EvalModelParameters) As Double
    Try
        Return Data.DataUtil.getNullableDouble(m_localRecommendationEvaluationScenario _
            .localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.RALTEVIA_PTWheatYEBs, _
            evalModelParameter, Nothing), 0)
    Catch
        Return 0
    End Try
    
End Function
End Class
End Namespace
