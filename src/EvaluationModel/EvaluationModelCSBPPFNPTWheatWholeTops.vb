' Adapts one plant-tissue lab test to the clsPWWSEM calculation object and returns that object's
' per-analyte statuses to the evaluation scenario under the RALTEVIA_PFNPTWheatWholeTops model
' key. Callers run the IEvaluationModel steps in order. loadResults reads the zone, month, plant
' and crop details and fourteen analyte values from the scenario's lab test into private fields.
' calculateModel copies those fields onto the calculation object, and updateAnalyte reads the
' object's status properties back into the scenario. The private fields are the only link between
' loading and calculating, so calculateModel passes zeros if loadResults has not run.
Imports SoilMate.Com.TalnoTec.CalcEngine
Imports SoilMate.Data
Imports SoilMate.EvaluationModel

Namespace EvaluationModel

    Public Class EvaluationModelCSBPPFNPTWheatWholeTops
        Implements IEvaluationModel

        ''' <summary>
        ''' Scenario passed to the constructor; loadResults reads the lab test through it and
        ''' updateAnalyte writes statuses back to it. It is not checked for Nothing, so with Nothing
        ''' loadResults returns False and updateAnalyte throws.
        ''' </summary>
        Private m_localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario

        ''' <summary>
        ''' The AnalyteResult properties expose the raw lab values cached by loadResults, not
        ''' calculated statuses. Each reads 0 until loadResults assigns it, and 0 also stands for an
        ''' analyte that was missing or whose lookup failed.
        ''' </summary>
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

        ''' <summary>
        ''' One calculation object is created with this model and reused. Each calculateModel call
        ''' overwrites its inputs, and updateAnalyte reads its status properties, so both act on
        ''' this same instance.
        ''' </summary>
        Private m_CSBPPFNPTWheatWholeTops As New clsPWWSEM
        ''' <summary>
        ''' Instance helper used only for the display-text lookups; the load steps call DataUtil's
        ''' shared conversions through the type instead.
        ''' </summary>
        Private m_dataUtil As New DataUtil()

        ''' <summary>
        ''' Only stores the scenario; nothing is read until loadResults runs.
        ''' </summary>
        Public Sub New(ByVal localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario)
            m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
        End Sub

        ''' <summary>
        ''' Inputs cached by loadResults and copied out by calculateModel. As fields they start at
        ''' 0, and calculateModel passes that 0 on if loadResults was never called or stopped before
        ''' reaching a field.
        ''' </summary>
        Private m_SampleMonth As Int32
        Private m_RALTEVIAZoneID As Int64
        Private m_PlantWeight As Double
        Private m_EmergenceDaySince As Int32
        Private m_EmergenceDay As Int32
        Private m_PU0HortiCropID As Int64
        Private m_PlantCount As Int32
        Private m_RALTEVIAPlantGrowthStageID As Int64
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
        ''' Formats the cached month through DataUtil.getMonth; before loadResults it formats month
        ''' 0.
        ''' </summary>
        Public Function SampleMonthText() As String
            Return m_dataUtil.getMonth(m_SampleMonth)
        End Function

        ''' <summary>
        ''' Looks up the zone's text in the Ref_RALTEVIAZone reference table by the cached zone id.
        ''' </summary>
        Public Function ZoneText() As String
            Return m_dataUtil.getRefText("Ref_RALTEVIAZone", m_RALTEVIAZoneID)
        End Function

        ''' <summary>
        ''' Returns Nothing, so callers get no crop text from this model.
        ''' </summary>
        Public Function CropText() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Copies every cached input onto the calculation object. It neither reads the lab test nor
        ''' reports results; that is left to loadResults and updateAnalyte.
        ''' </summary>
        Public Sub calculateModel() Implements IEvaluationModel.calculateModel
            ' With Resume Next below, a failing assignment shows one message and execution carries
            ' on with the next assignment. The object can then hold some new inputs and others
            ' left from an earlier run.
            On Error GoTo ErrorHandler
            With m_CSBPPFNPTWheatWholeTops
                ' Context values go to the object's *_LAB inputs under its own names; for example,
                ' the crop id goes to SPNO_LAB and the plant count to PLANTPART_LAB.
                .PLANTWT_LAB = m_PlantWeight
                .DAYSE_LAB = m_EmergenceDaySince
                .DOE_LAB = m_EmergenceDay
                .ZONE_LAB = m_RALTEVIAZoneID
                .SPNO_LAB = m_PU0HortiCropID
                .PLANTPART_LAB = m_PlantCount
                .GTHSTAGE_LAB = m_RALTEVIAPlantGrowthStageID
                .MONTH_LAB = m_SampleMonth
                ' Analyte values are passed exactly as loaded, with no unit conversion or range
                ' checks here.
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
            ' Leaves before the handler label so a run without errors shows no message.
            Exit Sub

