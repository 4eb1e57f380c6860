' Connects a recommendation evaluation scenario to a clsLupinsWholeTops model object for lupin
' whole-top plant tests. loadResults copies the sample month, zone ID, average plant weight and
' thirteen analyte results from the scenario's evaluation into private fields. calculateModel
' copies the weight, zone and analytes onto the model object, and updateAnalyte then reads each
' analyte's status back off that object and hands it to the scenario. The private fields are the
' only state shared between these steps, so loadResults must run before calculateModel and
' calculateModel before updateAnalyte, or zero or stale values are carried forward.
Namespace EvaluationModel
Public Class EvaluationModelCSBPPTLupinsWholeTops
    Implements IEvaluationModel

    ''' <summary>
    ''' Scenario given to the constructor; loadResults reads lab values from it and updateAnalyte
    ''' writes statuses back through updateAnalyteEvalModel. Neither method checks it, so it must
    ''' not be Nothing when they run.
    ''' </summary>
    Private m_localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario

    ''' <summary>
    ''' Set only by loadResults; until it has run, these hold 0. SampleMonthText and ZoneText turn
    ''' the month number and zone ID into display text.
    ''' </summary>
    Private m_SampleMonth As Integer
    Private m_RALTEVIAZoneID As Long
    Private m_PlantWeight As Double

    ''' <summary>
    ''' One field per analyte, each filled through getAnalyteValue, so a missing or unreadable
    ''' result is stored as 0 and not flagged.
    ''' </summary>
    Private m_AnalyteResultN As Double
    Private m_AnalyteResultP As Double
    Private m_AnalyteResultK As Double
    Private m_AnalyteResultS As Double
    Private m_AnalyteResultCa As Double
    Private m_AnalyteResultMg As Double
    Private m_AnalyteResultNa As Double
    Private m_AnalyteResultCl As Double
    Private m_AnalyteResultCu As Double
    Private m_AnalyteResultZn As Double
    Private m_AnalyteResultMn As Double
    Private m_AnalyteResultFe As Double
    Private m_AnalyteResultB As Double


    ''' <summary>
    ''' Model instance created once with this object and reused; each calculateModel call overwrites
    ''' its inputs, and objectEvalModel returns this same instance.
    ''' </summary>
    Private m_CSBPPTLupinsWholeTops As clsLupinsWholeTops = New clsLupinsWholeTops
    Private m_dataUtil As Data.DataUtil = New Data.DataUtil

    Public Sub New(ByVal localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario)
        MyBase.New()
        m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
    End Sub

    ''' <summary>
    ''' These read-only properties report whatever loadResults last stored, or 0 if it has not run.
    ''' </summary>
    Public ReadOnly Property PlantWeight() As Double
        Get
            Return m_PlantWeight
        End Get
    End Property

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

    Public ReadOnly Property AnalyteResultCa() As Double
        Get
            Return m_AnalyteResultCa
        End Get
    End Property

    Public ReadOnly Property AnalyteResultMg() As Double
        Get
            Return m_AnalyteResultMg
        End Get
    End Property

    Public ReadOnly Property AnalyteResultNa() As Double
        Get
            Return m_AnalyteResultNa
        End Get
    End Property

    Public ReadOnly Property AnalyteResultCl() As Double
        Get
            Return m_AnalyteResultCl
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

    Public ReadOnly Property AnalyteResultFe() As Double
        Get
            Return m_AnalyteResultFe
        End Get
    End Property

    Public ReadOnly Property AnalyteResultB() As Double
        Get
            Return m_AnalyteResultB
        End Get
    End Property

    ''' <summary>
    ''' The month number comes from LabTestGroup in loadResults. DataUtil.getMonth turns it into
    ''' text. It is not among the inputs calculateModel gives this model.
    ''' </summary>
    Public Function SampleMonthText() As String
        Return m_dataUtil.getMonth(m_SampleMonth)
    End Function

    Public Function ZoneText() As String
        ' The zone ID is looked up in the Ref_RALTEVIAZone reference table, so it has to be an ID
        ' stored there.
        Return m_dataUtil.getRefText("Ref_RALTEVIAZone", m_RALTEVIAZoneID)
    End Function

    ''' <summary>
    ''' Copies the loaded inputs onto the model object one property at a time; SampleMonth is not
    ''' passed here. If an assignment raises an error, the handler shows a message box and Resume
    ''' Next continues at the following assignment. One bad value therefore does not stop the rest
    ''' from being set, and each failing assignment gets its own message.
    ''' </summary>
    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        On Error GoTo Error_Handler

        With m_CSBPPTLupinsWholeTops
            .PlantWeight = m_PlantWeight
            .Zone = m_RALTEVIAZoneID

            .N_LAB = m_AnalyteResultN
            .P_LAB = m_AnalyteResultP
            .K_LAB = m_AnalyteResultK
            .S_LAB = m_AnalyteResultS
            .Ca_LAB = m_AnalyteResultCa
            .Mg_LAB = m_AnalyteResultMg
            .Na_LAB = m_AnalyteResultNa
            .Cl_LAB = m_AnalyteResultCl
            .Cu_LAB = m_AnalyteResultCu
            .Zn_LAB = m_AnalyteResultZn
            .Mn_LAB = m_AnalyteResultMn
            .Fe_LAB = m_AnalyteResultFe
            .B_LAB = m_AnalyteResultB

        End With
        ' The normal path leaves here so it does not fall through into the handler label.
        Exit Sub

