' Adapts a wheat grain lab evaluation to the IEvaluationModel steps for seven nutrients: N, P, K,
' S, Cu, Zn and Mn. loadResults pulls each reading from the scenario's evaluation into a private
' field. calculateModel copies those fields onto the clsWheatGrain object, and updateAnalyte
' writes that object's per-nutrient INDEX values back to the scenario. The three calls share the
' fields and the model object, so they must run in that order. Calling updateAnalyte early sends
' whatever the model object currently holds.
Namespace EvaluationModel
Public Class EvaluationModelCSBPPTWheatGrain
    Implements IEvaluationModel

    ''' <summary>
    ''' Supplied at construction. It is the source of lab readings, through its
    ''' localRecommendationEvaluation, and also the target that updateAnalyte writes to.
    ''' </summary>
    Private m_localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario
    ''' <summary>
    ''' Raw readings filled by loadResults. They stay 0 until then, and an exception during a lookup
    ''' also leaves 0.
    ''' </summary>
    Private m_AnalyteResultN As Double
Private m_AnalyteResultP As Double
Private m_AnalyteResultK As Double
Private m_AnalyteResultS As Double
Private m_AnalyteResultCu As Double
Private m_AnalyteResultZn As Double
Private m_AnalyteResultMn As Double
''' <summary>
''' Created with the instance and reused on every call; objectEvalModel hands out this same field.
''' </summary>
Private m_CSBPPTWheatGrain As clsWheatGrain = New clsWheatGrain
Private m_dataUtil As Data.DataUtil = New Data.DataUtil


Public Sub New(ByVal localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario)
    m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
End Sub

''' <summary>
''' These properties return the loaded readings, not model outputs, so calculateModel does not
''' change them.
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
    ' If an assignment fails, the handler shows the message and Resume Next carries on with the
    ' following statement. The remaining inputs are still copied, and the message can appear once
    ' for each failing property.
    On Error GoTo L0
    With m_CSBPPTWheatGrain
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
MsgBox("Unacceptable Data - PTWheatGrain")
  Resume Next 
End Sub

''' <summary>
''' Must follow calculateModel. Each INDEX output is read from the model object and stored under the
''' matching *_LAB parameter of RALTEVIA_PTWheatGrain, using the caller's update mode.
''' </summary>
Public Sub updateAnalyte(ByVal analyteUpdateMode As Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
    With m_localRecommendationEvaluationScenario
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatGrain, Recommendation.EvalModelParameters.N_LAB, m_CSBPPTWheatGrain.N_INDEX, Nothing)
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatGrain, Recommendation.EvalModelParameters.P_LAB, m_CSBPPTWheatGrain.P_INDEX, Nothing)
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatGrain, Recommendation.EvalModelParameters.K_LAB, m_CSBPPTWheatGrain.K_INDEX, Nothing)
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatGrain, Recommendation.EvalModelParameters.S_LAB, m_CSBPPTWheatGrain.S_INDEX, Nothing)
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatGrain, Recommendation.EvalModelParameters.Cu_LAB, m_CSBPPTWheatGrain.Cu_INDEX, Nothing)
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatGrain, Recommendation.EvalModelParameters.Zn_LAB, m_CSBPPTWheatGrain.Zn_INDEX, Nothing)
        .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatGrain, Recommendation.EvalModelParameters.Mn_LAB, m_CSBPPTWheatGrain.Mn_INDEX, Nothing)
    End With
End Sub

''' <summary>
''' Returns the field typed as Object, so callers must cast it or use late binding to reach its
''' members.
''' </summary>
Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
    Return m_CSBPPTWheatGrain
End Function

''' <summary>
''' getAnalyteValue turns every exception into 0, so this normally returns True. A 0 after loading
''' can mean either a zero result or a failed lookup.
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
''' Looks up one parameter for the RALTEVIA_PTWheatGrain model and converts the nullable result with
''' getNullableDouble, passing 0 as its second argument. Any exception in the lookup becomes 0.
''' </summary>
Private Function getAnalyteValue(ByVal evalModelParameter As Recommendation.EvalModelParameters) As Double
    Try
        Return Data.DataUtil.getNullableDouble(m_localRecommendationEvaluationScenario _
            .localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.RALTEVIA_PTWheatGrain, _
            evalModelParameter, Nothing), 0)
    Catch
        Return 0
    End Try
    
End Function
End Class
End Namespace
