' Adapts one plant-tissue lab test to the clsBarleyWholeTops calculation object and returns its
' results to the scenario under the RALTEVIA_PTBarleyWholeTops model key. loadResults caches the
' zone, plant weight, emergence values and fourteen analyte readings in private fields, and
' calculateModel copies them onto the calculation object. updateAnalyte then writes back the
' fourteen analyte statuses plus the NS_Ratio status and value. The fields are the only path from
' loading to calculating, so calculateModel passes zeros if loadResults has not run.
Imports SoilMate.Com.TalnoTec.CalcEngine
Imports SoilMate.Data
Imports SoilMate.EvaluationModel
Namespace EvaluationModel

    Public Class EvaluationModelCSBPPTBarleyWholeTops
        Implements IEvaluationModel

        ''' <summary>
        ''' Scenario passed to the constructor; loadResults reads the lab test through it and
        ''' updateAnalyte writes results back. It is not checked for Nothing, so with Nothing
        ''' loadResults returns False and updateAnalyte throws.
        ''' </summary>
        Private m_localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario

        ''' <summary>
        ''' PlantWeight, EmergenceDaySince and EmergenceDay expose the cached plant inputs. Like the
        ''' AnalyteResult properties below, they return loaded values rather than calculated ones
        ''' and read 0 until loadResults assigns them.
        ''' </summary>
        Public ReadOnly Property PlantWeight As Double
            Get
                Return m_PlantWeight
            End Get
        End Property

        Public ReadOnly Property EmergenceDaySince As Int32
            Get
                Return m_EmergenceDaySince
            End Get
        End Property

        Public ReadOnly Property EmergenceDay As Int32
            Get
                Return m_EmergenceDay
            End Get
        End Property

        ''' <summary>
        ''' The analyte properties read 0 until loaded, and 0 also stands for an analyte that was
        ''' missing or whose lookup threw.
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
        ''' One calculation object is created with this model and reused. calculateModel overwrites
        ''' its inputs, updateAnalyte reads its statuses and ratio, and objectEvalModel returns it.
        ''' </summary>
        Private m_CSBPPTBarleyWholeTops As New clsBarleyWholeTops
        ''' <summary>
        ''' Instance helper used only by ZoneText.
        ''' </summary>
        Private m_dataUtil As New DataUtil()

        ''' <summary>
        ''' Only stores the scenario; nothing is read until loadResults runs.
        ''' </summary>
        Public Sub New(ByVal localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario)
            m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
        End Sub

        ''' <summary>
        ''' calculateModel hands clsBarleyWholeTops only zone, weight, emergence and analyte values,
        ''' so only those are cached. Each starts at 0 until loadResults assigns it.
        ''' </summary>
        Private m_RALTEVIAZoneID As Int64
        Private m_PlantWeight As Double
        Private m_EmergenceDaySince As Int32
        Private m_EmergenceDay As Int32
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
        ''' Looks up the zone's text in the Ref_RALTEVIAZone reference table by the cached zone id;
        ''' before loadResults it looks up id 0.
        ''' </summary>
        Public Function ZoneText() As String
            Return m_dataUtil.getRefText("Ref_RALTEVIAZone", m_RALTEVIAZoneID)
        End Function

        ''' <summary>
        ''' Copies the cached inputs onto the calculation object. It does not read the lab test or
        ''' report results itself.
        ''' </summary>
        Public Sub calculateModel() Implements IEvaluationModel.calculateModel
            ' With Resume Next below, a failing assignment shows one message and execution carries
            ' on with the next one. The object can then hold some new inputs and some from an
            ' earlier run.
            On Error GoTo ErrorHandler
            With m_CSBPPTBarleyWholeTops
                ' Inputs are set under the object's own property names; the zone id goes to Zone.
                .PlantWeight = m_PlantWeight
                .EmergenceDay = m_EmergenceDay
                .EmergenceDaySince = m_EmergenceDaySince
                .Zone = m_RALTEVIAZoneID
                ' Analyte values are passed exactly as loaded, with no conversion or range checks
                ' here.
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
            MsgBox("Unacceptable Data - PTBarleyWholeTops")
            ' Resumes at the statement after the failing one, so the remaining inputs are still
            ' assigned.
            Resume Next
        End Sub

        ''' <summary>
        ''' Writes the fourteen analyte statuses into the scenario, keyed by this model's enum value
        ''' and the same parameters used when loading. The update mode is passed through unchanged.
        ''' It reads whatever values the calculation object holds when called.
        ''' </summary>
        Public Sub updateAnalyte(ByVal analyteUpdateMode As SoilMate.Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.N_LAB, m_CSBPPTBarleyWholeTops.N_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.P_LAB, m_CSBPPTBarleyWholeTops.P_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.K_LAB, m_CSBPPTBarleyWholeTops.K_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.S_LAB, m_CSBPPTBarleyWholeTops.S_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.Ca_LAB, m_CSBPPTBarleyWholeTops.Ca_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.Mg_LAB, m_CSBPPTBarleyWholeTops.Mg_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.Na_LAB, m_CSBPPTBarleyWholeTops.Na_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.Cl_LAB, m_CSBPPTBarleyWholeTops.Cl_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.Cu_LAB, m_CSBPPTBarleyWholeTops.Cu_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.Zn_LAB, m_CSBPPTBarleyWholeTops.Zn_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.Mn_LAB, m_CSBPPTBarleyWholeTops.Mn_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.Fe_LAB, m_CSBPPTBarleyWholeTops.Fe_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.B_LAB, m_CSBPPTBarleyWholeTops.B_STATUS)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.NO3_LAB, m_CSBPPTBarleyWholeTops.NO3_STATUS)
            ' The NS_Ratio status is rounded to two decimals with Math.Round before it is stored;
            ' for example, 1.2345 becomes 1.23.
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.NS_Ratio, Math.Round(m_CSBPPTBarleyWholeTops.NS_Ratio_STATUS, 2))
            ' The ratio value itself goes through calcAnalyteResult rather than
            ' updateAnalyteEvalModel, so it does not receive analyteUpdateMode. It is also rounded
            ' to two decimals; for example, 0.876 becomes 0.88.
            m_localRecommendationEvaluationScenario.calcAnalyteResult(SoilMate.Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, SoilMate.Recommendation.EvalModelParameters.NS_Ratio, Math.Round(m_CSBPPTBarleyWholeTops.NS_Ratio, 2))
        End Sub

        ''' <summary>
        ''' Returns the calculation object that calculateModel fills and updateAnalyte reads.
        ''' </summary>
        Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
            Return m_CSBPPTBarleyWholeTops
        End Function

        ''' <summary>
        ''' Fills the cached inputs from the scenario's lab test and returns False if any context
        ''' lookup throws. Fields assigned before the failure keep their new values, and later ones
        ''' keep their old values. Failed analyte lookups do not cause False, because
        ''' getAnalyteValue catches its own errors.
        ''' </summary>
        Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults

            Dim localLabTestAnalyte As SoilMate.Data.LabTestAnalyte

            Dim localLabTest As SoilMate.Data.LabTest
            Dim localLabTestRALTEVIAPlant As SoilMate.Data.LabTestRALTEVIAPlant

            Try
                ' If the lab test has no plant record, the zone is stored first and the plant
                ' weight line throws. loadResults then returns False with the emergence and
                ' analyte fields unchanged.
                localLabTest = m_localRecommendationEvaluationScenario.localRecommendationEvaluation.LabTest
                localLabTestRALTEVIAPlant = localLabTest.labTestRALTEVIAPlant
                m_RALTEVIAZoneID = localLabTest.labTestRALTEVIA.RALTEVIAZoneID
                m_PlantWeight = localLabTestRALTEVIAPlant.PlantWeightAverage
                ' The emergence values are read through localLabTest.labTestRALTEVIAPlant again
                ' rather than through the local variable.
                m_EmergenceDaySince = localLabTest.labTestRALTEVIAPlant.EmergenceDaySince
                m_EmergenceDay = localLabTest.labTestRALTEVIAPlant.EmergenceDay
                ' Each analyte is fetched separately under this model's key, so one missing value
                ' does not stop the rest.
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
        ''' second argument. Any exception yields 0, so calculateModel sees a missing analyte and a
        ''' reading of 0 alike.
        ''' </summary>
        Private Function getAnalyteValue(ByVal evalModelParameter As SoilMate.Recommendation.EvalModelParameters) As Double
            Try
                Return DataUtil.getNullableDouble(m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, evalModelParameter, Nothing), 0)
            Catch
                Return 0
            End Try
        End Function

    End Class

End Namespace