Error_Handler:
        MsgBox("Unacceptable Data - PTLupinsWholeTops")
        Resume Next
    End Sub

    ''' <summary>
    ''' Reads the thirteen *_STATUS values from the model object in order, N through B. Each is
    ''' passed to the scenario's updateAnalyteEvalModel with the caller's update mode and the
    ''' PTLupinsWholeTops model ID. The statuses are whatever the model holds at that moment, so
    ''' calculateModel must have set its inputs first.
    ''' </summary>
    Public Sub updateAnalyte(ByVal analyteUpdateMode As Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
        With m_localRecommendationEvaluationScenario
            'Get the ranking value from the custom model, so we can feed that to the analytes' status fields.

            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, Recommendation.EvalModelParameters.N_LAB, m_CSBPPTLupinsWholeTops.N_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, Recommendation.EvalModelParameters.P_LAB, m_CSBPPTLupinsWholeTops.P_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, Recommendation.EvalModelParameters.K_LAB, m_CSBPPTLupinsWholeTops.K_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, Recommendation.EvalModelParameters.S_LAB, m_CSBPPTLupinsWholeTops.S_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, Recommendation.EvalModelParameters.Ca_LAB, m_CSBPPTLupinsWholeTops.Ca_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, Recommendation.EvalModelParameters.Mg_LAB, m_CSBPPTLupinsWholeTops.Mg_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, Recommendation.EvalModelParameters.Na_LAB, m_CSBPPTLupinsWholeTops.Na_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, Recommendation.EvalModelParameters.Cl_LAB, m_CSBPPTLupinsWholeTops.Cl_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, Recommendation.EvalModelParameters.Cu_LAB, m_CSBPPTLupinsWholeTops.Cu_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, Recommendation.EvalModelParameters.Zn_LAB, m_CSBPPTLupinsWholeTops.Zn_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, Recommendation.EvalModelParameters.Mn_LAB, m_CSBPPTLupinsWholeTops.Mn_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, Recommendation.EvalModelParameters.Fe_LAB, m_CSBPPTLupinsWholeTops.Fe_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, Recommendation.EvalModelParameters.B_LAB, m_CSBPPTLupinsWholeTops.B_STATUS, Nothing)

        End With
    End Sub

    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return m_CSBPPTLupinsWholeTops
    End Function

    ''' <summary>
    ''' Returns True when every read gets through. SampleMonth comes from LabTestGroup, and the zone
    ''' and plant weight come from LabTest's RALTEVIA sub-objects. If one of those reads throws, the
    ''' Catch returns False; fields assigned before the failure keep their new values and later ones
    ''' keep their old ones. For example, if labTestRALTEVIA is Nothing, the month is updated but
    ''' the zone, weight and all analytes stay as they were. The analyte reads cannot cause False
    ''' because getAnalyteValue catches its own errors.
    ''' </summary>
    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
        Try
            With m_localRecommendationEvaluationScenario.localRecommendationEvaluation
                With .LabTest
                    m_SampleMonth = m_localRecommendationEvaluationScenario.localRecommendationEvaluation.LabTestGroup.SampleMonth
                    m_RALTEVIAZoneID = .labTestRALTEVIA.RALTEVIAZoneID
                    m_PlantWeight = .labTestRALTEVIAPlant.PlantWeightAverage

                    m_AnalyteResultN = getAnalyteValue(Recommendation.EvalModelParameters.N_LAB)
                    m_AnalyteResultP = getAnalyteValue(Recommendation.EvalModelParameters.P_LAB)
                    m_AnalyteResultK = getAnalyteValue(Recommendation.EvalModelParameters.K_LAB)
                    m_AnalyteResultS = getAnalyteValue(Recommendation.EvalModelParameters.S_LAB)
                    m_AnalyteResultCa = getAnalyteValue(Recommendation.EvalModelParameters.Ca_LAB)
                    m_AnalyteResultMg = getAnalyteValue(Recommendation.EvalModelParameters.Mg_LAB)
                    m_AnalyteResultNa = getAnalyteValue(Recommendation.EvalModelParameters.Na_LAB)
                    m_AnalyteResultCl = getAnalyteValue(Recommendation.EvalModelParameters.Cl_LAB)
                    m_AnalyteResultCu = getAnalyteValue(Recommendation.EvalModelParameters.Cu_LAB)
                    m_AnalyteResultZn = getAnalyteValue(Recommendation.EvalModelParameters.Zn_LAB)
                    m_AnalyteResultMn = getAnalyteValue(Recommendation.EvalModelParameters.Mn_LAB)
                    m_AnalyteResultFe = getAnalyteValue(Recommendation.EvalModelParameters.Fe_LAB)
                    m_AnalyteResultB = getAnalyteValue(Recommendation.EvalModelParameters.B_LAB)


                End With
            End With
        Catch
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Looks up one analyte under the PTLupinsWholeTops model ID and converts the result with
    ''' getNullableDouble, with 0 as the fallback argument. Any exception also returns 0, so callers
    ''' cannot tell a failed lookup from a measured zero.
    ''' </summary>
    Private Function getAnalyteValue(ByVal evalModelParameter As Recommendation.EvalModelParameters) As Double
        Try
            Return Data.DataUtil.getNullableDouble(m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, evalModelParameter, Nothing), 0)
        Catch
            Return 0
        End Try
    End Function

End Class
End Namespace
