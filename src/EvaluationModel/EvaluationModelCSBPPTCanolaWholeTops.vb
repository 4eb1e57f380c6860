' Connects a lab-result evaluation scenario to a clsCanolaWholeTops model object for the
' RALTEVIA_PTCanolaWholeTops evaluation. loadResults gathers fourteen analyte values into private
' fields, along with plant weight, days since emergence, emergence day and zone from the
' scenario's lab test records. calculateModel copies all of these onto the model and converts the
' last three to Integer. updateAnalyte writes each analyte's status back to the scenario, followed
' by the NS ratio status and the NS ratio itself. Fields and model object are shared across calls,
' so the order load, calculate, update matters, and objectEvalModel returns the same model
' instance every time.
Imports SoilMate.Recommendation

Namespace EvaluationModel
Public Class EvaluationModelCSBPPTCanolaWholeTops
    Implements IEvaluationModel
    ''' <summary>
    ''' Supplies both the analyte values and the lab test records, and receives the status updates;
    ''' it is set only in the constructor.
    ''' </summary>
    Private m_localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario
    ''' <summary>
    ''' Comes from the plant lab record's average weight rather than through getAnalyteValue.
    ''' </summary>
    Private m_PlantWeight As Double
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
    ''' This field, the zone and the emergence day are held as Double here, but calculateModel
    ''' converts them with CInt, so any fractional part is rounded at that point.
    ''' </summary>
    Private m_emergenceDaySince As Double
    Private m_Zone As Double
    Private m_emergenceDay As Double
    ''' <summary>
    ''' The model object lives as long as this instance, so inputs it received in an earlier
    ''' calculateModel remain in place if a later assignment fails.
    ''' </summary>
    Private m_CSBPPTCanolaWholeTops As New clsCanolaWholeTops
    Private m_dataUtil As New SoilMate.Data.DataUtil
    Private m_NSRatio As Double
    Private m_NSRatioStatus As Integer
    Public Sub New(ByVal localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario)
        m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
    End Sub
    ''' <summary>
    ''' Like every getter here, this returns the value cached by the last loadResults, or 0 if
    ''' loadResults has never reached this field.
    ''' </summary>
    Public ReadOnly Property EmergenceDaySince() As Double
        Get
            Return m_emergenceDaySince
        End Get
    End Property
    Public ReadOnly Property EmergenceDay() As Double
        Get
            Return m_emergenceDay
        End Get
    End Property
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
    Public ReadOnly Property AnalyteResultNO3() As Double
        Get
            Return m_AnalyteResultNO3
        End Get
    End Property
    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        ' A failing assignment shows a message, and Resume Next continues with the next
        ' assignment. One bad value therefore skips only its own property, and each failure shows
        ' a separate message box.
        On Error GoTo Err_
        With m_CSBPPTCanolaWholeTops
            .PlantWeight = m_PlantWeight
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
            ' CInt rounds halves to even, so 12.5 days becomes 12 and 13.5 becomes 14. A value
            ' outside the Integer range raises an overflow, which the handler reports before
            ' moving on, and the model keeps its previous value for that property.
            .EmergenceDaySince = CInt(m_emergenceDaySince)
            .EmergenceDay = CInt(m_emergenceDay)
            .Zone = CInt(m_Zone)

        End With
        Exit Sub
