' Evaluates oat whole-tops plant test results by feeding lab values and plant details into a
' clsOatsWholeTops model object, then writing back the per-analyte statuses that object exposes to
' the evaluation scenario. loadResults reads the zone, plant weight, emergence days and fourteen
' analyte readings from the scenario's lab test into private fields. calculateModel copies those
' fields onto the model object. updateAnalyte reads each status, plus the N:S ratio and its
' status, from that object and hands them to the scenario. Each step reads only what the one
' before it stored, so the calls must run in that order.
Namespace EvaluationModel
Public Class EvaluationModelCSBPPTOatsWholeTops
    Implements IEvaluationModel

    ''' <summary>
    ''' Set once by the constructor; every load reads from this scenario and every status update is
    ''' written to it.
    ''' </summary>
    Dim m_localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario
    ''' <summary>
    ''' These fields hold the inputs captured by the last loadResults, even a partial one, and stay
    ''' at zero until then; the read-only properties below return them unchanged.
    ''' </summary>
    Private m_RALTEVIAZoneID As Long
    Private m_PlantWeight As Double
    Private m_EmergenceDaySince As Integer
    Private m_EmergenceDay As Integer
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
    Private m_AnalyteResultNO3 As Double
    ''' <summary>
    ''' One model instance lives as long as this evaluator, so its inputs and statuses persist
    ''' between calls, and objectEvalModel hands out this same object.
    ''' </summary>
    Private m_CSBPPTOatsWholeTops As New clsOatsWholeTops
    Private m_dataUtil As New Data.DataUtil

    Sub New(ByVal localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario)
        m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
    End Sub

    'properties
    Public ReadOnly Property PlantWeight As Double
        Get
            Return m_PlantWeight
        End Get
    End Property

    Public ReadOnly Property EmergenceDaySince As Integer
        Get
            Return m_EmergenceDaySince
        End Get
    End Property
    Public ReadOnly Property EmergenceDay As Integer
        Get
            Return m_EmergenceDay
        End Get
    End Property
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
    Public ReadOnly Property AnalyteResultCa As Double
        Get
            Return m_AnalyteResultCa
        End Get
    End Property
    Public ReadOnly Property AnalyteResultMg As Double
        Get
            Return m_AnalyteResultMg
        End Get
    End Property
    Public ReadOnly Property AnalyteResultNa As Double
        Get
            Return m_AnalyteResultNa
        End Get
    End Property
    Public ReadOnly Property AnalyteResultCl As Double
        Get
            Return m_AnalyteResultCl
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
    Public ReadOnly Property AnalyteResultFe As Double
        Get
            Return m_AnalyteResultFe
        End Get
    End Property
    Public ReadOnly Property AnalyteResultB As Double
        Get
            Return m_AnalyteResultB
        End Get
    End Property
    Public ReadOnly Property AnalyteResultNO3 As Double
        Get
            Return m_AnalyteResultNO3
        End Get
    End Property


    Public Function ZoneText() As String
        ' Looks up display text for the stored zone ID in the Ref_RALTEVIAZone reference table;
        ' before loadResults has run, the ID is 0.
        Return m_dataUtil.getRefText("Ref_RALTEVIAZone", m_RALTEVIAZoneID)
    End Function

    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        ' If an assignment fails, a message is shown and Resume Next carries on with the following
        ' assignment, so one bad value does not stop the rest from being set, and each bad value
        ' gives its own message.
        On Error GoTo L0
        ' This only assigns inputs; the statuses that updateAnalyte reads come from this same
        ' object, so this must run after loadResults and before updateAnalyte.
        With m_CSBPPTOatsWholeTops
            .PlantWeight = m_PlantWeight
            .EmergenceDay = m_EmergenceDay
            .EmergenceDaySince = m_EmergenceDaySince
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
            .NO3_LAB = m_AnalyteResultNO3
        End With
        ' Leaves before the handler on the normal path, so no message appears when every
        ' assignment succeeds.
        Exit Sub