ErrorHandler:
            MsgBox("Unacceptable Data - PFNPTWheatWholeTops")
            ' Resumes at the statement after the one that failed, so the remaining inputs are
            ' still assigned and each further failure shows its own message.
            Resume Next
        End Sub

        ''' <summary>
        ''' Writes the fourteen analyte statuses from the calculation object into the scenario. Each
        ''' is keyed by this model's enum value and the same parameter used when loading, and the
        ''' update mode is passed through unchanged. It does not call calculateModel itself, so it
        ''' reads whatever status values the object holds at that moment.
        ''' </summary>
        Public Sub updateAnalyte(ByVal analyteUpdateMode As SoilMate.Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte

            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.N_LAB, m_CSBPPFNPTWheatWholeTops.N_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.P_LAB, m_CSBPPFNPTWheatWholeTops.P_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.K_LAB, m_CSBPPFNPTWheatWholeTops.K_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.S_LAB, m_CSBPPFNPTWheatWholeTops.S_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.Ca_LAB, m_CSBPPFNPTWheatWholeTops.Ca_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.Mg_LAB, m_CSBPPFNPTWheatWholeTops.Mg_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.Na_LAB, m_CSBPPFNPTWheatWholeTops.Na_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.Cl_LAB, m_CSBPPFNPTWheatWholeTops.Cl_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.Cu_LAB, m_CSBPPFNPTWheatWholeTops.Cu_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.Zn_LAB, m_CSBPPFNPTWheatWholeTops.Zn_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.Mn_LAB, m_CSBPPFNPTWheatWholeTops.Mn_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.Fe_LAB, m_CSBPPFNPTWheatWholeTops.Fe_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.B_LAB, m_CSBPPFNPTWheatWholeTops.B_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, SoilMate.Recommendation.EvalModelParameters.NO3_LAB, m_CSBPPFNPTWheatWholeTops.NO3_STATUS)

        End Sub

        ''' <summary>
        ''' Returns Nothing here; the calculation object is reached through the
        ''' CSBPPFNPTWheatWholeTops property instead.
        ''' </summary>
        Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
            Return Nothing
        End Function

        ''' <summary>
        ''' Gives callers the same instance that calculateModel fills and updateAnalyte reads.
        ''' </summary>
        Public ReadOnly Property CSBPPFNPTWheatWholeTops As clsPWWSEM
            Get
                Return m_CSBPPFNPTWheatWholeTops
            End Get
        End Property

        ''' <summary>
        ''' Fills the cached inputs from the scenario's lab test and returns False if any context
        ''' lookup throws. Assignments made before the failure keep their new values, and later
        ''' fields keep their old ones. A failed analyte lookup does not make it fail, because
        ''' getAnalyteValue catches its own errors.
        ''' </summary>
        Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults

            Dim localLabTestAnalyte As SoilMate.Data.LabTestAnalyte

            Dim localLabTest As SoilMate.Data.LabTest
            Dim localLabTestRALTEVIAPlant As SoilMate.Data.LabTestRALTEVIAPlant

            Try
                ' The lab test and its plant record are read once into locals; the sample month
                ' comes from the test group rather than from the test.
                localLabTest = m_localRecommendationEvaluationScenario.localRecommendationEvaluation.LabTest
                localLabTestRALTEVIAPlant = localLabTest.labTestRALTEVIAPlant
                m_SampleMonth = m_localRecommendationEvaluationScenario.localRecommendationEvaluation.LabTestGroup.SampleMonth
                m_RALTEVIAZoneID = localLabTest.labTestRALTEVIA.RALTEVIAZoneID
                ' Trace: if the plant record is Nothing, the month and zone are already stored
                ' when this line throws. loadResults then returns False with those two updated and
                ' the plant and analyte fields unchanged.
                m_PlantWeight = localLabTestRALTEVIAPlant.PlantWeightAverage
                m_EmergenceDaySince = localLabTestRALTEVIAPlant.EmergenceDaySince
                m_EmergenceDay = localLabTestRALTEVIAPlant.EmergenceDay
                ' Crop id, plant count and growth stage go through DataUtil.convLong with 0 as the
                ' second argument. Month, zone, weight and emergence values are assigned without
                ' conversion.
                m_PU0HortiCropID = DataUtil.convLong(localLabTest.labTestRALTEVIA.PU0HortiCropID, 0)
                m_PlantCount = DataUtil.convLong(localLabTestRALTEVIAPlant.PlantCount, 0)
                m_RALTEVIAPlantGrowthStageID = DataUtil.convLong(localLabTestRALTEVIAPlant.RALTEVIAPlantGrowthStageID, 0)
                ' Each analyte is fetched separately under this model's key, so one missing value
                ' does not stop the others from loading.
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

            ' Reached only when every assignment above completed.
            Return True
        End Function

        ''' <summary>
        ''' Reads one analyte for this model from the scenario's evaluation, passing Nothing as the
        ''' third argument. It converts the value through DataUtil.getNullableDouble with 0 as the
        ''' second argument. Any exception yields 0, so a missing value and a reading of 0 reach
        ''' calculateModel the same way.
        ''' </summary>
        Private Function getAnalyteValue(ByVal evalModelParameter As SoilMate.Recommendation.EvalModelParameters) As Double
            Try
                Return DataUtil.getNullableDouble(m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops, evalModelParameter, Nothing), 0)
            Catch
                Return 0
            End Try
        End Function

    End Class

End Namespace