Err_:
        MsgBox("Unacceptable Data - PTCanolaWholeTops")
        Resume Next
    End Sub
    Public Sub updateAnalyte(ByVal analyteUpdateMode As SoilMate.Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
        With m_localRecommendationEvaluationScenario
            ' Each _STATUS is read at call time, so calling this before calculateModel reports the
            ' model's state from its previous inputs.
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.N_LAB, m_CSBPPTCanolaWholeTops.N_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.P_LAB, m_CSBPPTCanolaWholeTops.P_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.K_LAB, m_CSBPPTCanolaWholeTops.K_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.S_LAB, m_CSBPPTCanolaWholeTops.S_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.Ca_LAB, m_CSBPPTCanolaWholeTops.Ca_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.Mg_LAB, m_CSBPPTCanolaWholeTops.Mg_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.Na_LAB, m_CSBPPTCanolaWholeTops.Na_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.Cl_LAB, m_CSBPPTCanolaWholeTops.Cl_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.Cu_LAB, m_CSBPPTCanolaWholeTops.Cu_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.Zn_LAB, m_CSBPPTCanolaWholeTops.Zn_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.Mn_LAB, m_CSBPPTCanolaWholeTops.Mn_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.Fe_LAB, m_CSBPPTCanolaWholeTops.Fe_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.B_LAB, m_CSBPPTCanolaWholeTops.B_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.NO3_LAB, m_CSBPPTCanolaWholeTops.NO3_STATUS, Nothing)

            ' Before being stored, the NS ratio status is rounded to two decimals using
            ' Math.Round's default half-to-even rule; for example, 1.125 becomes 1.12.
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.NS_Ratio, Math.Round(m_CSBPPTCanolaWholeTops.NS_Ratio_STATUS, 2), Nothing)
            ' The NS ratio value itself also goes to calcAnalyteResult, rounded the same way, so
            ' the scenario gets a result for it even though loadResults never loads an NS ratio
            ' value.
            .calcAnalyteResult(EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModelParameters.NS_Ratio, Math.Round(m_CSBPPTCanolaWholeTops.NS_Ratio, 2))
        End With

    End Sub
    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return m_CSBPPTCanolaWholeTops
    End Function
    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
        Try
            ' Plant data comes from labTestRALTEVIAPlant and the zone from labTestRALTEVIA. If
            ' LabTest or either of these is Nothing, the exception is caught and this returns
            ' False.
            With m_localRecommendationEvaluationScenario.localRecommendationEvaluation.LabTest
                ' Read first, so a missing plant record aborts loadResults before any analyte
                ' field changes.
                m_PlantWeight = .labTestRALTEVIAPlant.PlantWeightAverage
                m_AnalyteResultN = getAnalyteValue(EvalModelParameters.N_LAB)
                m_AnalyteResultP = getAnalyteValue(EvalModelParameters.P_LAB)
                m_AnalyteResultK = getAnalyteValue(EvalModelParameters.K_LAB)
                m_AnalyteResultS = getAnalyteValue(EvalModelParameters.S_LAB)
                m_AnalyteResultCa = getAnalyteValue(EvalModelParameters.Ca_LAB)
                m_AnalyteResultMg = getAnalyteValue(EvalModelParameters.Mg_LAB)
                m_AnalyteResultNa = getAnalyteValue(EvalModelParameters.Na_LAB)
                m_AnalyteResultCl = getAnalyteValue(EvalModelParameters.Cl_LAB)
                m_AnalyteResultCu = getAnalyteValue(EvalModelParameters.Cu_LAB)
                m_AnalyteResultZn = getAnalyteValue(EvalModelParameters.Zn_LAB)
                m_AnalyteResultMn = getAnalyteValue(EvalModelParameters.Mn_LAB)
                m_AnalyteResultFe = getAnalyteValue(EvalModelParameters.Fe_LAB)
                m_AnalyteResultB = getAnalyteValue(EvalModelParameters.B_LAB)
                m_AnalyteResultNO3 = getAnalyteValue(EvalModelParameters.NO3_LAB)
                m_emergenceDaySince = .labTestRALTEVIAPlant.EmergenceDaySince
                m_emergenceDay = .labTestRALTEVIAPlant.EmergenceDay
                ' Read last. If labTestRALTEVIA is Nothing, every earlier field already holds its
                ' new value, and only the zone keeps its old value when False is returned.
                m_Zone = .labTestRALTEVIA.RALTEVIAZoneID
            End With
        Catch
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Returns the value for this model and parameter, or 0 when getNullableDouble falls back or
    ''' any exception occurs, so a blank analyte reaches the model as 0 without making loadResults
    ''' fail.
    ''' </summary>
    Private Function getAnalyteValue(ByVal evalModelParameter As SoilMate.Recommendation.EvalModelParameters) As Double
        Try
            Return Data.DataUtil.getNullableDouble(m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getAnalyteValue(EvalModels.RALTEVIA_PTCanolaWholeTops, evalModelParameter, Nothing), 0)
        Catch
            Return 0
        End Try
    End Function

End Class
End Namespace