L0:
        MsgBox("Unacceptable Data - PTOatsWholeTops")
        Resume Next
    End Sub

    Public Sub updateAnalyte(ByVal analyteUpdateMode As SoilMate.Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
        With m_localRecommendationEvaluationScenario
            ' Each status is stored under this model's key and the matching parameter, in the
            ' update mode the caller chose.
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.N_LAB, m_CSBPPTOatsWholeTops.N_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.P_LAB, m_CSBPPTOatsWholeTops.P_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.K_LAB, m_CSBPPTOatsWholeTops.K_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.S_LAB, m_CSBPPTOatsWholeTops.S_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.Ca_LAB, m_CSBPPTOatsWholeTops.Ca_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.Mg_LAB, m_CSBPPTOatsWholeTops.Mg_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.Na_LAB, m_CSBPPTOatsWholeTops.Na_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.Cl_LAB, m_CSBPPTOatsWholeTops.Cl_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.Cu_LAB, m_CSBPPTOatsWholeTops.Cu_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.Zn_LAB, m_CSBPPTOatsWholeTops.Zn_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.Mn_LAB, m_CSBPPTOatsWholeTops.Mn_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.Fe_LAB, m_CSBPPTOatsWholeTops.Fe_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.B_LAB, m_CSBPPTOatsWholeTops.B_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.NO3_LAB, m_CSBPPTOatsWholeTops.NO3_STATUS)
            ' The N:S ratio is not one of the loaded inputs; its status is read from the model
            ' object and rounded to two decimals with Math.Round's default round-half-to-even, so
            ' 2.125 becomes 2.12.
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.NS_Ratio, Math.Round(m_CSBPPTOatsWholeTops.NS_Ratio_STATUS, 2))
            ' The ratio value itself goes to calcAnalyteResult, which takes no update mode,
            ' rounded the same way; no other analyte gets this call here.
            .calcAnalyteResult(Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, Recommendation.EvalModelParameters.NS_Ratio, Math.Round(m_CSBPPTOatsWholeTops.NS_Ratio, 2))
        End With
    End Sub

    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        ' Returns the live model instance, not a copy, so callers see and can change its current
        ' state.
        Return m_CSBPPTOatsWholeTops
    End Function

    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
        ' Any exception while reading the lab test returns False; fields assigned before the
        ' failure keep their new values and the rest keep their previous ones.
        Try
            With m_localRecommendationEvaluationScenario
                ' The zone comes from the lab test's RALTEVIA record and the plant details from
                ' its plant record; if either is Nothing, the member access throws and the method
                ' returns False.
                Dim localLabTest As SoilMate.Data.LabTest = .localRecommendationEvaluation.LabTest
                Dim localLabTestRALTEVIAPlant As Data.LabTestRALTEVIAPlant = localLabTest.labTestRALTEVIAPlant
                m_RALTEVIAZoneID = localLabTest.labTestRALTEVIA.RALTEVIAZoneID

                m_PlantWeight = localLabTestRALTEVIAPlant.PlantWeightAverage
                m_EmergenceDaySince = localLabTestRALTEVIAPlant.EmergenceDaySince
                m_EmergenceDay = localLabTestRALTEVIAPlant.EmergenceDay
                ' Analyte lookups cannot make this method fail, since getAnalyteValue turns its
                ' own errors into 0.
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
                m_AnalyteResultNO3 = getAnalyteValue(Recommendation.EvalModelParameters.NO3_LAB)
            End With
        Catch
            Return False
        End Try
        Return True
    End Function

    Private Function getAnalyteValue(ByVal evalModelParameter As Recommendation.EvalModelParameters) As Double
        ' Fetches one reading under this model's key; any exception in the lookup or the
        ' conversion returns 0, so calculateModel cannot tell a failed lookup from a reading of 0.
        Try
            With m_localRecommendationEvaluationScenario
                'the try catch and nullable double is required because for some ranged results the labtestcsbp is incorrect
                Return SoilMate.Data.DataUtil.getNullableDouble(.localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, evalModelParameter))

            End With
        Catch
            Return 0
        End Try
    End Function


End Class
End Namespace
