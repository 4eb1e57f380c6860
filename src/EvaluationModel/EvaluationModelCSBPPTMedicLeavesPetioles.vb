' Connects a recommendation evaluation scenario to a clsMedicLeavesPetioles model object for medic
' leaf and petiole tests, in the same load, calculate and update sequence as the lupin model.
' loadResults gathers the sample month, zone ID and seven analyte results into private fields.
' calculateModel copies the month, zone and analytes onto the model object, and updateAnalyte
' sends the object's seven status values back to the scenario. Unlike the lupin model, no plant
' weight is read here, and the sample month is passed to the model. The private fields are the
' only link between the steps, so they must be called in that order.
Namespace EvaluationModel
Public Class EvaluationModelCSBPPTMedicLeavesPetioles
    Implements IEvaluationModel

    ''' <summary>
    ''' Scenario given to the constructor; loadResults reads from it and updateAnalyte writes to it,
    ''' so it must not be Nothing.
    ''' </summary>
    Private m_localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario

    ''' <summary>
    ''' Set only by loadResults; until it has run, these hold 0, and calculateModel would pass those
    ''' zeros on unchanged.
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
    ''' Single model instance kept for this object's lifetime and returned by objectEvalModel; each
    ''' calculateModel call overwrites its inputs.
    ''' </summary>
    Private m_CSBPPTMedicLeavesPetioles As clsMedicLeavesPetioles = New clsMedicLeavesPetioles
    Private m_dataUtil As Data.DataUtil = New Data.DataUtil

    Public Sub New(ByVal localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario)
        MyBase.New()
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

    Public Function SampleMonthText() As String
        Return m_dataUtil.getMonth(m_SampleMonth)
    End Function

    Public Function ZoneText() As String
        Return m_dataUtil.getRefText("Ref_RALTEVIAZone", m_RALTEVIAZoneID)
    End Function

    ''' <summary>
    ''' Here SampleMonth goes to the model along with the zone and analytes. An error in any
    ''' assignment shows one message box, and Resume Next carries on with the next property, so the
    ''' remaining inputs are still set.
    ''' </summary>
    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        On Error GoTo Error_Handler

        With m_CSBPPTMedicLeavesPetioles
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

Error_Handler:
        MsgBox("Unacceptable Data - PTMedicLeavesPetioles")
        Resume Next
    End Sub

    ''' <summary>
    ''' Sends the seven model statuses, N through Mn, to updateAnalyteEvalModel under the
    ''' PTMedicLeavesPetioles model ID and the caller's update mode. It reads the statuses as the
    ''' model holds them, so calculateModel should run first.
    ''' </summary>
    Public Sub updateAnalyte(ByVal analyteUpdateMode As Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
        With m_localRecommendationEvaluationScenario
            'Get the ranking value from the custom model, so we can feed that to the analytes' status fields.

            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTMedicLeavesPetioles, Recommendation.EvalModelParameters.N_LAB, m_CSBPPTMedicLeavesPetioles.N_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTMedicLeavesPetioles, Recommendation.EvalModelParameters.P_LAB, m_CSBPPTMedicLeavesPetioles.P_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTMedicLeavesPetioles, Recommendation.EvalModelParameters.K_LAB, m_CSBPPTMedicLeavesPetioles.K_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTMedicLeavesPetioles, Recommendation.EvalModelParameters.S_LAB, m_CSBPPTMedicLeavesPetioles.S_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTMedicLeavesPetioles, Recommendation.EvalModelParameters.Cu_LAB, m_CSBPPTMedicLeavesPetioles.Cu_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTMedicLeavesPetioles, Recommendation.EvalModelParameters.Zn_LAB, m_CSBPPTMedicLeavesPetioles.Zn_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTMedicLeavesPetioles, Recommendation.EvalModelParameters.Mn_LAB, m_CSBPPTMedicLeavesPetioles.Mn_STATUS, Nothing)

        End With
    End Sub

    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return m_CSBPPTMedicLeavesPetioles
    End Function

    ''' <summary>
    ''' Returns False only when reading the month or zone throws, for example when LabTestGroup or
    ''' labTestRALTEVIA is Nothing. Fields assigned before the failure keep their new values. The
    ''' analyte reads go through getAnalyteValue, which returns 0 rather than throwing.
    ''' </summary>
    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
        Try
            With m_localRecommendationEvaluationScenario.localRecommendationEvaluation
                With .LabTest
                    m_SampleMonth = m_localRecommendationEvaluationScenario.localRecommendationEvaluation.LabTestGroup.SampleMonth
                    m_RALTEVIAZoneID = .labTestRALTEVIA.RALTEVIAZoneID

                    m_AnalyteResultN = getAnalyteValue(Recommendation.EvalModelParameters.N_LAB)
                    m_AnalyteResultP = getAnalyteValue(Recommendation.EvalModelParameters.P_LAB)
                    m_AnalyteResultK = getAnalyteValue(Recommendation.EvalModelParameters.K_LAB)
                    m_AnalyteResultS = getAnalyteValue(Recommendation.EvalModelParameters.S_LAB)
                    m_AnalyteResultCu = getAnalyteValue(Recommendation.EvalModelParameters.Cu_LAB)
                    m_AnalyteResultZn = getAnalyteValue(Recommendation.EvalModelParameters.Zn_LAB)
                    m_AnalyteResultMn = getAnalyteValue(Recommendation.EvalModelParameters.Mn_LAB)

                End With
            End With
        Catch
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Works like the lupin version but is keyed to PTMedicLeavesPetioles, so each parameter is
    ''' read under this model's ID. getNullableDouble gets 0 as its fallback argument, and any
    ''' exception also gives 0.
    ''' </summary>
    Private Function getAnalyteValue(ByVal evalModelParameter As Recommendation.EvalModelParameters) As Double
        Try
            Return Data.DataUtil.getNullableDouble(m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.RALTEVIA_PTMedicLeavesPetioles, evalModelParameter, Nothing), 0)
        Catch
            Return 0
        End Try
    End Function

End Class
End Namespace
