' Connects a scenario's plant lab test to the clsWheatWholeTops model and back. Zone, plant weight
' and both emergence values are read directly from the LabTest's RALTEVIA records, while the
' fourteen nutrient readings go through getAnalyteValue. calculateModel copies all eighteen stored
' values onto the model. updateAnalyte then sends each nutrient's STATUS back to the scenario,
' plus both the status and the value of NS_Ratio. ZoneText stands apart from that sequence and
' only reads the stored zone ID.
Namespace EvaluationModel
''' <summary>
''' Evaluation model for wheat whole tops. Besides fourteen lab values it needs the RALTEVIA zone, the
''' average plant weight and the emergence days from the plant lab test. The order is loadResults,
''' then calculateModel, then updateAnalyte. Each step depends on the fields or model outputs the
''' previous one left behind.
''' </summary>
Public Class EvaluationModelCSBPPTWheatWholeTops
    Implements IEvaluationModel
    ''' <summary>
    ''' Supplied at construction. It provides the LabTest, the analyte readings and the
    ''' updateAnalyteEvalModel and calcAnalyteResult targets.
    ''' </summary>
    Private m_localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario
    ''' <summary>
    ''' Taken from labTestRALTEVIA and passed to the model as Zone. It is also the key ZoneText uses
    ''' for its reference lookup.
    ''' </summary>
    Private m_RALTEVIAZoneID As Long
    ''' <summary>
    ''' Copied from PlantWeightAverage on the plant lab test.
    ''' </summary>
    Private m_PlantWeight As Double
    ''' <summary>
    ''' Both emergence values are copied unchanged from the plant lab test and handed to the model
    ''' separately. Nothing here checks that they agree.
    ''' </summary>
    Private m_EmergenceDaySince As Integer
    Private m_EmergenceDay As Integer
    ''' <summary>
    ''' Fourteen raw readings filled by loadResults. A lookup that throws leaves 0 rather than
    ''' failing the load.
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
    Private m_AnalyteResultNO3 As Double
    ''' <summary>
    ''' Created with the instance and reused on every call. Its outputs are what updateAnalyte
    ''' forwards, and objectEvalModel returns this same field.
    ''' </summary>
    Private m_CSBPPTWheatWholeTops As clsWheatWholeTops = New clsWheatWholeTops
    ''' <summary>
    ''' Used only by ZoneText; the readings use the shared getNullableDouble instead.
    ''' </summary>
    Private m_dataUtil As Data.DataUtil = New Data.DataUtil

    Public Sub New(ByVal localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario)
        m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
    End Sub

    ''' <summary>
    ''' These properties expose the loaded inputs, not model outputs, so calculateModel leaves them
    ''' unchanged.
    ''' </summary>
    Public ReadOnly Property PlantWeight() As Double
        Get
            Return m_PlantWeight
        End Get
    End Property

    Public ReadOnly Property EmergenceDaySince() As Integer
        Get
            Return m_EmergenceDaySince
        End Get
    End Property

    Public ReadOnly Property EmergenceDay() As Integer
        Get
            Return m_EmergenceDay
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

    Public ReadOnly Property AnalyteResultNO3() As Double
        Get
            Return m_AnalyteResultNO3
        End Get
    End Property

    Public Function ZoneText() As String
        ' Text comes from the Ref_RALTEVIAZone reference table keyed by the stored zone ID. Before
        ' loadResults the key is 0.
        Return m_dataUtil.getRefText("Ref_RALTEVIAZone", m_RALTEVIAZoneID)
    End Function

    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        ' If an assignment fails, the handler shows the message and Resume Next continues with the
        ' next statement. A bad value on one property therefore does not stop the later inputs
        ' from being copied, and the message can repeat for several properties.
        On Error GoTo L0
        With m_CSBPPTWheatWholeTops
            ' The four context inputs go in before the readings. If the model's behaviour depends
            ' on assignment order, changing this order may change its results.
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
        Exit Sub
L0:
MsgBox("Unacceptable Data - PTWheatWholeTops")
  Resume Next 
    End Sub

    ''' <summary>
    ''' Must follow calculateModel, because every value sent is read from the model object. Each
    ''' STATUS is stored under the matching *_LAB parameter of RALTEVIA_PTWheatWholeTops, using the
    ''' caller's update mode.
    ''' </summary>
    Public Sub updateAnalyte(ByVal analyteUpdateMode As Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
        With m_localRecommendationEvaluationScenario
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.N_LAB, m_CSBPPTWheatWholeTops.N_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.P_LAB, m_CSBPPTWheatWholeTops.P_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.K_LAB, m_CSBPPTWheatWholeTops.K_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.S_LAB, m_CSBPPTWheatWholeTops.S_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.Ca_LAB, m_CSBPPTWheatWholeTops.Ca_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.Mg_LAB, m_CSBPPTWheatWholeTops.Mg_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.Na_LAB, m_CSBPPTWheatWholeTops.Na_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.Cl_LAB, m_CSBPPTWheatWholeTops.Cl_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.Cu_LAB, m_CSBPPTWheatWholeTops.Cu_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.Zn_LAB, m_CSBPPTWheatWholeTops.Zn_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.Mn_LAB, m_CSBPPTWheatWholeTops.Mn_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.Fe_LAB, m_CSBPPTWheatWholeTops.Fe_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.B_LAB, m_CSBPPTWheatWholeTops.B_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.NO3_LAB, m_CSBPPTWheatWholeTops.NO3_STATUS, Nothing)
            ' NS_Ratio has no lab input field of its own. Its status is rounded to two decimals
            ' with Math.Round's default round-half-to-even rule, so 1.125 becomes 1.12 and 1.375
            ' becomes 1.38.
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.NS_Ratio, Math.Round(m_CSBPPTWheatWholeTops.NS_Ratio_STATUS, 2), Nothing)
            ' Unlike the fourteen nutrients, the ratio value itself is also recorded, rounded the
            ' same way. This call takes no update mode.
            .calcAnalyteResult(Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, Recommendation.EvalModelParameters.NS_Ratio, Math.Round(m_CSBPPTWheatWholeTops.NS_Ratio, 2))
            
        End With
    End Sub

    ''' <summary>
    ''' Returns the model field typed as Object, so callers must cast it or use late binding to
    ''' reach its outputs.
    ''' </summary>
    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return m_CSBPPTWheatWholeTops
    End Function

    ''' <summary>
    ''' Returns False only if an exception escapes, for example when LabTest or one of its RALTEVIA
    ''' records cannot be read. Fields assigned before the failure keep their new values, and the
    ''' rest keep their old ones. Because the zone and plant values load first, a failure there
    ''' leaves every reading as it was (0 on a fresh instance).
    ''' </summary>
    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
        Try
            ' Held in locals so the chain through the scenario is walked once; a Nothing anywhere
            ' in it ends up in Catch.
            Dim tempLabTest As Data.LabTest = m_localRecommendationEvaluationScenario.localRecommendationEvaluation.LabTest
            Dim tempLabTestRALTEVIAPlant As Data.LabTestRALTEVIAPlant = tempLabTest.labTestRALTEVIAPlant
            m_RALTEVIAZoneID = tempLabTest.labTestRALTEVIA.RALTEVIAZoneID
            m_PlantWeight = tempLabTestRALTEVIAPlant.PlantWeightAverage
            m_EmergenceDaySince = tempLabTestRALTEVIAPlant.EmergenceDaySince
            m_EmergenceDay = tempLabTestRALTEVIAPlant.EmergenceDay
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
        Catch
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Looks up one parameter for RALTEVIA_PTWheatWholeTops and converts the nullable result with
    ''' getNullableDouble, passing 0 as its second argument. Any exception in the lookup becomes 0,
    ''' so one bad reading does not abort loadResults.
    ''' </summary>
    Private Function getAnalyteValue(ByVal evalModelParameter As Recommendation.EvalModelParameters) As Double
        Try
            Return Data.DataUtil.getNullableDouble(m_localRecommendationEvaluationScenario _
                .localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, _
                evalModelParameter, Nothing), 0)
        Catch
            Return 0
        End Try
    End Function
End Class
End Namespace
